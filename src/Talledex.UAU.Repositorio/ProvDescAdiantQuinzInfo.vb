' Holds the eleven values of one ProvDescAdiantQuinz record as a mutable object that COM clients
' can also use. It is built either empty or by the eleven-argument constructor, which passes each
' argument through the matching property setter. Each property just reads or writes its own
' private field, with no checks, and DataPagto_PdAdQ and NumProc_PdAdQ keep nullable fields behind
' non-nullable properties. ColumnNames creates its column-names object on the first call and
' reuses it afterwards.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.ADO

''' <summary>
''' AutoDual has COM interop generate a dual class interface from the public members, so COM clients
''' can bind early or late; its layout follows member order, so reordering members changes it for
''' those clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProvDescAdiantQuinzInfo
    Inherits Info
    ' Inicializa uma nova instância da classe ProvDescAdiantQuinzInfo.
    Public Sub New()
    End Sub
    
    ' Inicializa uma nova instância da classe ProvDescAdiantQuinzInfo.
    Public Sub New(NumCapRH_PdAdQ As Integer, DataFolha_PdAdQ As DateTime, CodProvDesc_PdAdQ As Short, CredDeb_PdAdQ As String, Valor_PdAdQ As Double, Qtde_PdAdQ As Double, DataPagto_PdAdQ As DateTime, Retencao_PdAdQ As Boolean, Cap_PdAdQ As String, NumProc_PdAdQ As Integer, CodESocial_PdAdQ As String)
' Assigning through the Overridable properties instead of the fields means a derived class's
' setter runs during construction; Me. is required because each parameter shares its property's
' name and would otherwise be assigned to itself.
Me.NumCapRH_PdAdQ = NumCapRH_PdAdQ
Me.DataFolha_PdAdQ = DataFolha_PdAdQ
Me.CodProvDesc_PdAdQ = CodProvDesc_PdAdQ
Me.CredDeb_PdAdQ = CredDeb_PdAdQ
Me.Valor_PdAdQ = Valor_PdAdQ
Me.Qtde_PdAdQ = Qtde_PdAdQ
Me.DataPagto_PdAdQ = DataPagto_PdAdQ
Me.Retencao_PdAdQ = Retencao_PdAdQ
Me.Cap_PdAdQ = Cap_PdAdQ
Me.NumProc_PdAdQ = NumProc_PdAdQ
Me.CodESocial_PdAdQ = CodESocial_PdAdQ
    End Sub

    Private _NumCapRH_PdAdQ As Integer
    
    Private _DataFolha_PdAdQ As DateTime
    
    Private _CodProvDesc_PdAdQ As Short
    
    Private _CredDeb_PdAdQ As String
    
    Private _Valor_PdAdQ As Double
    
    Private _Qtde_PdAdQ As Double
    
    ''' <summary>
    ''' Nullable although its property takes and returns a plain DateTime; it is Nothing only on an
    ''' instance from the parameterless constructor that was never assigned.
    ''' </summary>
    Private _DataPagto_PdAdQ As DateTime?
    
    Private _Retencao_PdAdQ As Boolean
    
    Private _Cap_PdAdQ As String
    
    ''' <summary>
    ''' Same nullable-behind-Integer arrangement as the payment date field, filled by every
    ''' constructor or setter assignment.
    ''' </summary>
    Private _NumProc_PdAdQ As Integer?
    
    Private _CodESocial_PdAdQ As String
    
    Public Overridable Property NumCapRH_PdAdQ() As Integer 
        Get
            Return _NumCapRH_PdAdQ
        End Get
        Set(value As Integer)
            _NumCapRH_PdAdQ = value
        End Set
    End Property
    Public Overridable Property DataFolha_PdAdQ() As DateTime 
        Get
            Return _DataFolha_PdAdQ
        End Get
        Set(value As DateTime)
            _DataFolha_PdAdQ = value
        End Set
    End Property
    Public Overridable Property CodProvDesc_PdAdQ() As Short 
        Get
            Return _CodProvDesc_PdAdQ
        End Get
        Set(value As Short)
            _CodProvDesc_PdAdQ = value
        End Set
    End Property
    Public Overridable Property CredDeb_PdAdQ() As String 
        Get
            Return _CredDeb_PdAdQ
        End Get
        Set(value As String)
            _CredDeb_PdAdQ = value
        End Set
    End Property
    Public Overridable Property Valor_PdAdQ() As Double 
        Get
            Return _Valor_PdAdQ
        End Get
        Set(value As Double)
            _Valor_PdAdQ = value
        End Set
    End Property
    Public Overridable Property Qtde_PdAdQ() As Double 
        Get
            Return _Qtde_PdAdQ
        End Get
        Set(value As Double)
            _Qtde_PdAdQ = value
        End Set
    End Property
    Public Overridable Property DataPagto_PdAdQ() As DateTime 
        Get
            ' The nullable field is narrowed to DateTime on return.
            Return _DataPagto_PdAdQ
        End Get
        Set(value As DateTime)
            _DataPagto_PdAdQ = value
        End Set
    End Property
    Public Overridable Property Retencao_PdAdQ() As Boolean 
        Get
            Return _Retencao_PdAdQ
        End Get
        Set(value As Boolean)
            _Retencao_PdAdQ = value
        End Set
    End Property
    Public Overridable Property Cap_PdAdQ() As String 
        Get
            Return _Cap_PdAdQ
        End Get
        Set(value As String)
            _Cap_PdAdQ = value
        End Set
    End Property
    Public Overridable Property NumProc_PdAdQ() As Integer 
        Get
            Return _NumProc_PdAdQ
        End Get
        Set(value As Integer)
            _NumProc_PdAdQ = value
        End Set
    End Property
    Public Overridable Property CodESocial_PdAdQ() As String 
        Get
            Return _CodESocial_PdAdQ
        End Get
        Set(value As String)
            _CodESocial_PdAdQ = value
        End Set
    End Property
    
    Private _ColumnNames As _ProvDescAdiantQuinz.ProvDescAdiantQuinzColumnNames

    ''' <summary>
    ''' Lazily creates the column-names object and returns that same instance on every later call on
    ''' this object.
    ''' </summary>
    Public Function ColumnNames() As _ProvDescAdiantQuinz.ProvDescAdiantQuinzColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ProvDescAdiantQuinz.ProvDescAdiantQuinzColumnNames
        End If
        
        Return _ColumnNames
    End Function

End Class
