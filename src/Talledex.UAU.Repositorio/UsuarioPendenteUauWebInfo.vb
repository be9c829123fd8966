''' <summary>
''' Holds an Integer, two strings and a Date as overridable properties with a dual class interface
''' generated for COM. They are filled by the four-argument constructor or one by one after the
''' empty one. No property transforms its value on the way in or out. ColumnNames gives each
''' instance its own lazily created column-names object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class UsuarioPendenteUauWebInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    Public Sub New(ByVal CodPes_upweb As Integer, ByVal Login_upweb As String, ByVal Senha_upweb As String, ByVal DataSolicCad_upweb As Date)
        Me.CodPes_upweb = CodPes_upweb
        Me.Login_upweb = Login_upweb
        Me.Senha_upweb = Senha_upweb
        Me.DataSolicCad_upweb = DataSolicCad_upweb
    End Sub
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Plain Integer, so CodPes_upweb reads 0 until set, and an unset value cannot be told apart
    ''' from an explicit 0.
    ''' </summary>
    Private _CodPes_upweb As Integer
    Public Overridable Property CodPes_upweb() As Integer
        Get
            Return _CodPes_upweb
        End Get
        Set(ByVal Value As Integer)
            _CodPes_upweb = Value
        End Set
    End Property

    Private _Login_upweb As String
    Public Overridable Property Login_upweb() As String
        Get
            Return _Login_upweb
        End Get
        Set(ByVal Value As String)
            _Login_upweb = Value
        End Set
    End Property

    Private _Senha_upweb As String
    Public Overridable Property Senha_upweb() As String
        Get
            Return _Senha_upweb
        End Get
        Set(ByVal Value As String)
            _Senha_upweb = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Date field, so an unset value reads 1/1/0001 instead of throwing.
    ''' </summary>
    Private _DataSolicCad_upweb As Date
    Public Overridable Property DataSolicCad_upweb() As Date
        Get
            Return _DataSolicCad_upweb
        End Get
        Set(ByVal Value As Date)
            _DataSolicCad_upweb = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _UsuarioPendenteUauWeb.UsuarioPendenteUauWebColumnNames
        ' Kept per instance; only the first call creates it.
        Static columnNamesInstance As _UsuarioPendenteUauWeb.UsuarioPendenteUauWebColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _UsuarioPendenteUauWeb.UsuarioPendenteUauWebColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
