' Holds SMS provider account settings and proxy settings, and turns the proxy settings into a
' WebProxy. The proxy password is stored encrypted and is only decrypted with Desencriptar when
' ConfigurarProxy builds the credentials.
Imports Talledex.UAU.Comp.clsCrypto

Public Class ConfiguraSMS
    ''' <summary>
    ''' Values are explicit, so renumbering changes which member a given integer maps to.
    ''' </summary>
    Public Enum Operadora
        Tww = 0
        Zenvia = 1
        CiberCloud = 2
        Sinch = 3
        TorpedoSmsFacil = 4
        SinchBr = 5
    End Enum

    Public Property OperadoraSMS As Operadora

    Public Property UsuarioSMS As String

    Public Property SenhaSMS As String

    Public Property TelefoneVirtualSMS As String

    Public Property UsuarioProxy As String

    Public Property SenhaProxy As String

    Public Property IPProxy As String

    Public Property PortaProxy As String

    ReadOnly Property LimiteCaracteresMsg As Integer = 160


    Public Sub New()

    End Sub

    Public Sub New(ByVal operadoraSMS As Operadora, ByVal usrSMS As String, ByVal senhaSMS As String, ByVal telefoneVirtualSMS As String,
                   ByVal usrProxy As String, ByVal senhaProxy As String, ByVal ipProxy As String, ByVal portaProxy As String)
        Me.OperadoraSMS = operadoraSMS
        Me.UsuarioSMS = usrSMS
        Me.SenhaSMS = senhaSMS
        Me.TelefoneVirtualSMS = telefoneVirtualSMS

        Me.UsuarioProxy = usrProxy
        Me.SenhaProxy = senhaProxy
        Me.IPProxy = ipProxy
        Me.PortaProxy = portaProxy


    End Sub

    Function ConfigurarProxy() As Net.WebProxy
        Dim proxy As Net.WebProxy

        ' A proxy needs both a user and a password. If either is null or empty, Nothing is
        ' returned, so callers must handle a missing proxy.
        If String.IsNullOrEmpty(Me.UsuarioProxy) OrElse String.IsNullOrEmpty(Me.SenhaProxy) Then
            proxy = Nothing
        Else
            Dim credenciais As New Net.NetworkCredential(Me.UsuarioProxy, Desencriptar(Me.SenhaProxy))
            ' PortaProxy must be numeric text: "8080" parses, but empty or non-numeric text makes
            ' Integer.Parse throw.
            proxy = New Net.WebProxy(Me.IPProxy, Integer.Parse(Me.PortaProxy))
            proxy.Credentials = credenciais
        End If

        Return proxy
    End Function

End Class
