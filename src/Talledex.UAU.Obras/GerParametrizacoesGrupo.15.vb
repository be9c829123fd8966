' Copies one group-of-companies sales configuration record into the settings of a single company,
' and then updates that company's links to discount campaigns. GravarConfigVendasNaEmpresa writes
' each configuration value as a named setting through gerConfigUau.GravarConfigEmpresas, passing
' 0, 0 and False on every call. GravarCampanhaDescontoPorEmpresa works directly on the
' CampanhaDescontoEmpresas table with SQL text. It first deletes the company's links to campaigns
' whose AtInat_cd is 0. It then may insert a link to the campaign named in the record, stamped
' with usuarioAlteracao. Both methods rethrow every exception to the caller.
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Messages

Partial Public Class GerParametrizacoesGrupo

#Region " Atributos "
#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Writes about thirty company settings in a fixed order, one GravarConfigEmpresas call per
    ''' key, with no rollback in this method. If any call throws, the writes after it are not made,
    ''' and the exception goes to the caller. Most values are typed properties turned into text with
    ''' CStr, so a Boolean is stored as "True" or "False" and a number as its culture-formatted
    ''' text. Adding a setting means adding one more call of the same shape.
    ''' </summary>
    Private Sub GravarConfigVendasNaEmpresa(ByVal empresa As Short, ByVal configVendasGrupoDeEmpresa As Repositorio.ConfigVendasGrupoDeEmpresa)
        Try
            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WUsaPropostaReserva",
                CStr(configVendasGrupoDeEmpresa.ReservarComProposta_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WReservaComTaxa",
                CStr(configVendasGrupoDeEmpresa.ConfirmarReservaAluguelComTaxa_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WUmaPropostaAtiva",
                CStr(configVendasGrupoDeEmpresa.UmaPropostaPorUnidade_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WControleComiss",
                CStr(configVendasGrupoDeEmpresa.VendaEstruturaComissao_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WAlterarComissao",
                CStr(configVendasGrupoDeEmpresa.AlterarComissaoDuranteLanc_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WquebraParcela",
                CStr(configVendasGrupoDeEmpresa.ReceberParcialParcelaOrigem_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WmntParcEmBanco",
                CStr(configVendasGrupoDeEmpresa.MntParcelaEmBanco_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WnaoCobParcEmBanco",
                CStr(configVendasGrupoDeEmpresa.NaoReenviarParcelasEmBanco_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "wexcluiboletopropostaexpirado",
                CStr(configVendasGrupoDeEmpresa.DiasExpiracaoBoletoProposta_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WincluiParcEmBanco",
                CStr(configVendasGrupoDeEmpresa.NaoMostarParcelaEmBanco_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "wdescontomanualbolavulso",
                CStr(configVendasGrupoDeEmpresa.EditarDescontoBoletoAvulso_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WBoletoComIndiceLanc",
                CStr(configVendasGrupoDeEmpresa.BoletoSomenteComIdxLancado_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WExcluirBoletoAoGerarNovoBoleto",
                CStr(configVendasGrupoDeEmpresa.ExcluirBoletoAoGerarNovo_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "wexcluiboletoexpirado",
                CStr(configVendasGrupoDeEmpresa.DiasExpiracaoBoletoVenda_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "wtaxaboleto",
                CStr(configVendasGrupoDeEmpresa.TaxaDeBoleto_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WgstrVencRes",
                CStr(configVendasGrupoDeEmpresa.MesAposCorrecaoResiduo_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WVStatusPerson",
                CStr(configVendasGrupoDeEmpresa.StatusPersonCancelaVenda_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WVendaOculPreco",
                CStr(configVendasGrupoDeEmpresa.OcultarPrecoExtrato_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WVendaOculTotal",
                CStr(configVendasGrupoDeEmpresa.OcultarTotalExtrato_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WVendaOculContrato",
                CStr(configVendasGrupoDeEmpresa.OcultarContratoExtrato_cvge),
                False)

            ' FreqPadraoVendaRapida_cvge is the only value passed as it is, without the CStr
            ' conversion the other calls apply.
            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WfreqPadrao",
                configVendasGrupoDeEmpresa.FreqPadraoVendaRapida_cvge,
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WMesesContaTributo",
                CStr(configVendasGrupoDeEmpresa.MesesAlterarRespTributos_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WNaoValidarAlcadaReneg",
                CStr(configVendasGrupoDeEmpresa.AlcadaAprovRenegociacao_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WNovaParcela",
                CStr(configVendasGrupoDeEmpresa.NumeroParcelaManutencao_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WUsarAprovManutVenda",
                CStr(configVendasGrupoDeEmpresa.NaoUtilizarAprovacaoMntVendas_cvge),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WEmissaoBoletoRenegWeb",
                CStr(configVendasGrupoDeEmpresa.PermitirBoletoRenegociadoWeb_cvge),
                False)

            ' From here on, the values are read by column name through GetColumn rather than
            ' through typed properties, then passed through MetodosGerais.Dbl and CStr. The stored
            ' text is therefore the number as a Double, formatted by CStr in the current culture;
            ' for example, 2.5 becomes "2,5" under a Brazilian Portuguese culture. A misspelt
            ' column name here is not caught at compile time.
            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WDescMultaJurosAlterarVencBoleto",
                CStr(MetodosGerais.Dbl(configVendasGrupoDeEmpresa.GetColumn("DescMoraAlteracaoVencBol_cvge"))),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WPorcentDescMultaAlterarVencBoleto",
                CStr(MetodosGerais.Dbl(configVendasGrupoDeEmpresa.GetColumn("PorcentDescMulta_cvge"))),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WPorcentDescJurosAlterarVencBoleto",
                CStr(MetodosGerais.Dbl(configVendasGrupoDeEmpresa.GetColumn("PorcentDescJuros_cvge"))),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WDiasCarenciaDescMultaJurosAlterarVencBoleto",
                CStr(MetodosGerais.Dbl(configVendasGrupoDeEmpresa.GetColumn("DiasParaDescAposVencimento_cvge"))),
                False)

            ' This key and the next take their values from columns whose names do not match the
            ' key's wording, so check the pairing by the strings before moving either line.
            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WDiasCarenciaDescRecAvulso",
                CStr(MetodosGerais.Dbl(configVendasGrupoDeEmpresa.GetColumn("ControlarDiasCarenciaDesconto_cvge"))),
                False)

            gerConfigUau.GravarConfigEmpresas(
                empresa,
                0,
                0,
                "WDiasCarenciaVencAvulso",
                CStr(MetodosGerais.Dbl(configVendasGrupoDeEmpresa.GetColumn("DiasCarenciaDescBoletoAvulso_cvge"))),
                False)

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace; the Try/Catch adds no handling of its
            ' own.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates the discount campaign links of one company. Links to campaigns with AtInat_cd = 0
    ''' are always deleted first. The record's campaign is then linked only if listaCampanhas does
    ''' not already hold an entry with the same NumCd_cde. The list is supplied by the caller and is
    ''' not read again from the database.
    ''' </summary>
    Private Sub GravarCampanhaDescontoPorEmpresa(ByVal empresa As Short, ByVal configVendasGrupoDeEmpresa As Repositorio.ConfigVendasGrupoDeEmpresa, ByVal listaCampanhas As List(Of Repositorio.CampanhaDescontoEmpresasInfo))
        Dim campanhaDescontoEmpresas As New Repositorio.CampanhaDescontoEmpresas
        Try

            ' Uses the SQL Server DELETE ... FROM ... JOIN form, so only CampanhaDescontoEmpresas
            ' rows are removed. Rows for other companies, and rows whose campaign has an AtInat_cd
            ' other than 0, stay untouched. empresa is a Short, so it is formatted into the
            ' statement as a plain number.
            campanhaDescontoEmpresas.ExecuteSql(String.Format("DELETE FROM  CampanhaDescontoEmpresas
                             FROM   CampanhaDesconto
                             INNER JOIN CampanhaDescontoEmpresas
                                ON  CampanhaDescontoEmpresas.NumCd_cde = CampanhaDesconto.Num_cd 
                             WHERE  CampanhaDesconto.AtInat_cd = 0
                                AND CampanhaDescontoEmpresas.Empresa_cde = {0};", empresa), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            ' Concatenating with "" turns a Nothing column value into empty text. A record with no
            ' campaign number therefore skips the insert, which leaves the company with only what
            ' the delete above kept.
            If configVendasGrupoDeEmpresa.GetColumn("NumCampanhaDesconto_cvge") & "" <> "" Then
                Dim inserirCampanha As Boolean
                ' A null or empty list is treated as "no campaign known yet", so the link is
                ' inserted.
                If listaCampanhas Is Nothing OrElse Not listaCampanhas.Any() Then
                    inserirCampanha = True
                ElseIf listaCampanhas.FirstOrDefault(Function(f) f.NumCd_cde = configVendasGrupoDeEmpresa.NumCampanhaDesconto_cvge) Is Nothing Then
                    ' No entry in the list carries the record's campaign number. For example, with
                    ' entries 5 and 8 and a record number of 3, execution reaches this branch and
                    ' inserts.
                    inserirCampanha = True
                Else
                    ' The list already has the campaign, so no second row is inserted. With
                    ' entries 5 and 8 and a record number of 8, nothing is added.
                    inserirCampanha = False
                End If

                If inserirCampanha Then
                    ' The record's campaign number and empresa go into the text unquoted, and the
                    ' date comes from FormatarDataBD. The user name becomes empty text when
                    ' usuarioAlteracao is Nothing. Any single quotes in it are doubled so that
                    ' they stay inside the SQL string literal.
                    campanhaDescontoEmpresas.ExecuteSql(String.Format("INSERT INTO CampanhaDescontoEmpresas
                                         (NumCd_cde,                                          Empresa_cde,                                    DataCad_cde,               UsrCad_cde)
                                 VALUES  ({0},{1}, {2},     '{3}');",
                                                    configVendasGrupoDeEmpresa.NumCampanhaDesconto_cvge,
                                                    empresa,
                                                    Comp.MetodosGerais.FormatarDataBD(Date.Now, True),
                                                    If(usuarioAlteracao, "").Replace("'", "''")), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                End If
            End If

        Catch ex As Exception
            ' Rethrows unchanged. Errors from either the delete or the insert reach the caller.
            Throw
        Finally
            ' Runs on both success and failure, dropping this method's reference to the repository
            ' object.
            campanhaDescontoEmpresas = Nothing
        End Try
    End Sub
#End Region
End Class
