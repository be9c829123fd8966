''' <summary>
''' All fields are plain strings or flags; nothing is encrypted, decoded or validated here.
''' Certificado64 stays Base64 text, and UtilizaV2 defaults to False.
''' </summary>
<ComClass()>
Public Class DadosAuth
    Implements BoletoRegistroOnLine.Registros.Interface.IDadosAuth

#Region " ATRIBUTOS "

    ''' <summary>
    ''' Certificado digital em formato Base64
    ''' </summary>
    Public Property Certificado64 As String Implements BoletoRegistroOnLine.Registros.Interface.IDadosAuth.Certificado64

    ''' <summary>
    ''' Client ID
    ''' </summary>
    Public Property ClientId As String Implements BoletoRegistroOnLine.Registros.Interface.IDadosAuth.ClientId

    ''' <summary>
    ''' Client Secret
    ''' </summary>
    Public Property ClientSecret As String Implements BoletoRegistroOnLine.Registros.Interface.IDadosAuth.ClientSecret

    ''' <summary>
    ''' Informa se o boleto será emitido a partir do token v2
    ''' </summary>
    Public Property UtilizaV2 As Boolean Implements BoletoRegistroOnLine.Registros.Interface.IDadosAuth.UtilizaV2

    ''' <summary>
    ''' Token de autenticação
    ''' </summary>
    Public Property Token As String Implements BoletoRegistroOnLine.Registros.Interface.IDadosAuth.Token

    ''' <summary>
    ''' URL de autenticação
    ''' </summary>
    Public Property UrlAuth As String Implements BoletoRegistroOnLine.Registros.Interface.IDadosAuth.UrlAuth

    ''' <summary>
    ''' Libera o objeto da memória
    ''' </summary>
    Public Sub Dispose() Implements BoletoRegistroOnLine.Registros.Interface.IDadosAuth.Dispose
        ' This only suppresses finalization; ClientSecret, Token and the certificate text
        ' remain in memory afterwards.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
