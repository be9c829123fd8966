' Holds twenty-two values as overridable properties with a dual class interface generated for COM,
' each with its own private backing field. The values are filled one at a time after the empty
' constructor, or all at once by the constructor that assigns each through its setter. Six fields
' are Nullable while their properties are not: two Byte, one Integer and three DateTime. Those six
' can be read only after they have been assigned, whereas the remaining fields fall back to
' Nothing, 0 or False. ColumnNames returns a column-names object created on first use and reused
' by that instance.
#Region " Imports "
Imports System
#End Region


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class UsuariosInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is required and positional, and several neighbours share a type, such as
    ''' CodCompradorNet_usr through CodLoginExpNet_usr or DataCad_usr and DataAlt_usr. A swapped
    ''' pair still compiles. Because each value goes through its setter, instances built here leave
    ''' none of the six Nullable fields empty, so their reads do not throw.
    ''' </summary>
    Public Sub New(ByVal Login_usr As String, ByVal Nome_usr As String, ByVal Senha_usr As String, ByVal Status_usr As Byte, ByVal Grupo_usr As String, ByVal CodCompradorNet_usr As String, ByVal CodTelefoneNet_usr As String, ByVal CodLoginExpNet_usr As String, ByVal Anexos_usr As Byte, ByVal Email_usr As String, ByVal CodPes_usr As Integer, ByVal RepresentaGrupo_usr As Byte, ByVal LoginSiteuau_usr As String, ByVal SenhaSiteuau_usr As String, ByVal DataCad_usr As DateTime, ByVal DataAlt_usr As DateTime, ByVal UsrCad_Usr As String, ByVal UsrAlt_Usr As String, ByVal UsarSeguranca_Usr As Boolean, ByVal RepresentaDepartamento_usr As Boolean, ByVal DataloginUau_usr As DateTime, ByVal UsuarioAD_usr As String)
        Me.Login_usr = Login_usr
        Me.Nome_usr = Nome_usr
        Me.Senha_usr = Senha_usr
        Me.Status_usr = Status_usr
        Me.Grupo_usr = Grupo_usr
        Me.CodCompradorNet_usr = CodCompradorNet_usr
        Me.CodTelefoneNet_usr = CodTelefoneNet_usr
        Me.CodLoginExpNet_usr = CodLoginExpNet_usr
        Me.Anexos_usr = Anexos_usr
        Me.Email_usr = Email_usr
        Me.CodPes_usr = CodPes_usr
        Me.RepresentaGrupo_usr = RepresentaGrupo_usr
        Me.LoginSiteuau_usr = LoginSiteuau_usr
        Me.SenhaSiteuau_usr = SenhaSiteuau_usr
        Me.DataCad_usr = DataCad_usr
        Me.DataAlt_usr = DataAlt_usr
        Me.UsrCad_Usr = UsrCad_Usr
        Me.UsrAlt_Usr = UsrAlt_Usr
        Me.UsarSeguranca_Usr = UsarSeguranca_Usr
        Me.RepresentaDepartamento_usr = RepresentaDepartamento_usr
        Me.DataloginUau_usr = DataloginUau_usr
        Me.UsuarioAD_usr = UsuarioAD_usr
    End Sub
#End Region

