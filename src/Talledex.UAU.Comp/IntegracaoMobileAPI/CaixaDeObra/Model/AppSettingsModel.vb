' Reads the mobile cash-box settings once, when an instance is constructed, and exposes them as
' read-only properties. The constructor reads every ConfMobile row from ConfigGerais and copies
' three known keys into the backing fields. The boolean comes from a separate configuration
' lookup. Any error is rethrown, so the constructor never returns a half-loaded object.
Option Strict On
Option Explicit On

Imports Talledex.UAU.Repositorio

Namespace IntegracaoMobileAPI.CaixaDeObra.Model
    Public Class AppSettingsModel

        Public ReadOnly Property CAP As String
        Public ReadOnly Property Historico As String
        Public ReadOnly Property CategoriaMovimentacao As String
        Public ReadOnly Property PlanejadoVsRealizado As Boolean

        Public Sub New()
            LoadMobileConfigs()
        End Sub

        Private Sub LoadMobileConfigs()
            Try

                Dim _configGerais As New ConfigGerais
                Dim _listaConfGerais As New List(Of ConfigGeraisInfo)

                _listaConfGerais = ExtensionModule.ToList(Of ConfigGeraisInfo)(_configGerais, "SELECT * FROM ConfigGerais WHERE Item_cfg = 'ConfMobile'")

                For Each config As ConfigGeraisInfo In _listaConfGerais
                    ' Calling Equals on the literal keeps a Nothing key from throwing. Unmatched
                    ' keys leave their property Nothing, and a repeated key keeps the last row's
                    ' value.
                    If "wCapCO".Equals(config.Configuracao_cfg) Then
                        _CAP = config.Valor_cfg
                    ElseIf "wHistoricoCO".Equals(config.Configuracao_cfg) Then
                        _Historico = config.Valor_cfg
                    ElseIf "wCatMovFinancCO".Equals(config.Configuracao_cfg) Then
                        _CategoriaMovimentacao = config.Valor_cfg
                    End If
                Next

                ' This is True only when the lookup returns exactly "Sim"; any other text gives
                ' False.
                _PlanejadoVsRealizado = (New GerConfiguracoesUAU).ConsultarConfigGerais("ConfGeral", "WIsumoPlanejadoxComprado", "-1") = "Sim"

            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class
End Namespace
