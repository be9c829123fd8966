' Exposes to COM a password decryption: it builds a PadraoCobranca from a company code and a
' standard code, both parsed from strings, and hands the password to it.
Imports Talledex.UAU.Cobranca.Services.Dados

Namespace Integracoes.Cobrancas
<ComClass()>
Public Class Autenticacao

    Dim strDCSenha As String
    Private _padraoCobranca As PadraoCobranca

    Public Function RetornaSenhaDescriptografada(ByVal codigoEmpresa As String, ByVal codigoPadraoCobranca As String, ByVal strSenha As String)
        Try
            ' CType throws on a non-numeric code, and the Catch passes that exception to the
            ' caller unchanged.
            _padraoCobranca = New PadraoCobranca(CType(codigoEmpresa, Integer), CType(codigoPadraoCobranca, Integer))
            strDCSenha = _padraoCobranca.RetornaSenhaDescriptografada(strSenha)
            Return strDCSenha
        Catch ex As Exception

            Throw
        End Try
    End Function

End Class
End Namespace
