Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' Classe para mapeamento da tabela Con0_MedicaoPL
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class MedicaoPLInfo
    Inherits Talledex.UAU.DAL.Info
    
    ''' <summary>
    ''' Every field is non-nullable, so reads never throw. After the parameterless constructor the
    ''' numbers read as 0, Mes_medpl as the default Date and the strings as Nothing.
    ''' </summary>
    Private _Empresa_medpl As Int16
    Private _Obra_medpl As String
    ''' <summary>
    ''' CodCont_medpl and Contrato_medpl are separate Int32 values, and the class keeps no link
    ''' between them.
    ''' </summary>
    Private _CodCont_medpl As Int32
    Private _NumMed_medpl As Int32
    Private _Ins_medpl As String
    Private _Serv_medpl As String
    ''' <summary>
    ''' Item_medpl is held as a String, while Produto_medpl is an Int32.
    ''' </summary>
    Private _Item_medpl As String
    Private _Produto_medpl As Int32
    Private _Contrato_medpl As Int32
    ''' <summary>
    ''' Date is the Visual Basic alias of DateTime, so this field behaves like the DateTime fields
    ''' in the other classes.
    ''' </summary>
    Private _Mes_medpl As Date
    Private _Valor_medpl As Double



#Region "Construtores"

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Takes eleven values in field order and assigns them through the Overridable properties, so
    ''' derived overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_medpl As Int16, ByVal Obra_medpl As String, ByVal CodCont_medpl As Int32, ByVal NumMed_medpl As Int32, ByVal Ins_medpl As String, ByVal Serv_medpl As String, ByVal Item_medpl As String, ByVal Produto_medpl As Int32, ByVal Contrato_medpl As Int32, ByVal Mes_medpl As Date, ByVal Valor_medpl As Double)
        Me.Empresa_medpl = Empresa_medpl
        Me.Obra_medpl = Obra_medpl
        Me.CodCont_medpl = CodCont_medpl
        Me.NumMed_medpl = NumMed_medpl
        Me.Ins_medpl = Ins_medpl
        Me.Serv_medpl = Serv_medpl
        Me.Item_medpl = Item_medpl
        Me.Produto_medpl = Produto_medpl
        Me.Contrato_medpl = Contrato_medpl
        Me.Mes_medpl = Mes_medpl
        Me.Valor_medpl = Valor_medpl
    End Sub

#End Region

#Region "Propriedades de mapeamento da tabela Con0_MedicaoPL do banco de dados"

    ''' <summary>
    ''' Obtém ou define o valor que indica Empresa_medpl
    ''' </summary>
    Public Overridable Property Empresa_medpl() As Int16
        Get
            Return Me._Empresa_medpl
        End Get
        Set(ByVal value As Int16)
            Me._Empresa_medpl = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Obra_medpl
    ''' </summary>
    Public Overridable Property Obra_medpl() As String
        Get
            Return Me._Obra_medpl
        End Get
        Set(ByVal value As String)
            Me._Obra_medpl = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica CodCont_medpl
    ''' </summary>
    Public Overridable Property CodCont_medpl() As Int32
        Get
            Return Me._CodCont_medpl
        End Get
        Set(ByVal value As Int32)
            Me._CodCont_medpl = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica NumMed_medpl
    ''' </summary>
    Public Overridable Property NumMed_medpl() As Int32
        Get
            Return Me._NumMed_medpl
        End Get
        Set(ByVal value As Int32)
            Me._NumMed_medpl = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Ins_medpl
    ''' </summary>
    Public Overridable Property Ins_medpl() As String
        Get
            Return Me._Ins_medpl
        End Get
        Set(ByVal value As String)
            Me._Ins_medpl = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Serv_medpl
    ''' </summary>
    Public Overridable Property Serv_medpl() As String
        Get
            Return Me._Serv_medpl
        End Get
        Set(ByVal value As String)
            Me._Serv_medpl = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Item_medpl
    ''' </summary>
    Public Overridable Property Item_medpl() As String
        Get
            Return Me._Item_medpl
        End Get
        Set(ByVal value As String)
            Me._Item_medpl = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Produto_medpl
    ''' </summary>
    Public Overridable Property Produto_medpl() As Int32
        Get
            Return Me._Produto_medpl
        End Get
        Set(ByVal value As Int32)
            Me._Produto_medpl = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Contrato_medpl
    ''' </summary>
    Public Overridable Property Contrato_medpl() As Int32
        Get
            Return Me._Contrato_medpl
        End Get
        Set(ByVal value As Int32)
            Me._Contrato_medpl = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Mes_medpl
    ''' </summary>
    Public Overridable Property Mes_medpl() As Date
        Get
            Return Me._Mes_medpl
        End Get
        Set(ByVal value As Date)
            Me._Mes_medpl = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Valor_medpl
    ''' </summary>
    Public Overridable Property Valor_medpl() As Double
        Get
            Return Me._Valor_medpl
        End Get
        Set(ByVal value As Double)
            Me._Valor_medpl = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém Nomes das colunas da tabela Con0_MedicaoPL do banco de dados
    ''' </summary>
    Public Function ColumnNames() As _MedicaoPL.MedicaoPLColumnNames
        ' Created on the first call; later calls return the same instance.
        If m_columNames Is Nothing Then
            m_columNames = New _MedicaoPL.MedicaoPLColumnNames
        End If

        Return m_columNames
    End Function
    Dim m_columNames As _MedicaoPL.MedicaoPLColumnNames

#End Region
End Class
