' Holds the eleven values of one ProvDescDTer record as a mutable object that COM clients can use.
' It is created empty or via the eleven-argument constructor, which routes every argument through
' its property setter. Properties move values to and from their own private fields without checks.
' Valor and Qtde are plain Double fields here; only DataPgto and NumProc are nullable behind
' non-nullable properties. ColumnNames lazily builds one column-names object per instance.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.ADO

''' <summary>
''' AutoDual generates a dual class interface from the public members for COM clients; because the
''' layout follows member order, reordering members changes the interface that compiled clients bind
''' to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProvDescDTerInfo
    Inherits Info
    ' Inicializa uma nova instância da classe ProvDescDTerInfo.
    Public Sub New()
    End Sub
    
    ' Inicializa uma nova instância da classe ProvDescDTerInfo.
    Public Sub New(NumCapRH_PDDTer As Integer, DataFolha_PDDTer As DateTime, CodProvDesc_PDDTer As Short, CredDeb_PDDTer As String, Valor_PDDTer As Double, Qtde_PDDTer As Double, DataPgto_PDDTer As DateTime, Cap_PDDTer As String, Retencao_PDDTer As Boolean, NumProc_PDDTer As Integer, CodESocial_PDDTer As String)
' Each value goes through the Overridable property, so a derived-class setter override runs
' mid-construction; Me. is needed because the parameters share their properties' names.
Me.NumCapRH_PDDTer = NumCapRH_PDDTer
Me.DataFolha_PDDTer = DataFolha_PDDTer
Me.CodProvDesc_PDDTer = CodProvDesc_PDDTer
Me.CredDeb_PDDTer = CredDeb_PDDTer
Me.Valor_PDDTer = Valor_PDDTer
Me.Qtde_PDDTer = Qtde_PDDTer
Me.DataPgto_PDDTer = DataPgto_PDDTer
Me.Cap_PDDTer = Cap_PDDTer
Me.Retencao_PDDTer = Retencao_PDDTer
Me.NumProc_PDDTer = NumProc_PDDTer
Me.CodESocial_PDDTer = CodESocial_PDDTer
    End Sub

    Private _NumCapRH_PDDTer As Integer
    
    Private _DataFolha_PDDTer As DateTime
    
    Private _CodProvDesc_PDDTer As Short
    
    Private _CredDeb_PDDTer As String
    
    ''' <summary>
    ''' A plain Double, so a record made with the parameterless constructor reads 0 here until
    ''' assigned.
    ''' </summary>
    Private _Valor_PDDTer As Double
    
    Private _Qtde_PDDTer As Double
    
    ''' <summary>
    ''' Nullable under a DateTime property; it holds Nothing only until the first assignment, which
    ''' the eleven-argument constructor always makes.
    ''' </summary>
    Private _DataPgto_PDDTer As DateTime?
    
    Private _Cap_PDDTer As String
    
    Private _Retencao_PDDTer As Boolean
    
    ''' <summary>
    ''' NumProc_PDDTer's field is likewise nullable while its property is Integer.
    ''' </summary>
    Private _NumProc_PDDTer As Integer?
    
    Private _CodESocial_PDDTer As String
    
    Public Overridable Property NumCapRH_PDDTer() As Integer 
        Get
            Return _NumCapRH_PDDTer
        End Get
        Set(value As Integer)
            _NumCapRH_PDDTer = value
        End Set
    End Property
    Public Overridable Property DataFolha_PDDTer() As DateTime 
        Get
            Return _DataFolha_PDDTer
        End Get
        Set(value As DateTime)
            _DataFolha_PDDTer = value
        End Set
    End Property
    Public Overridable Property CodProvDesc_PDDTer() As Short 
        Get
            Return _CodProvDesc_PDDTer
        End Get
        Set(value As Short)
            _CodProvDesc_PDDTer = value
        End Set
    End Property
    Public Overridable Property CredDeb_PDDTer() As String 
        Get
            Return _CredDeb_PDDTer
        End Get
        Set(value As String)
            _CredDeb_PDDTer = value
        End Set
    End Property
    Public Overridable Property Valor_PDDTer() As Double 
        Get
            Return _Valor_PDDTer
        End Get
        Set(value As Double)
            _Valor_PDDTer = value
        End Set
    End Property
    Public Overridable Property Qtde_PDDTer() As Double 
        Get
            Return _Qtde_PDDTer
        End Get
        Set(value As Double)
            _Qtde_PDDTer = value
        End Set
    End Property
    Public Overridable Property DataPgto_PDDTer() As DateTime 
        Get
            ' Narrows the nullable field to DateTime on return.
            Return _DataPgto_PDDTer
        End Get
        Set(value As DateTime)
            _DataPgto_PDDTer = value
        End Set
    End Property
    Public Overridable Property Cap_PDDTer() As String 
        Get
            Return _Cap_PDDTer
        End Get
        Set(value As String)
            _Cap_PDDTer = value
        End Set
    End Property
    Public Overridable Property Retencao_PDDTer() As Boolean 
        Get
            Return _Retencao_PDDTer
        End Get
        Set(value As Boolean)
            _Retencao_PDDTer = value
        End Set
    End Property
    Public Overridable Property NumProc_PDDTer() As Integer 
        Get
            Return _NumProc_PDDTer
        End Get
        Set(value As Integer)
            _NumProc_PDDTer = value
        End Set
    End Property
    Public Overridable Property CodESocial_PDDTer() As String 
        Get
            Return _CodESocial_PDDTer
        End Get
        Set(value As String)
            _CodESocial_PDDTer = value
        End Set
    End Property
    
    Private _ColumnNames As _ProvDescDTer.ProvDescDTerColumnNames

    ''' <summary>
    ''' Creates the column-names object on first use and returns the same cached instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ProvDescDTer.ProvDescDTerColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ProvDescDTer.ProvDescDTerColumnNames
        End If
        
        Return _ColumnNames
    End Function

End Class
