''' <summary>
''' Holds a login string and a Date as overridable properties with a dual class interface generated
''' for COM. They are filled by the two-argument constructor or set one by one after the empty one.
''' An unassigned date reads as 1/1/0001 rather than failing.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class UsuarioMobileInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    Public Sub New(ByVal Login_usrm As String, ByVal DataCad_usrm As Date)
        Me.Login_usrm = Login_usrm
        Me.DataCad_usrm = DataCad_usrm
    End Sub
#End Region

#Region " Public Properties "
    Private _Login_usrm As String
    Public Overridable Property Login_usrm() As String
        Get
            Return _Login_usrm
        End Get
        Set(ByVal Value As String)
            _Login_usrm = Value
        End Set
    End Property

    Private _DataCad_usrm As Date
    Public Overridable Property DataCad_usrm() As Date
        Get
            Return _DataCad_usrm
        End Get
        Set(ByVal Value As Date)
            _DataCad_usrm = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _UsuarioMobile.UsuarioMobileColumnNames
        ' Static in an instance method, so each object lazily creates and then reuses its own
        ' column-names object.
        Static columnNamesInstance As _UsuarioMobile.UsuarioMobileColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _UsuarioMobile.UsuarioMobileColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
