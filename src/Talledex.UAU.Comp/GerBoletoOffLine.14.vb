' Loads the records of an offline boleto XML file into the database and checks that XML against
' XSD schemas. ValidarXML runs a validator over the document's full markup and returns its error
' messages as one text. Each Gravar method receives a list of objects already read from the XML
' and walks it in order, copying each one into a fresh Info row object. It marks dates found empty
' as null columns, then deletes any existing row with the same key and inserts the new one. The
' methods share no class fields and each creates its own repository, so their order is set only by
' the caller.
#Region " Imports "

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Constantes
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Comp.Utilitarios.ExceptionManager
Imports Talledex.UAU.Comp.Utilitarios.Painel
Imports Talledex.UAU.Comp.Utilitarios.ADO
Imports Talledex.UAU.Comp.Utilitarios.Array
Imports Microsoft.Win32
Imports Talledex.UAU.Repositorio.BoletoTemp
Imports System.Xml
Imports System.Xml.XPath
Imports Talledex.UAU.Comp.Geral.Web
Imports Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline
Imports Talledex.UAU.Comp.ClassesXML
Imports Talledex.UAU.Comp.Utilitarios.Web.XML

#End Region

Partial Public Class GerBoletoOffLine

#Region " Métodos "

#Region " ValidarXML"
    ' Valida o arquivo XML utilizando o XSD passado como parâmetro.
    Private Function ValidarXML(xmlDocument As XmlDocument, ArquivoXSD As String()) As String
        ' Returns every message the validator reports, each followed by a blank line: two errors
        ' "A" and "B" give "A", blank, "B", blank. A document with no errors gives an empty
        ' string, so callers can test the result for emptiness.
        Dim xmlValidador As New XMLValidador()
        Dim corpoEmail As New System.Text.StringBuilder()

        Try
            ' The document goes in as its OuterXml text, so the validator sees the whole markup.
            ' The third argument is a one-element array holding an empty string, passed alongside
            ' the schema paths. Errors are read from Erros only after this call returns.
            xmlValidador.ValidarXML(xmlDocument.OuterXml, ArquivoXSD, New String() {String.Empty})
            For Each erro As String In xmlValidador.Erros
                corpoEmail.AppendLine(erro)
                ' The argument-less AppendLine adds the blank line that separates one message from
                ' the next.
                corpoEmail.AppendLine()
            Next

            Return corpoEmail.ToString()
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace.
            ' Callers therefore see the failure just as if the Try were absent. The same pattern
            ' ends every method below.
            Throw
        End Try
    End Function
#End Region

