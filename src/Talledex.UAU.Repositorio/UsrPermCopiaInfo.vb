''' <summary>
''' Holds three strings and a Date as overridable properties with a dual class interface generated
''' for COM. The empty constructor allows piecemeal filling, and the four-argument constructor
''' assigns every property through its setter. ColumnNames returns a column-names object created
''' once per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class UsrPermCopiaInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    Public Sub New(ByVal Usr_upc As String, ByVal UsrCopia_upc As String, ByVal UsrAlt_upc As String, ByVal DataAlt_upc As Date)
        Me.Usr_upc = Usr_upc
        Me.UsrCopia_upc = UsrCopia_upc
        Me.UsrAlt_upc = UsrAlt_upc
        Me.DataAlt_upc = DataAlt_upc
    End Sub
#End Region

#Region " Public Properties "
    Private _Usr_upc As String
    Public Overridable Property Usr_upc() As String
        Get
            Return _Usr_upc
        End Get
        Set(ByVal Value As String)
            _Usr_upc = Value
        End Set
    End Property

    Private _UsrCopia_upc As String
    Public Overridable Property UsrCopia_upc() As String
        Get
            Return _UsrCopia_upc
        End Get
        Set(ByVal Value As String)
            _UsrCopia_upc = Value
        End Set
    End Property

    Private _UsrAlt_upc As String
    Public Overridable Property UsrAlt_upc() As String
        Get
            Return _UsrAlt_upc
        End Get
        Set(ByVal Value As String)
            _UsrAlt_upc = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the Nullable-backed dates in other classes here, this plain Date field reads as
    ''' 1/1/0001 rather than failing when never assigned.
    ''' </summary>
    Private _DataAlt_upc As Date
    Public Overridable Property DataAlt_upc() As Date
        Get
            Return _DataAlt_upc
        End Get
        Set(ByVal Value As Date)
            _DataAlt_upc = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _UsrPermCopia.UsrPermCopiaColumnNames
        ' Static here is per object. The first call on an instance creates the column-names
        ' object, and later calls on that instance return the same reference.
        Static columnNamesInstance As _UsrPermCopia.UsrPermCopiaColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _UsrPermCopia.UsrPermCopiaColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
