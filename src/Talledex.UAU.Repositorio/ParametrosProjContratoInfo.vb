Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' Classe para mapeamento da tabela Con0_ParametrosProjContrato
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ParametrosProjContratoInfo
    Inherits Talledex.UAU.DAL.Info
    
    ''' <summary>
    ''' No field is nullable, so getters never throw. The parameterless constructor leaves the
    ''' numbers at 0, DataIniMed_parcont at DateTime.MinValue and the strings as Nothing.
    ''' </summary>
    Private _Empresa_parcont As Int16
    Private _CodCont_parcont As Int32
    Private _DataIniMed_parcont As DateTime
    Private _NumMed_parcont As Int32
    ''' <summary>
    ''' TipoVencMed_parcont and TipoVencPgto_parcont are free strings; the class does not restrict
    ''' them to any set of codes.
    ''' </summary>
    Private _TipoVencMed_parcont As String
    Private _NumPgto_parcont As Int32
    Private _TipoVencPgto_parcont As String
    ''' <summary>
    ''' Held as a String, unlike NumMed_parcont and NumPgto_parcont, which are Int32. Any numeric
    ''' use needs parsing by the caller.
    ''' </summary>
    Private _NumDiasPgto_parcont As String



#Region "Construtores"

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Takes eight values in field order and assigns them through the Overridable properties, so
    ''' derived overrides run during construction. No range check is applied to the counts.
    ''' </summary>
    Public Sub New(ByVal Empresa_parcont As Int16, ByVal CodCont_parcont As Int32, ByVal DataIniMed_parcont As DateTime, ByVal NumMed_parcont As Int32, ByVal TipoVencMed_parcont As String, ByVal NumPgto_parcont As Int32, ByVal TipoVencPgto_parcont As String, ByVal NumDiasPgto_parcont As String)
        Me.Empresa_parcont = Empresa_parcont
        Me.CodCont_parcont = CodCont_parcont
        Me.DataIniMed_parcont = DataIniMed_parcont
        Me.NumMed_parcont = NumMed_parcont
        Me.TipoVencMed_parcont = TipoVencMed_parcont
        Me.NumPgto_parcont = NumPgto_parcont
        Me.TipoVencPgto_parcont = TipoVencPgto_parcont
        Me.NumDiasPgto_parcont = NumDiasPgto_parcont
    End Sub

#End Region

#Region "Propriedades de mapeamento da tabela Con0_ParametrosProjContrato do banco de dados"

    ''' <summary>
    ''' Obtém ou define o valor que indica Empresa_parcont
    ''' </summary>
    Public Overridable Property Empresa_parcont() As Int16
        Get
            Return Me._Empresa_parcont
        End Get
        Set(ByVal value As Int16)
            Me._Empresa_parcont = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica CodCont_parcont
    ''' </summary>
    Public Overridable Property CodCont_parcont() As Int32
        Get
            Return Me._CodCont_parcont
        End Get
        Set(ByVal value As Int32)
            Me._CodCont_parcont = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataIniMed_parcont
    ''' </summary>
    Public Overridable Property DataIniMed_parcont() As DateTime
        Get
            Return Me._DataIniMed_parcont
        End Get
        Set(ByVal value As DateTime)
            Me._DataIniMed_parcont = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica NumMed_parcont
    ''' </summary>
    Public Overridable Property NumMed_parcont() As Int32
        Get
            Return Me._NumMed_parcont
        End Get
        Set(ByVal value As Int32)
            Me._NumMed_parcont = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica TipoVencMed_parcont
    ''' </summary>
    Public Overridable Property TipoVencMed_parcont() As String
        Get
            Return Me._TipoVencMed_parcont
        End Get
        Set(ByVal value As String)
            Me._TipoVencMed_parcont = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica NumPgto_parcont
    ''' </summary>
    Public Overridable Property NumPgto_parcont() As Int32
        Get
            Return Me._NumPgto_parcont
        End Get
        Set(ByVal value As Int32)
            Me._NumPgto_parcont = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica TipoVencPgto_parcont
    ''' </summary>
    Public Overridable Property TipoVencPgto_parcont() As String
        Get
            Return Me._TipoVencPgto_parcont
        End Get
        Set(ByVal value As String)
            Me._TipoVencPgto_parcont = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica NumDiasPgto_parcont
    ''' </summary>
    Public Overridable Property NumDiasPgto_parcont() As String
        Get
            Return Me._NumDiasPgto_parcont
        End Get
        Set(ByVal value As String)
            Me._NumDiasPgto_parcont = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém Nomes das colunas da tabela Con0_ParametrosProjContrato do banco de dados
    ''' </summary>
    Public Function ColumnNames() As _ParametrosProjContrato.ParametrosProjContratoColumnNames
        ' Created lazily on the first call and reused for the life of the instance.
        If m_columNames Is Nothing Then
            m_columNames = New _ParametrosProjContrato.ParametrosProjContratoColumnNames
        End If

        Return m_columNames
    End Function
    Dim m_columNames As _ParametrosProjContrato.ParametrosProjContratoColumnNames

#End Region
End Class