#Region " GravarBoletos"

    ' Insere na tabela Boleto as informações contidas no arquivo XML
    Private Sub GravarBoletos(listBoletos As List(Of BoletoXML))
        ' Each BoletoXML becomes one row keyed by bank and SeuNumero. An empty list makes no
        ' repository calls. A Nothing list makes For Each throw NullReferenceException before
        ' anything is written.
        Dim daoBoleto As New Talledex.UAU.Repositorio.Boleto()
        Dim dadosBoleto As New BoletoInfo()
        Dim daoBoletoOffHistorico As New BoletoOffHistorico()

        Try

            For Each boleto As BoletoXML In listBoletos

                ' A new BoletoInfo for every record keeps values and null markings from the
                ' previous record from carrying into this one. The instance made at the
                ' declaration is replaced before it is used.
                dadosBoleto = New BoletoInfo

                dadosBoleto.SeuNum_Bol = boleto.SeuNumero
                dadosBoleto.Banco_Bol = boleto.Banco
                dadosBoleto.DataEmis_Bol = boleto.DataEmissao
                dadosBoleto.DataGera_Bol = boleto.DataGeracao
                dadosBoleto.NumArq_Bol = boleto.NumeroArquivo
                dadosBoleto.LocalPgto_Bol = boleto.LocalPagamento
                dadosBoleto.NumDoc_Bol = boleto.NumeroDocumento
                dadosBoleto.Aceite_Bol = boleto.Aceite
                dadosBoleto.Especie_Bol = boleto.Especie
                dadosBoleto.Carteira_Bol = boleto.Carteira
                dadosBoleto.EspecieDoc_Bol = boleto.EspecieDocumento
                dadosBoleto.AgCodCed_Bol = boleto.AgCodCed
                dadosBoleto.NossoNum_Bol = boleto.NossoNumero
                dadosBoleto.ValDesconto_Bol = boleto.ValorDesconto
                dadosBoleto.ValDeducao_Bol = boleto.ValorDeducao
                dadosBoleto.ValMoraMulta_Bol = boleto.ValorMoraMulta
                dadosBoleto.ValAcrescimo_Bol = boleto.ValorAcrescimo
                dadosBoleto.ValCobrado_Bol = boleto.ValorCobrado
                dadosBoleto.ValDoc_Bol = boleto.ValorDocumento
                dadosBoleto.Instrucao_Bol = boleto.Instrucao
                dadosBoleto.CampoLivre_Bol = boleto.CampoLivre
                dadosBoleto.DataCorrecao_Bol = boleto.DataCorrecao
                dadosBoleto.UsoBanco_Bol = boleto.UsoBanco
                dadosBoleto.ClienteVen_Bol = boleto.ClienteVenda
                dadosBoleto.DataVenc_bol = boleto.DataVencimento
                dadosBoleto.ValDiaAtraso_Bol = boleto.ValorDiaAtraso
                dadosBoleto.ValMultaAtraso_Bol = boleto.ValorMultaAtraso
                dadosBoleto.Empresa_bol = boleto.Empresa
                dadosBoleto.ContaBanco_bol = boleto.ContaBanco
                dadosBoleto.BoletoParcial_bol = boleto.BoletoParcial
                dadosBoleto.InstrucaoImp_bol = boleto.InstrucaoImp
                dadosBoleto.LinhaDigitavel_Bol = boleto.LinhaDigitavel
                dadosBoleto.DataAlt_Bol = boleto.DataAlteracao
                dadosBoleto.CedenteRemessa_bol = boleto.CedenteRemessa

                ' A date equal to Date.MinValue or to the midnight-only literal text counts as
                ' absent, and the column is marked null instead of storing it. These checks come
                ' after the copying above, so the null marking is the last change made to that
                ' column.
                If (boleto.DataCorrecao.Equals(Date.MinValue) OrElse (boleto.DataCorrecao = "#" & "12:00:00 AM" & "#")) Then
                    dadosBoleto.SetColumnNull("DataCorrecao_Bol")
                End If
                If (boleto.DataAlteracao.Equals(Date.MinValue) OrElse (boleto.DataAlteracao = "#" & "12:00:00 AM" & "#")) Then
                    dadosBoleto.SetColumnNull("DataAlt_Bol")
                End If
                ' Only an exactly empty string counts as absent here; a value made of spaces is
                ' stored as it is.
                If (boleto.CedenteRemessa.Equals(String.Empty)) Then
                    dadosBoleto.SetColumnNull("CedenteRemessa_bol")
                End If

                ' Deleting by bank and SeuNum_Bol before inserting turns the load into a replace.
                ' Importing the same file twice leaves one row per key. When the list holds two
                ' boletos with the same bank and number, the later one wins.
                daoBoleto.Delete(dadosBoleto.Banco_Bol, dadosBoleto.SeuNum_Bol)
                ' Nothing in this method wraps the Delete and Insert in a transaction. If Insert
                ' throws, the loop stops and the exception reaches the caller after this record's
                ' Delete and all earlier records have already been sent to the repository.
                daoBoleto.Insert(dadosBoleto)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " GravarCobrancaPadrao"

    ' Insere na tabela CobrancaPadrao as informações contidas no arquivo XML
    Private Sub GravarCobrancaPadrao(listCobrancaPadrao As List(Of CobrancaPadraoXML))
        ' Rows are keyed by bank and billing type. It uses the same replace-by-key loop as the
        ' boleto load, so a pair repeated in the list keeps the last entry's description and
        ' status.
        Dim daoCobrancaPadrao As New Talledex.UAU.Repositorio.CobrancaPadrao()
        Dim dadosCobrancaPadrao As New CobrancaPadraoInfo

        Try

            For Each cobranca As CobrancaPadraoXML In listCobrancaPadrao

                dadosCobrancaPadrao = New CobrancaPadraoInfo

                dadosCobrancaPadrao.Banco_cbp = cobranca.Banco
                dadosCobrancaPadrao.TipoCobranca_cbp = cobranca.TipoCobranca
                dadosCobrancaPadrao.DescrPadrao_cbp = cobranca.DescricaoPadrao
                dadosCobrancaPadrao.Status_cbp = cobranca.Status

                daoCobrancaPadrao.Delete(dadosCobrancaPadrao.Banco_cbp, dadosCobrancaPadrao.TipoCobranca_cbp)
                daoCobrancaPadrao.Insert(dadosCobrancaPadrao)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " GravarConfigPadraoEmail"

    ' Insere na tabela configPadraoEmail as informações contidas no arquivo XML
    Private Sub GravarConfigPadraoEmail(listConfigPadraoEmail As List(Of ConfigPadraoEmailXML))
        Dim daoConfigPadraoEmail As New Talledex.UAU.Repositorio.ConfigPadraoEmail()
        Dim dadosConfigPadraoEmail As New ConfigPadraoEmailInfo

        Try

            For Each config As ConfigPadraoEmailXML In listConfigPadraoEmail

                dadosConfigPadraoEmail = New ConfigPadraoEmailInfo

                ' CShort is a checked narrowing conversion. A code outside -32768 to 32767, such
                ' as 40000, raises OverflowException and stops the whole load at that record. A
                ' fractional code is rounded to the nearest even integer, so 2.5 becomes 2.
                dadosConfigPadraoEmail.Num_cpe = CShort(config.Codigo)
                dadosConfigPadraoEmail.TipoEmail_cpe = config.Tipo
                dadosConfigPadraoEmail.AssuntoPadrao_cpe = config.AssuntoPadrao
                dadosConfigPadraoEmail.CorpoEmailPadrao_cpe = config.CorpoEmailPadrao
                dadosConfigPadraoEmail.UsrCad_cpe = config.UsrCad
                dadosConfigPadraoEmail.Principal_cpe = config.Principal
                dadosConfigPadraoEmail.Descr_cpe = config.Descr
                dadosConfigPadraoEmail.DataCad_cpe = config.DataCad

                ' The key is only the converted code, so two entries whose codes convert to the
                ' same Short replace each other and the later one is kept.
                daoConfigPadraoEmail.Delete(dadosConfigPadraoEmail.Num_cpe)
                daoConfigPadraoEmail.Insert(dadosConfigPadraoEmail)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " GravarContasReceber"

    ' Insere na tabela ContasReceber as informações contidas no arquivo XML
    Private Sub GravarContasReceber(listContasReceber As List(Of ContasReceberXML))
        ' Each ContasReceberXML becomes one installment row, identified by the six columns passed
        ' to Delete further down. It follows the same per-record sequence: fresh Info object,
        ' field copy, null marking of empty dates, delete, insert.
        Dim daoContasReceber As New Talledex.UAU.Repositorio.ContasReceber()
        Dim dadosContasReceber As New ContasReceberInfo

        Try

            For Each conta As ContasReceberXML In listContasReceber

                dadosContasReceber = New ContasReceberInfo

                dadosContasReceber.NumParc_Prc = conta.NumeroParcela
                dadosContasReceber.Tipo_Prc = conta.Tipo
                dadosContasReceber.NumParcGer_Prc = conta.NumeroParcelaGeral
                dadosContasReceber.Empresa_prc = conta.Empresa
                dadosContasReceber.Obra_Prc = conta.Obra
                dadosContasReceber.NumVend_prc = conta.NumeroVenda
                dadosContasReceber.Data_Prc = conta.Data
                dadosContasReceber.Valor_Prc = conta.Valor
                dadosContasReceber.Status_Prc = conta.Status
                dadosContasReceber.EmBanco_Prc = conta.EmBanco
                dadosContasReceber.Origem_Prc = conta.Origem
                dadosContasReceber.Cliente_Prc = conta.Cliente
                dadosContasReceber.DataPror_Prc = conta.DataPror
                dadosContasReceber.JurosParc_Prc = conta.JurosParc
                dadosContasReceber.ComoParc_Prc = conta.ComoParc
                dadosContasReceber.IdxReaj_Prc = conta.IdxReajuste
                dadosContasReceber.AmortParc_Prc = conta.AmortParc
                dadosContasReceber.BegEndParc_Prc = conta.BegEndParc
                dadosContasReceber.DtIdxParc_Prc = conta.DataIdxParc
                dadosContasReceber.DtJurParc_Prc = conta.DataJurParc
                dadosContasReceber.Cap_Prc = conta.Cap
                dadosContasReceber.TotParc_Prc = conta.TotalParc
                dadosContasReceber.DtParc_Prc = conta.DataParc
                dadosContasReceber.ValorResiduo_Prc = conta.ValorResiduo
                dadosContasReceber.GrupoIdx_Prc = conta.GrupoIdx
                dadosContasReceber.GrupoParc_Prc = conta.GrupoParc
                dadosContasReceber.StatusCbr_Prc = conta.StatusCbr
                dadosContasReceber.CapCorrecaoAtr_Prc = conta.CapCorrecaoAtraso
                dadosContasReceber.CapJuros_Prc = conta.CapJuros
                dadosContasReceber.CapCorrecao_Prc = conta.CapCorrecao
                dadosContasReceber.CapMulta_Prc = conta.CapMulta
                dadosContasReceber.CapJurosAtr_Prc = conta.CapJurosAtraso
                dadosContasReceber.CapAcrescimo_Prc = conta.CapAcrescimo
                dadosContasReceber.CapDesconto_Prc = conta.CapDesconto
                dadosContasReceber.Anexos_Prc = conta.Anexos
                dadosContasReceber.CapDescontoAntec_Prc = conta.CapDescontoAntecipacao
                dadosContasReceber.CapTaxaBol_prc = conta.CapTaxaBoleto
                dadosContasReceber.ValorTaxaBol_prc = conta.ValorTaxaBoleto
                dadosContasReceber.NumCtp_prc = conta.NumeroCtp
                dadosContasReceber.OrigemCusta_prc = conta.OrigemCusta
                dadosContasReceber.CobrarMulta_prc = conta.CobrarMulta
                dadosContasReceber.CobrarJurosAtr_prc = conta.CobrarJurosAtraso
                dadosContasReceber.CobrarTxAdm_prc = conta.CobrarTaxaAdministracao
                dadosContasReceber.CobrarImposto_prc = conta.CobrarImposto
                dadosContasReceber.CobrarCorrecao_prc = conta.CobrarCorrecao
                dadosContasReceber.CobrarCPMF_prc = conta.CobrarCPMF
                dadosContasReceber.RepassarLocador_prc = conta.RepassarLocador
                dadosContasReceber.ValDescontoCusta_prc = conta.ValorDescontoCusta
                dadosContasReceber.CapDescontoCusta_prc = conta.CapDescontoCusta
                dadosContasReceber.ValDescontoImposto_prc = conta.ValorDescontoImposto
                dadosContasReceber.TotParcGrupo_prc = conta.TotalParcGrupo
                dadosContasReceber.DataCad_Prc = conta.DataCad
                dadosContasReceber.DtJurosComJuros_Prc = conta.DtJurosComJuros
                dadosContasReceber.Obs_Prc = conta.Obs
                dadosContasReceber.DataIniPeriodoAluguel_prc = conta.DataIniPeriodoAluguel
                dadosContasReceber.CapRepasse_Prc = conta.CapRepasse
                dadosContasReceber.NumeroBanco_prc = conta.NumeroBanco
                dadosContasReceber.ContaBanco_prc = conta.ContaBanco
                dadosContasReceber.NumPcb_prc = conta.NumeroPcb
                dadosContasReceber.DataSegJuros_prc = conta.DataSegJuros
                dadosContasReceber.PorcSegJuros_prc = conta.PorcSegJuros
                dadosContasReceber.CarenciaAtraso_prc = conta.CarenciaAtraso
                ' This is the same checked narrowing to Short as in the email configuration load.
                ' A value outside the Short range raises OverflowException and stops the load at
                ' this installment.
                dadosContasReceber.CarenciaAtrasoCorrecao_prc = CType(conta.CarenciaAtrasoCorrecao, Short)
                dadosContasReceber.CobrarJurosProRata_prc = conta.CobrarJurosProRata
                dadosContasReceber.TipoSeguro_prc = conta.TipoSeguro
                dadosContasReceber.CobrarJurosProRataPrimeiroMes_prc = conta.CobrarJurosProRataPrimeiroMes
                dadosContasReceber.CapDescontoCondicional_prc = conta.CapDescontoCondicional

                ' Seven date fields are checked one by one, and each is nulled on its own. For
                ' example, a record with only DataPror at Date.MinValue stores Data_Prc normally
                ' and DataPror_Prc as null.
                If (conta.Data.Equals(Date.MinValue) OrElse (conta.Data = "#" & "12:00:00 AM" & "#")) Then
                    dadosContasReceber.SetColumnNull("Data_Prc")
                End If
                If (conta.DataPror.Equals(Date.MinValue) OrElse (conta.DataPror = "#" & "12:00:00 AM" & "#")) Then
                    dadosContasReceber.SetColumnNull("DataPror_Prc")
                End If
                If (conta.DataIdxParc.Equals(Date.MinValue) OrElse (conta.DataIdxParc = "#" & "12:00:00 AM" & "#")) Then
                    dadosContasReceber.SetColumnNull("DtIdxParc_Prc")
                End If
                If (conta.DataJurParc.Equals(Date.MinValue) OrElse (conta.DataJurParc = "#" & "12:00:00 AM" & "#")) Then
                    dadosContasReceber.SetColumnNull("DtJurParc_Prc")
                End If
                If (conta.DataParc.Equals(Date.MinValue) OrElse (conta.DataParc = "#" & "12:00:00 AM" & "#")) Then
                    dadosContasReceber.SetColumnNull("DtParc_Prc")
                End If
                If (conta.DataIniPeriodoAluguel.Equals(Date.MinValue) OrElse (conta.DataIniPeriodoAluguel = "#" & "12:00:00 AM" & "#")) Then
                    dadosContasReceber.SetColumnNull("DataIniPeriodoAluguel_prc")
                End If
                If (conta.DataSegJuros.Equals(Date.MinValue) OrElse (conta.DataSegJuros = "#" & "12:00:00 AM" & "#")) Then
                    dadosContasReceber.SetColumnNull("DataSegJuros_prc")
                End If

                ' The key is passed in the order Empresa, NumParcGer, NumParc, NumVend, Obra,
                ' Tipo, which differs from the order the fields were assigned above. Changing the
                ' argument order would match values against the wrong columns.
                daoContasReceber.Delete(dadosContasReceber.Empresa_prc, dadosContasReceber.NumParcGer_Prc, dadosContasReceber.NumParc_Prc, dadosContasReceber.NumVend_prc, dadosContasReceber.Obra_Prc, dadosContasReceber.Tipo_Prc)
                daoContasReceber.Insert(dadosContasReceber)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " GravarCustasTipo"

    ' Insere na tabela CustasTipo as informações contidas no arquivo XML
    Private Sub GravarCustasTipo(listCustasTipo As List(Of CustasTipoXML))
        ' Rows are keyed only by Num_Ctp. No date here is checked for emptiness, so DataCad is
        ' stored as copied even when it holds Date.MinValue.
        Dim daoCustasTipo As New Talledex.UAU.Repositorio.CustasTipo()
        Dim dadosCustasTipo As New CustasTipoInfo

        Try

            For Each custaTipo As CustasTipoXML In listCustasTipo

                dadosCustasTipo = New CustasTipoInfo

                dadosCustasTipo.Num_Ctp = custaTipo.Numero
                dadosCustasTipo.Descr_Ctp = custaTipo.Descricao
                dadosCustasTipo.DataCad_Ctp = custaTipo.DataCad
                dadosCustasTipo.UsrCad_Ctp = custaTipo.UsrCad
                dadosCustasTipo.CobrarTxAdm_Ctp = custaTipo.CobrarTaxaAdm
                dadosCustasTipo.CobrarJuros_Ctp = custaTipo.CobrarJuros
                dadosCustasTipo.CobrarMulta_Ctp = custaTipo.CobrarMulta
                dadosCustasTipo.CobrarImposto_Ctp = custaTipo.CobrarImposto
                dadosCustasTipo.AtInat_Ctp = custaTipo.AtInat
                dadosCustasTipo.CobrarCorrecao_Ctp = custaTipo.CobrarCorrecao
                dadosCustasTipo.CobrarCPMF_Ctp = custaTipo.CobrarCPMF
                dadosCustasTipo.RepassarLocador_Ctp = custaTipo.RepassarLocador

                daoCustasTipo.Delete(dadosCustasTipo.Num_Ctp)
                daoCustasTipo.Insert(dadosCustasTipo)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " GravarDescontoContrato"

    ' Insere na tabela DescontoContrato as informações contidas no arquivo XML
    Private Sub GravarDescontoContrato(listDescontoContrato As List(Of DescontoContratoXML))
        ' Rows are keyed only by Cod_DescCon, and a code repeated in the list keeps its last
        ' entry.
        Dim daoDescontoContrato As New Talledex.UAU.Repositorio.DescontoContrato()
        Dim dadosDescontoContrato As New DescontoContratoInfo

        Try

            For Each desconto As DescontoContratoXML In listDescontoContrato

                dadosDescontoContrato = New DescontoContratoInfo

                dadosDescontoContrato.Cod_DescCon = desconto.Codigo
                dadosDescontoContrato.Descr_DescCon = desconto.Descricao
                dadosDescontoContrato.AtInat_DescCon = desconto.AtInat
                dadosDescontoContrato.Taxa_DescCon = desconto.Taxa
                dadosDescontoContrato.Venc_DescCon = desconto.Vencimento
                dadosDescontoContrato.ItemProc_DescCon = desconto.ItemProc
                dadosDescontoContrato.Forn_DescCon = desconto.Forn
                dadosDescontoContrato.Cap_DescCon = desconto.Cap
                dadosDescontoContrato.DataCad_DescCon = desconto.DataCad
                dadosDescontoContrato.UsrCad_DescCon = desconto.UsrCad
                dadosDescontoContrato.Tipo_DescCon = desconto.Tipo
                dadosDescontoContrato.CodigoCmf_DescCon = desconto.CodigoCmf
                dadosDescontoContrato.ChqNominal_DescCon = desconto.ChqNominal
                dadosDescontoContrato.Valor_DescCon = desconto.Valor
                dadosDescontoContrato.TipoPgto_DescCon = desconto.TipoPgto
                dadosDescontoContrato.NumImp_DescCon = desconto.NumeroImp
                dadosDescontoContrato.FornProcPrincipal_DescCon = desconto.FornProcPrincipal
                dadosDescontoContrato.HistLanc_DescCon = desconto.HistLanc
                dadosDescontoContrato.HistLancPago_descCon = desconto.HistLancPago

                ' DataCad is the only date in this record tested for emptiness; Venc_DescCon and
                ' the other fields are stored as copied.
                If (desconto.DataCad.Equals(Date.MinValue) OrElse (desconto.DataCad = "#" & "12:00:00 AM" & "#")) Then
                    dadosDescontoContrato.SetColumnNull("DataCad_DescCon")
                End If

                daoDescontoContrato.Delete(dadosDescontoContrato.Cod_DescCon)
                daoDescontoContrato.Insert(dadosDescontoContrato)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GravarDescontoCustas"

    ' Insere na tabela DescontoCustas as informações contidas no arquivo XML
    Private Sub GravarDescontoCustas(listDescontoCustas As List(Of DescontoCustasXML))
        ' Each DescontoCustasXML ties a cost discount to one installment through Empresa, Obra,
        ' NumVend, Tipo, NumParc and NumParcGer, plus its own Num_Dct.
        Dim daoDescontoCustas As New Talledex.UAU.Repositorio.DescontoCustas()
        Dim dadosDescontoCustas As New DescontoCustasInfo

        Try

            For Each custas As DescontoCustasXML In listDescontoCustas

                dadosDescontoCustas = New DescontoCustasInfo

                dadosDescontoCustas.Empresa_Dct = custas.Empresa
                dadosDescontoCustas.Obra_Dct = custas.Obra
                dadosDescontoCustas.NumVend_Dct = custas.NumeroVenda
                dadosDescontoCustas.Tipo_Dct = custas.Tipo
                dadosDescontoCustas.NumParc_Dct = custas.NumeroParcela
                dadosDescontoCustas.NumParcGer_Dct = custas.NumeroParcelaGeral
                dadosDescontoCustas.Num_Dct = custas.Numero
                dadosDescontoCustas.ValCustas_Dct = custas.ValorCustas
                dadosDescontoCustas.UsrCad_Dct = custas.UsrCad
                dadosDescontoCustas.DataCad_Dct = custas.DataCad
                dadosDescontoCustas.NumCtp_Dct = custas.NumeroCtp
                dadosDescontoCustas.CobrarTxAdm_Dct = custas.CobrarTaxaAdm
                dadosDescontoCustas.RepassarLocador_Dct = custas.RepassarLocador
                dadosDescontoCustas.CobrarCPMF_Dct = custas.CobrarCPMF
                dadosDescontoCustas.Obs_Dct = custas.Obs
                dadosDescontoCustas.CapRepasse_dct = custas.CapRepasse

                ' Num_Dct is part of the seven-column key. Entries for the same installment that
                ' differ in Num_Dct keep separate rows, while an exact key repeat replaces the
                ' earlier row.
                daoDescontoCustas.Delete(dadosDescontoCustas.Empresa_Dct, dadosDescontoCustas.NumParcGer_Dct, dadosDescontoCustas.NumParc_Dct, dadosDescontoCustas.NumVend_Dct, dadosDescontoCustas.Num_Dct, dadosDescontoCustas.Obra_Dct, dadosDescontoCustas.Tipo_Dct)
                daoDescontoCustas.Insert(dadosDescontoCustas)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GravarEmpresas"

    ' Insere na tabela Empresas as informações contidas no arquivo XML
    Private Sub GravarEmpresas(listEmpresas As List(Of EmpresasXML))
        ' Rows are keyed only by Codigo_emp, so a company repeated in the list keeps its last
        ' entry.
        Dim daoEmpresas As New Talledex.UAU.Repositorio.Empresas()
        Dim dadosEmpresas As New EmpresasInfo

        Try

            For Each empresa As EmpresasXML In listEmpresas

                dadosEmpresas = New EmpresasInfo

                dadosEmpresas.Codigo_emp = empresa.Codigo
                dadosEmpresas.Desc_emp = empresa.Descricao
                dadosEmpresas.CGC_emp = empresa.CGC
                dadosEmpresas.IE_emp = empresa.IE
                dadosEmpresas.Endereco_emp = empresa.Endereco
                dadosEmpresas.Setor_emp = empresa.Setor
                dadosEmpresas.Cidade_emp = empresa.Cidade
                dadosEmpresas.UF_emp = empresa.UF
                dadosEmpresas.CEP_emp = empresa.CEP
                dadosEmpresas.Fone_emp = empresa.Fone
                dadosEmpresas.Fax_emp = empresa.Fax
                dadosEmpresas.RedIcms_emp = empresa.RedIcms
                dadosEmpresas.IpiIsenta_emp = empresa.IpiIsenta
                dadosEmpresas.AtInat_emp = empresa.AtInat
                dadosEmpresas.CodEmPresaNet_emp = empresa.CodEmpresaNet
                dadosEmpresas.Anexos_Emp = empresa.Anexos
                dadosEmpresas.InscrMunic_emp = empresa.InscricaoMunicipal
                dadosEmpresas.EmpresaFolha_emp = empresa.EmpresaFolha
                dadosEmpresas.NumCid_emp = empresa.NumCid
                dadosEmpresas.Email_emp = empresa.Email
                dadosEmpresas.TipoInsc_emp = empresa.TipoInscricao
                dadosEmpresas.NumEnd_emp = empresa.NumEnd
                dadosEmpresas.OptSimples_emp = empresa.OptSimples
                dadosEmpresas.QtdeSocio_Emp = empresa.QtdeSocio
                dadosEmpresas.DDDFone_Emp = empresa.DDDFone
                dadosEmpresas.DDDFax_Emp = empresa.DDDFax
                dadosEmpresas.IncetivadorCultural_emp = empresa.IncentivadorCultural
                dadosEmpresas.CodIdxCorrPat_Emp = empresa.CodIdxCorrPat
                dadosEmpresas.CodIdxIndPat_Emp = empresa.CodIdxIndPat
                dadosEmpresas.DataSimples_emp = empresa.DataSimples
                dadosEmpresas.InsNIRE_emp = empresa.InsNIRE
                dadosEmpresas.InsSuframa_emp = empresa.InsSuframa

                ' DataSimples is the only date tested here. A company with no Simples date gets a
                ' null DataSimples_emp instead of Date.MinValue.
                If (empresa.DataSimples.Equals(Date.MinValue) OrElse (empresa.DataSimples = "#" & "12:00:00 AM" & "#")) Then
                    dadosEmpresas.SetColumnNull("DataSimples_emp")
                End If

                daoEmpresas.Delete(dadosEmpresas.Codigo_emp)
                daoEmpresas.Insert(dadosEmpresas)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " GravarItensVenda"

    ' Insere na tabela ItensVenda as informações contidas no arquivo XML
    Private Sub GravarItensVenda(listItensVenda As List(Of ItensVendaXML))
        ' Each ItensVendaXML becomes one sale item row, keyed by CodPerson, Empresa, NumVend, Obra
        ' and Produto.
        Dim daoItensVenda As New Talledex.UAU.Repositorio.ItensVenda()
        Dim dadosItensVenda As New ItensVendaInfo

        Try

            For Each itens As ItensVendaXML In listItensVenda

                dadosItensVenda = New ItensVendaInfo

                dadosItensVenda.Empresa_itv = itens.Empresa
                dadosItensVenda.NumVend_Itv = itens.NumeroVenda
                dadosItensVenda.Obra_Itv = itens.Obra
                dadosItensVenda.Produto_Itv = itens.Produto
                dadosItensVenda.CodPerson_Itv = itens.CodigoPersonalizacao
                dadosItensVenda.PrecoProc_Itv = itens.PrecoProc
                dadosItensVenda.Qtde_Itv = itens.Quantidade
                dadosItensVenda.Contrato_Itv = itens.Contrato
                dadosItensVenda.Item_Itv = itens.Item
                dadosItensVenda.ValComissaoDir_Itv = itens.ValorComissaoDireta
                dadosItensVenda.PorcentComissao_itv = itens.PorcentComissao
                dadosItensVenda.PorcentItem_itv = itens.PorcentItem

                ' Item_Itv and Contrato_Itv are not in the key. Two entries of one sale with the
                ' same product and personalisation code therefore replace each other, and the
                ' later one is kept.
                daoItensVenda.Delete(dadosItensVenda.CodPerson_Itv, dadosItensVenda.Empresa_itv, dadosItensVenda.NumVend_Itv, dadosItensVenda.Obra_Itv, dadosItensVenda.Produto_Itv)
                daoItensVenda.Insert(dadosItensVenda)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#End Region

End Class
