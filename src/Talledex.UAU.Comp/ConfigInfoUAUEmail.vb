''' <summary>
''' SMTP settings as a value type: server, port, SSL, credentials, sender and operator.
''' </summary>
Public Structure ConfigInfoUAUEmail
    Public ServidorSMTP As String
    Public PortaSMTP As Integer
    Public UsaSSL As Boolean
    Public UsuarioSMTP As String
    Public SenhaSMTP As String
    Public Remetente As String
    Public Operador As String
End Structure
