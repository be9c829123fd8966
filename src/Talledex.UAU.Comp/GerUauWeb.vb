''' <summary>
''' Builds the address that opens the web portal for the configured company. It reads the company
''' code from the general settings and asks the support service for that company's portal host,
''' under test or production hosting. It then appends the encrypted, URL-encoded code as the Empresa
''' parameter. Any failure, including finding no portal row, reaches the caller as an exception.
''' </summary>
<ComClass()>
Public Class GerUauWeb
    Public Enum TipoHospedagem
        [Producao] = 0
        ''' <summary>
        ''' Teste is 1; the lookup receives these values.
        ''' </summary>
        [Teste]
    End Enum

    Public Sub New()
        MyBase.New()
    End Sub

    Public Function GerarLinkUauWeb() As String
        Dim objGerConfiguracoes As GerConfiguracoesUAU = New GerConfiguracoesUAU()
        Dim objSeguranca As GerSeguranca = New GerSeguranca()
        Dim objGerRegistro As GerRegistro = New GerRegistro()

        Dim strCodigoEmpresa As String
        Dim strRetorno As String = ""
        Dim dsRetorno As DataSet = New DataSet()

        Try
            ' A missing setting yields "-1"; a non-numeric value makes CInt throw below.
            strCodigoEmpresa = objGerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1")

            ' A test database looks up the portal registered under test hosting; apart from that,
            ' the two calls are the same.
            If objGerRegistro.VerificarTipoBancoTeste() = True Then
                dsRetorno = AtualizacaoAutomatica.SuporteNetSite.RegistroUau().ConsultarConfPortalPorEmpresaHospedagemPrincipal(CInt(strCodigoEmpresa), TipoHospedagem.Teste)
            Else
                dsRetorno = AtualizacaoAutomatica.SuporteNetSite.RegistroUau().ConsultarConfPortalPorEmpresaHospedagemPrincipal(CInt(strCodigoEmpresa), TipoHospedagem.Producao)
            End If

            If dsRetorno.Tables(0).Rows.Count > 0 Then
                ' Only the first row's host is used.
                strRetorno = dsRetorno.Tables(0).Rows(0)("Endereco_huw") & "/PortalUau_Site/AbrePortal.aspx"
            Else
                Throw New InvalidOperationException("Nenhuma configuração de portal encontrada para a empresa " & strCodigoEmpresa & ".")
            End If

            ' The encrypted code is URL-encoded so that any characters the encryption produces
            ' survive in the query string.
            strRetorno = strRetorno + "?Empresa=" + System.Web.HttpUtility.UrlEncode(objSeguranca.Encriptar(strCodigoEmpresa))

            Return strRetorno
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Function
End Class
