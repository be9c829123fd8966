''' <summary>
''' Holds five values as overridable properties with a dual class interface generated for COM. They
''' are set through the empty constructor and individual assignments, or all at once through the
''' five-argument constructor, which goes through the property setters. ColumnNames builds one
''' column-names object per instance on first use and returns it from then on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class UsrLotInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    Public Sub New(ByVal User_ul As String, ByVal Depto_ul As String, ByVal Cargo_ul As String, ByVal UsrAlt_Ul As String, ByVal DataAlt_Ul As Date)
        Me.User_ul = User_ul
        Me.Depto_ul = Depto_ul
        Me.Cargo_ul = Cargo_ul
        Me.UsrAlt_Ul = UsrAlt_Ul
        Me.DataAlt_Ul = DataAlt_Ul
    End Sub
#End Region

#Region " Public Properties "
    Private _User_ul As String
    Public Overridable Property User_ul() As String
        Get
            Return _User_ul
        End Get
        Set(ByVal Value As String)
            _User_ul = Value
        End Set
    End Property

    Private _Depto_ul As String
    Public Overridable Property Depto_ul() As String
        Get
            Return _Depto_ul
        End Get
        Set(ByVal Value As String)
            _Depto_ul = Value
        End Set
    End Property

    Private _Cargo_ul As String
    Public Overridable Property Cargo_ul() As String
        Get
            Return _Cargo_ul
        End Get
        Set(ByVal Value As String)
            _Cargo_ul = Value
        End Set
    End Property

    Private _UsrAlt_Ul As String
    Public Overridable Property UsrAlt_Ul() As String
        Get
            Return _UsrAlt_Ul
        End Get
        Set(ByVal Value As String)
            _UsrAlt_Ul = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is Nullable even though the property is a plain DateTime. The setter always stores
    ''' a value, but the getter's conversion to DateTime throws InvalidOperationException while the
    ''' field is empty. On an instance made with the empty constructor, DataAlt_Ul must therefore be
    ''' assigned before it is read.
    ''' </summary>
    Private _DataAlt_Ul As Nullable(Of DateTime)
    Public Overridable Property DataAlt_Ul() As DateTime
        Get
            Return _DataAlt_Ul
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_Ul = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _UsrLot.UsrLotColumnNames
        ' Static local in an instance method, so the object is held per instance.
        Static columnNamesInstance As _UsrLot.UsrLotColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _UsrLot.UsrLotColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
