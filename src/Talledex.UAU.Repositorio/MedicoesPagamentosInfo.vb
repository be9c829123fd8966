Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' Classe para mapeamento da tabela Con0_MedicoesPagamentos
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class MedicoesPagamentosInfo
    Inherits Talledex.UAU.DAL.Info
    
    ''' <summary>
    ''' Int16, so only -32768 through 32767 fit.
    ''' </summary>
    Private _Empresa_medpag As Int16
    Private _CodCont_medpag As Int32
    Private _NumMed_medpag As Int32
    Private _NumParc_medpag As Int32
    Private _DataPag_medpag As DateTime
    ''' <summary>
    ''' PorcParc_medpag, ValorParc_medpag and ValorMedido_medpag are independent Doubles. The class
    ''' neither computes one from the others nor checks that they agree.
    ''' </summary>
    Private _PorcParc_medpag As Double
    Private _ValorParc_medpag As Double
    Private _ValorMedido_medpag As Double



#Region "Construtores"

    ''' <summary>
    ''' Leaves the numbers at 0 and DataPag_medpag at DateTime.MinValue. No field is nullable, so no
    ''' getter throws.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Takes eight values in field order and assigns them through the Overridable properties, so
    ''' derived overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_medpag As Int16, ByVal CodCont_medpag As Int32, ByVal NumMed_medpag As Int32, ByVal NumParc_medpag As Int32, ByVal DataPag_medpag As DateTime, ByVal PorcParc_medpag As Double, ByVal ValorParc_medpag As Double, ByVal ValorMedido_medpag As Double)
        Me.Empresa_medpag = Empresa_medpag
        Me.CodCont_medpag = CodCont_medpag
        Me.NumMed_medpag = NumMed_medpag
        Me.NumParc_medpag = NumParc_medpag
        Me.DataPag_medpag = DataPag_medpag
        Me.PorcParc_medpag = PorcParc_medpag
        Me.ValorParc_medpag = ValorParc_medpag
        Me.ValorMedido_medpag = ValorMedido_medpag
    End Sub

#End Region

#Region "Propriedades de mapeamento da tabela Con0_MedicoesPagamentos do banco de dados"

    ''' <summary>
    ''' Obtém ou define o valor que indica Empresa_medpag
    ''' </summary>
    Public Overridable Property Empresa_medpag() As Int16
        Get
            Return Me._Empresa_medpag
        End Get
        Set(ByVal value As Int16)
            Me._Empresa_medpag = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica CodCont_medpag
    ''' </summary>
    Public Overridable Property CodCont_medpag() As Int32
        Get
            Return Me._CodCont_medpag
        End Get
        Set(ByVal value As Int32)
            Me._CodCont_medpag = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica NumMed_medpag
    ''' </summary>
    Public Overridable Property NumMed_medpag() As Int32
        Get
            Return Me._NumMed_medpag
        End Get
        Set(ByVal value As Int32)
            Me._NumMed_medpag = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica NumParc_medpag
    ''' </summary>
    Public Overridable Property NumParc_medpag() As Int32
        Get
            Return Me._NumParc_medpag
        End Get
        Set(ByVal value As Int32)
            Me._NumParc_medpag = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataPag_medpag
    ''' </summary>
    Public Overridable Property DataPag_medpag() As DateTime
        Get
            Return Me._DataPag_medpag
        End Get
        Set(ByVal value As DateTime)
            Me._DataPag_medpag = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica PorcParc_medpag
    ''' </summary>
    Public Overridable Property PorcParc_medpag() As Double
        Get
            Return Me._PorcParc_medpag
        End Get
        Set(ByVal value As Double)
            Me._PorcParc_medpag = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica ValorParc_medpag
    ''' </summary>
    Public Overridable Property ValorParc_medpag() As Double
        Get
            Return Me._ValorParc_medpag
        End Get
        Set(ByVal value As Double)
            Me._ValorParc_medpag = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica ValorMedido_medpag
    ''' </summary>
    Public Overridable Property ValorMedido_medpag() As Double
        Get
            Return Me._ValorMedido_medpag
        End Get
        Set(ByVal value As Double)
            Me._ValorMedido_medpag = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém Nomes das colunas da tabela Con0_MedicoesPagamentos do banco de dados
    ''' </summary>
    Public Function ColumnNames() As _MedicoesPagamentos.MedicoesPagamentosColumnNames
        ' Created on the first call and reused on each later call.
        If m_columNames Is Nothing Then
            m_columNames = New _MedicoesPagamentos.MedicoesPagamentosColumnNames
        End If

        Return m_columNames
    End Function
    Dim m_columNames As _MedicoesPagamentos.MedicoesPagamentosColumnNames

#End Region
End Class