#Region " Public Properties "
    Private _Login_usr As String
    Public Overridable Property Login_usr() As String
        Get
            Return _Login_usr
        End Get
        Set(ByVal Value As String)
            _Login_usr = Value
        End Set
    End Property

    Private _Nome_usr As String
    Public Overridable Property Nome_usr() As String
        Get
            Return _Nome_usr
        End Get
        Set(ByVal Value As String)
            _Nome_usr = Value
        End Set
    End Property

    Private _Senha_usr As String
    Public Overridable Property Senha_usr() As String
        Get
            Return _Senha_usr
        End Get
        Set(ByVal Value As String)
            _Senha_usr = Value
        End Set
    End Property

    Private _Status_usr As Byte
    ''' <summary>
    ''' Byte, so Status_usr spans 0 to 255 and reads 0 when unset; no particular codes are enforced
    ''' here.
    ''' </summary>
    Public Overridable Property Status_usr() As Byte
        Get
            Return _Status_usr
        End Get
        Set(ByVal Value As Byte)
            _Status_usr = Value
        End Set
    End Property

    Private _Grupo_usr As String
    Public Overridable Property Grupo_usr() As String
        Get
            Return _Grupo_usr
        End Get
        Set(ByVal Value As String)
            _Grupo_usr = Value
        End Set
    End Property

    Private _CodCompradorNet_usr As String
    Public Overridable Property CodCompradorNet_usr() As String
        Get
            Return _CodCompradorNet_usr
        End Get
        Set(ByVal Value As String)
            _CodCompradorNet_usr = Value
        End Set
    End Property

    Private _CodTelefoneNet_usr As String
    Public Overridable Property CodTelefoneNet_usr() As String
        Get
            Return _CodTelefoneNet_usr
        End Get
        Set(ByVal Value As String)
            _CodTelefoneNet_usr = Value
        End Set
    End Property

    Private _CodLoginExpNet_usr As String
    Public Overridable Property CodLoginExpNet_usr() As String
        Get
            Return _CodLoginExpNet_usr
        End Get
        Set(ByVal Value As String)
            _CodLoginExpNet_usr = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable field behind a Byte property. The getter's conversion to Byte throws
    ''' InvalidOperationException while the field is empty, that is, after the empty constructor and
    ''' before the first assignment. Once assigned, the field cannot become empty again, because the
    ''' setter only accepts a Byte.
    ''' </summary>
    Private _Anexos_usr As Nullable(Of Byte)
    Public Overridable Property Anexos_usr() As Byte
        Get
            Return _Anexos_usr
        End Get
        Set(ByVal Value As Byte)
            _Anexos_usr = Value
        End Set
    End Property

    Private _Email_usr As String
    Public Overridable Property Email_usr() As String
        Get
            Return _Email_usr
        End Get
        Set(ByVal Value As String)
            _Email_usr = Value
        End Set
    End Property

    ''' <summary>
    ''' CodPes_usr follows the same pattern. An unassigned value does not read as 0 but throws on
    ''' read; assigning 0 makes it read 0.
    ''' </summary>
    Private _CodPes_usr As Nullable(Of Integer)
    Public Overridable Property CodPes_usr() As Integer
        Get
            Return _CodPes_usr
        End Get
        Set(ByVal Value As Integer)
            _CodPes_usr = Value
        End Set
    End Property

    ''' <summary>
    ''' RepresentaGrupo_usr is a Byte, while RepresentaDepartamento_usr below is a Boolean. This one
    ''' is Nullable-backed and follows the same read-before-assign rule as Anexos_usr.
    ''' </summary>
    Private _RepresentaGrupo_usr As Nullable(Of Byte)
    Public Overridable Property RepresentaGrupo_usr() As Byte
        Get
            Return _RepresentaGrupo_usr
        End Get
        Set(ByVal Value As Byte)
            _RepresentaGrupo_usr = Value
        End Set
    End Property

    Private _LoginSiteuau_usr As String
    Public Overridable Property LoginSiteuau_usr() As String
        Get
            Return _LoginSiteuau_usr
        End Get
        Set(ByVal Value As String)
            _LoginSiteuau_usr = Value
        End Set
    End Property

    Private _SenhaSiteuau_usr As String
    Public Overridable Property SenhaSiteuau_usr() As String
        Get
            Return _SenhaSiteuau_usr
        End Get
        Set(ByVal Value As String)
            _SenhaSiteuau_usr = Value
        End Set
    End Property

    ''' <summary>
    ''' DataCad_usr, DataAlt_usr and DataloginUau_usr share this Nullable-backed DateTime pattern.
    ''' Assigning Nothing stores 1/1/0001 as a real value, so the only empty state is never having
    ''' been assigned.
    ''' </summary>
    Private _DataCad_usr As Nullable(Of DateTime)
    Public Overridable Property DataCad_usr() As DateTime
        Get
            Return _DataCad_usr
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_usr = Value
        End Set
    End Property

    Private _DataAlt_usr As Nullable(Of DateTime)
    Public Overridable Property DataAlt_usr() As DateTime
        Get
            Return _DataAlt_usr
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_usr = Value
        End Set
    End Property

    Private _UsrCad_Usr As String
    Public Overridable Property UsrCad_Usr() As String
        Get
            Return _UsrCad_Usr
        End Get
        Set(ByVal Value As String)
            _UsrCad_Usr = Value
        End Set
    End Property

    Private _UsrAlt_Usr As String
    Public Overridable Property UsrAlt_Usr() As String
        Get
            Return _UsrAlt_Usr
        End Get
        Set(ByVal Value As String)
            _UsrAlt_Usr = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Boolean, so UsarSeguranca_Usr reads False until set, unlike the Nullable-backed
    ''' fields.
    ''' </summary>
    Private _UsarSeguranca_Usr As Boolean
    Public Overridable Property UsarSeguranca_Usr() As Boolean
        Get
            Return _UsarSeguranca_Usr
        End Get
        Set(ByVal Value As Boolean)
            _UsarSeguranca_Usr = Value
        End Set
    End Property

    Private _RepresentaDepartamento_usr As Boolean
    Public Overridable Property RepresentaDepartamento_usr() As Boolean
        Get
            Return _RepresentaDepartamento_usr
        End Get
        Set(ByVal Value As Boolean)
            _RepresentaDepartamento_usr = Value
        End Set
    End Property

    Private _DataloginUau_usr As Nullable(Of DateTime)
    Public Overridable Property DataloginUau_usr() As DateTime
        Get
            Return _DataloginUau_usr
        End Get
        Set(ByVal Value As DateTime)
            _DataloginUau_usr = Value
        End Set
    End Property

    Private _UsuarioAD_usr As String
    Public Overridable Property UsuarioAD_usr() As String
        Get
            Return _UsuarioAD_usr
        End Get
        Set(ByVal Value As String)
            _UsuarioAD_usr = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _Usuarios.UsuariosColumnNames
        ' Static local in an instance method, giving one column-names object per UsuariosInfo,
        ' created on the first call.
        Static columnNamesInstance As _Usuarios.UsuariosColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _Usuarios.UsuariosColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
