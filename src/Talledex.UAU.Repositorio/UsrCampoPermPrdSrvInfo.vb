''' <summary>
''' Holds seven values in private fields behind overridable properties, with a dual class interface
''' generated for COM clients. Callers either use the empty constructor and assign the properties
''' one by one, or pass all seven values to the second constructor. No member validates or
''' transforms a value, and a field that is never assigned keeps its type default. ColumnNames gives
''' each instance a column-names object that is created on demand.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class UsrCampoPermPrdSrvInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the properties rather than the backing fields, so a derived class that
    ''' overrides a setter also sees the values passed here.
    ''' </summary>
    Public Sub New(ByVal Usuario_ucp As String, ByVal Campo_ucp As String, ByVal Tabela_ucp As String, ByVal Empresa_ucp As Short, ByVal Prod_ucp As Integer, ByVal UsrCad_ucp As String, ByVal DataCad_ucp As Date)
        Me.Usuario_ucp = Usuario_ucp
        Me.Campo_ucp = Campo_ucp
        Me.Tabela_ucp = Tabela_ucp
        Me.Empresa_ucp = Empresa_ucp
        Me.Prod_ucp = Prod_ucp
        Me.UsrCad_ucp = UsrCad_ucp
        Me.DataCad_ucp = DataCad_ucp
    End Sub
#End Region

#Region " Public Properties "
    Private _Usuario_ucp As String
    Public Overridable Property Usuario_ucp() As String
        Get
            Return _Usuario_ucp
        End Get
        Set(ByVal Value As String)
            _Usuario_ucp = Value
        End Set
    End Property

    Private _Campo_ucp As String
    Public Overridable Property Campo_ucp() As String
        Get
            Return _Campo_ucp
        End Get
        Set(ByVal Value As String)
            _Campo_ucp = Value
        End Set
    End Property

    Private _Tabela_ucp As String
    Public Overridable Property Tabela_ucp() As String
        Get
            Return _Tabela_ucp
        End Get
        Set(ByVal Value As String)
            _Tabela_ucp = Value
        End Set
    End Property

    ''' <summary>
    ''' Short, so Empresa_ucp holds -32768 to 32767 and reads 0 on an instance made with the empty
    ''' constructor.
    ''' </summary>
    Private _Empresa_ucp As Short
    Public Overridable Property Empresa_ucp() As Short
        Get
            Return _Empresa_ucp
        End Get
        Set(ByVal Value As Short)
            _Empresa_ucp = Value
        End Set
    End Property

    Private _Prod_ucp As Integer
    Public Overridable Property Prod_ucp() As Integer
        Get
            Return _Prod_ucp
        End Get
        Set(ByVal Value As Integer)
            _Prod_ucp = Value
        End Set
    End Property

    Private _UsrCad_ucp As String
    Public Overridable Property UsrCad_ucp() As String
        Get
            Return _UsrCad_ucp
        End Get
        Set(ByVal Value As String)
            _UsrCad_ucp = Value
        End Set
    End Property

    ''' <summary>
    ''' Date is a value type, so an unassigned DataCad_ucp reads 1/1/0001, never Nothing.
    ''' </summary>
    Private _DataCad_ucp As Date
    Public Overridable Property DataCad_ucp() As Date
        Get
            Return _DataCad_ucp
        End Get
        Set(ByVal Value As Date)
            _DataCad_ucp = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _UsrCampoPermPrdSrv.UsrCampoPermPrdSrvColumnNames
        ' A Static local in an instance method is kept per object. Each instance therefore builds
        ' its own column-names object on the first call and returns that same reference on every
        ' later call.
        Static columnNamesInstance As _UsrCampoPermPrdSrv.UsrCampoPermPrdSrvColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _UsrCampoPermPrdSrv.UsrCampoPermPrdSrvColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
