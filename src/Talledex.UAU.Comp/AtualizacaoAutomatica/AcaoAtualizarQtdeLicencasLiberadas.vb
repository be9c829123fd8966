' Reads the licence string for the database set by Configurar and takes the part before its first
' hyphen as a number. It asks the support site how many licences are in use for the company code
' stored in general configuration. It then encrypts that answer and writes it back to general
' configuration under "WLUAU". Configurar must run before IniciarAcao, because it supplies the
' database name. Nothing is written when the licence string is empty or the company code lookup
' returns -1.
Imports Talledex.UAU.BO
Namespace AtualizacaoAutomatica
    Public Class AcaoAtualizarQtdeLicencasLiberadas
        Inherits AcaoAtualizacaoAutomatica

        Private bancoDadosUtilizado As String

        Public Overrides ReadOnly Property Descricao As String
            Get
                Return "Atualização quantidade de licenças Liberadas"
            End Get
        End Property

        Public Sub Configurar(ByVal BDUtilizado As String)
            bancoDadosUtilizado = BDUtilizado
        End Sub

        Public Overrides Sub IniciarAcao()
            Dim ger As GerLicencasUau = New GerLicencasUau()
            Dim gerconfig As GerConfiguracoesUAU = New GerConfiguracoesUAU()
            Dim gerSuporteNetSite As SuporteNetSite = New SuporteNetSite()
            Try
                Dim licsUau As String = ger.ObterNumeroLicencasUau(bancoDadosUtilizado)
                Dim licencaEmUso As String
                Dim licencaEmUsoCrip As String
                Dim codEmpresa As Integer = gerconfig.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex",
                                                                           -1)
                If licsUau <> "" And codEmpresa <> -1 Then
                    ' Only the first element is used: "12-7" gives "12", and "abc-7" gives "abc",
                    ' which the check below turns into 0.
                    Dim vetorLics() = licsUau.Split({"-"c})
                    If Not IsNumeric(vetorLics(0)) Then
                        vetorLics(0) = 0
                    End If
                    licencaEmUso = gerSuporteNetSite.ConsultaLicencaEmUsoSuporteNet(codEmpresa, vetorLics(0))

                    licencaEmUsoCrip = UAU.Utils.Criptografia.CriptografaSenhaUAU(licencaEmUso)

                    gerconfig.GravarConfigGerais("ConfGeral", "WLUAU", licencaEmUsoCrip, False)
                End If
            Catch ex As Exception
                ' A bare Throw rethrows with the original stack trace intact. The Finally block
                ' still runs first.
                Throw
            Finally
                If ger IsNot Nothing Then ger = Nothing
                If gerconfig IsNot Nothing Then gerconfig = Nothing
                If gerSuporteNetSite IsNot Nothing Then gerSuporteNetSite = Nothing
            End Try
        End Sub
    End Class
End Namespace
