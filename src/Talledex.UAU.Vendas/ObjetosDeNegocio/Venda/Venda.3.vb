' Builds the text of one SQL INSERT into the Vendas table from the sale's current property values,
' and returns it unexecuted in a StringBuilder. Values are written inline as literals, not as
' parameters: text is wrapped in single quotes with embedded quotes doubled, decimals have their
' comma swapped for a dot, and dates are written as MM/dd/yyyy. Many optional values become NULL
' when they are missing, empty or zero. The statement is built in one pass, and other members of
' the class (ClientePrincipal, PossuiPlanoIndexador, PreparaStatus..., Validador) are called while
' the values are appended. The value for each column must therefore be appended at the same
' position the column holds in the column list.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Atributos.CondicaoDePagamento
Imports Talledex.UAU.Vendas.Utilitarios

Namespace ObjetosDeNegocio.Venda

    Partial Public Class Venda
        Implements IDisposable


#Region " Métodos Privados "

#Region " Query's SQL "
        ''' <summary>
        ''' Only assembles text; nothing here opens a connection or runs the statement. Every
        ''' property it reads must already hold its final value, because each value is copied into
        ''' the SQL as a literal at the moment this runs.
        ''' </summary>
        Private Function RetornaInsertAReceber() As StringBuilder

            ' Accumulates the whole statement. AppendFormat adds no line break while AppendLine
            ' does, so values can run together on one line. Every fragment starts with a space or
            ' comma, so the SQL still parses.
            Dim strSQL As New StringBuilder

            ' The Catch only rethrows. Any exception from a property read, such as .Value on an
            ' empty date, reaches the caller with its original stack.
            Try

                ' The 91 columns listed here fix the order of the VALUES part. Each branch below
                ' appends exactly one value, so adding, removing or reordering a column means
                ' making the same change to the values in the same place.
                strSQL.AppendLine(" INSERT INTO Vendas ")
                strSQL.AppendLine(" ( ")
                strSQL.AppendLine("   Empresa_ven ")
                strSQL.AppendLine(" , Obra_Ven ")
                strSQL.AppendLine(" , Num_Ven ")
                strSQL.AppendLine(" , Contrato_Ven ")
                strSQL.AppendLine(" , Vendedor_Ven ")
                strSQL.AppendLine(" , Cliente_Ven ")
                strSQL.AppendLine(" , ValorTot_Ven ")
                strSQL.AppendLine(" , Juros_Ven ")
                strSQL.AppendLine(" , Multa_Ven ")
                strSQL.AppendLine(" , Desconto_Ven ")
                strSQL.AppendLine(" , User_Ven ")
                strSQL.AppendLine(" , IntExt_Ven ")
                strSQL.AppendLine(" , Data_Ven ")
                strSQL.AppendLine(" , Status_Ven ")
                strSQL.AppendLine(" , UserStatus_Ven ")
                strSQL.AppendLine(" , Acrescimo_Ven ")
                strSQL.AppendLine(" , PlanoIndexador_Ven ")
                strSQL.AppendLine(" , JurContrato_ven ")
                strSQL.AppendLine(" , StatusEscritura_Ven ")
                strSQL.AppendLine(" , StatusCobranca_Ven ")
                strSQL.AppendLine(" , VlrCorretagem_Ven ")
                strSQL.AppendLine(" , VlrLiberarCorretor_Ven ")
                strSQL.AppendLine(" , ReajusteAnual_Ven ")
                strSQL.AppendLine(" , GerarResiduo_Ven ")
                strSQL.AppendLine(" , CarenciaAtraso_Ven ")
                strSQL.AppendLine(" , RetroagirIdx_Ven ")
                strSQL.AppendLine(" , DataBaseResiduo_Ven ")
                strSQL.AppendLine(" , CorrecaoAtr_Ven ")
                strSQL.AppendLine(" , CorrecaoProRata_Ven ")
                strSQL.AppendLine(" , DataCessao_Ven ")
                strSQL.AppendLine(" , DataCancel_Ven ")
                strSQL.AppendLine(" , CodDvg_Ven ")
                strSQL.AppendLine(" , NumFin_Ven ")
                strSQL.AppendLine(" , AniversarioContr_Ven ")
                strSQL.AppendLine(" , CobrarTaxaBol_Ven ")
                strSQL.AppendLine(" , DataCad_Ven ")
                strSQL.AppendLine(" , ObraFiscal_Ven ")
                strSQL.AppendLine(" , TipoVenda_Ven ")
                strSQL.AppendLine(" , DiaRepasse_Ven ")
                strSQL.AppendLine(" , ValProvisaoCurto_Ven ")
                strSQL.AppendLine(" , ValProvisaoLongo_Ven ")
                strSQL.AppendLine(" , CapProvisaoCurto_Ven ")
                strSQL.AppendLine(" , CapProvisaoLongo_Ven ")
                strSQL.AppendLine(" , CarenciaAtrasoCorrecao_ven ")
                strSQL.AppendLine(" , AntecipaCorrecao_ven ")
                strSQL.AppendLine(" , CobrarJurosRecPosChave_ven ")
                strSQL.AppendLine(" , DataIniContrato_Ven ")
                strSQL.AppendLine(" , DataFimContrato_Ven ")
                strSQL.AppendLine(" , TipoFianca_ven ")
                strSQL.AppendLine(" , Txt1Fianca_ven ")
                strSQL.AppendLine(" , Txt2Fianca_ven ")
                strSQL.AppendLine(" , Txt3Fianca_ven ")
                strSQL.AppendLine(" , DataFianca_ven ")
                strSQL.AppendLine(" , ValFianca_ven ")
                strSQL.AppendLine(" , NomeSegIncendio_ven ")
                strSQL.AppendLine(" , ApoliceSegIncendio_ven ")
                strSQL.AppendLine(" , ValSegIncendio_ven ")
                strSQL.AppendLine(" , DataVencSegIncendio_ven ")
                strSQL.AppendLine(" , MultaFracionada_ven ")
                strSQL.AppendLine(" , AntecipaJurosLinear_ven ")
                strSQL.AppendLine(" , ValDescontoImposto_ven ")
                strSQL.AppendLine(" , PeriodoMesReajuste_ven ")
                strSQL.AppendLine(" , HistLanc_ven ")
                strSQL.AppendLine(" , HistLancRec_ven ")
                strSQL.AppendLine(" , HistLancJurosCorrecao_ven ")
                strSQL.AppendLine(" , ZerarCorrecaoNegativa_ven ")
                strSQL.AppendLine(" , JuroAtrasoMensal_ven ")
                strSQL.AppendLine(" , CorrecaoCrescente_ven ")
                strSQL.AppendLine(" , SPEDPisCofins_ven ")
                strSQL.AppendLine(" , RET_ven ")
                strSQL.AppendLine(" , NumRet_ven ")
                strSQL.AppendLine(" , ContratoCEF_ven ")
                strSQL.AppendLine(" , Atividade_ven ")
                strSQL.AppendLine(" , ValProvisaoCurtoBaixa_ven ")
                strSQL.AppendLine(" , ValProvisaoLongoBaixa_ven ")
                strSQL.AppendLine(" , ValProvisaoCurtoCessao_ven ")
                strSQL.AppendLine(" , ValProvisaoLongoCessao_ven ")
                strSQL.AppendLine(" , CapProvisaoCurtoBaixa_ven ")
                strSQL.AppendLine(" , CapProvisaoLongoBaixa_ven ")
                strSQL.AppendLine(" , HistLancBaixaProvisao_ven ")
                strSQL.AppendLine(" , CorrecaoAtrasoPerson_ven ")
                strSQL.AppendLine(" , Validador_ven ")
                strSQL.AppendLine(" , JurosAnual_ven ")
                strSQL.AppendLine(" , PeriodoMesJuros_ven ")
                strSQL.AppendLine(" , ValPrestServico_ven ")
                strSQL.AppendLine(" , AnteciparCorrecaoProxPer_ven ")
                strSQL.AppendLine(" , Adiantamento_ven ")
                strSQL.AppendLine(" , AlmoxCentral_Ven ")
                strSQL.AppendLine(" , NumCsf_ven ")
                strSQL.AppendLine(" , UtilizarDescUltimaParc_ven")
                strSQL.AppendLine(" , Anexos_ven")
                strSQL.AppendLine(" ) ")
                strSQL.AppendLine(" VALUES ")
                strSQL.AppendLine(" ( ")
                strSQL.AppendFormat("    {0} ", Empresa)
                ' Quotes inside the text are doubled before quoting, so a work code containing O'B
                ' is written as 'O''B'.
                strSQL.AppendFormat(" , '{0}'", Replace(Obra, "'", "''"))
                strSQL.AppendFormat(" ,  {0} ", Numero)
                strSQL.AppendFormat(" ,  {0} ", ContratoDeMedicao)

                ' A seller code that is Nothing or 0 is stored as NULL rather than as the number
                ' 0.
                If CodigoVendedor IsNot Nothing AndAlso CodigoVendedor <> 0 Then
                    strSQL.AppendFormat(" ,  {0} ", CodigoVendedor)
                Else
                    strSQL.AppendLine("   , NULL ")
                End If

                ' ClientePrincipal is called once and its result kept; a result of 0 means no
                ' principal client and is written as NULL.
                Dim intClientePrincipal As Integer = ClientePrincipal()
                If intClientePrincipal <> 0 Then
                    strSQL.AppendFormat(" ,  {0} ", intClientePrincipal)
                Else
                    strSQL.AppendLine("   , NULL ")
                End If

                ' ToString follows the current culture, so in a comma-decimal culture 1234,56
                ' would break the SQL. Replacing the comma gives 1234.56.
                strSQL.AppendFormat(" ,  {0} ", ValorTotal.ToString.Replace(",", "."))
                ' Interest and fine pass through Funcoes.Converter100PercentualPara1 before the
                ' comma is swapped. Discount and total are written as they stand.
                strSQL.AppendFormat(" ,  {0} ", Funcoes.Converter100PercentualPara1(PercentualJurosAtraso).ToString.Replace(",", "."))
                strSQL.AppendFormat(" ,  {0} ", Funcoes.Converter100PercentualPara1(Multa).ToString.Replace(",", "."))
                strSQL.AppendFormat(" ,  {0} ", Desconto.ToString.Replace(",", "."))

                If Not String.IsNullOrEmpty(Usuario) Then
                    strSQL.AppendFormat(" , '{0}'", Replace(Usuario, "'", "''"))
                Else
                    strSQL.AppendLine("   , NULL ")
                End If

                ' IntExt_Ven is always 'E' on insert, whatever the sale's data.
                strSQL.AppendLine("   ,   'E'")
                ' DataDaVenda must have a value, because .Value on an empty Nullable throws. The
                ' month comes first, so the 5th of the 3rd month is written 03/05.
                strSQL.AppendFormat(" , '{0}'", DataDaVenda.Value.ToString("MM/dd/yyyy"))
                strSQL.AppendFormat(" ,  {0} ", StatusVenda & "")

                ' UserStatus_Ven is always NULL on insert.
                strSQL.AppendLine("   , NULL ")
                strSQL.AppendFormat(" ,  {0} ", Acrescimo.ToString.Replace(",", "."))
                ' PlanoIndexador_Ven receives only a 1/0 flag taken from PossuiPlanoIndexador, not
                ' any plan identifier.
                If PossuiPlanoIndexador() Then
                    strSQL.AppendLine("   ,   1  ")
                Else
                    strSQL.AppendLine("   ,   0  ")
                End If

                strSQL.AppendFormat(" ,  {0} ", ContinuarCobrandoJurosContratualAoAtrasarParcela & "")
                ' An escritura status collection that is Nothing or empty gives NULL. Otherwise
                ' the text returned by PreparaStatusDaEscrituraParaGravacao is wrapped in quotes
                ' as returned.
                If StatusEscritura IsNot Nothing AndAlso Not StatusEscritura.Count.Equals(0) Then
                    strSQL.AppendFormat(" , '{0}'", PreparaStatusDaEscrituraParaGravacao())
                Else
                    strSQL.AppendLine("   , NULL ")
                End If

                If StatusCobranca IsNot Nothing AndAlso Not StatusCobranca.Count.Equals(0) Then
                    strSQL.AppendFormat(" , '{0}'", PreparaStatusDeCobrancaParaGravacao())
                Else
                    strSQL.AppendLine("   , NULL ")
                End If

                ' VlrCorretagem_Ven and VlrLiberarCorretor_Ven both start at 0 on insert.
                strSQL.AppendLine("   ,   0  ")
                strSQL.AppendLine("   ,   0  ")
                strSQL.AppendFormat(" ,  {0} ", PossuiReajusteAnual)
                strSQL.AppendFormat(" ,  {0} ", GerarResiduo)
                strSQL.AppendFormat(" ,  {0} ", CarenciaAtraso)
                strSQL.AppendFormat(" ,  {0} ", QuantidadeMesesRetroagirCorrecao)
                ' DataBaseResiduo must have a value, because .Value is read without a HasValue
                ' check.
                strSQL.AppendFormat(" , '{0}'", DataBaseResiduo.Value.ToString("MM/dd/yyyy"))
                strSQL.AppendFormat(" ,  {0} ", PossuiCorrecaoPorAtraso)
                strSQL.AppendFormat(" ,  {0} ", PossuiCorrecaoProRata)

                ' #12:00:00 AM# is the VB literal for DateTime's default value, midnight of year
                ' 1. A date equal to it, or one with no value, is written as NULL. Comparing an
                ' empty Nullable gives Nothing, and OrElse then falls to the HasValue test. The
                ' same pattern is used for the cancellation, contract, fiança and fire-insurance
                ' dates.
                If DataCessaoDeDireito = #12:00:00 AM# OrElse Not DataCessaoDeDireito.HasValue Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", DataCessaoDeDireito.Value.ToString("MM/dd/yyyy"))
                End If

                If DataCancelamento = #12:00:00 AM# OrElse Not DataCancelamento.HasValue Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", DataCancelamento.Value.ToString("MM/dd/yyyy"))
                End If

                ' The divulgação code becomes NULL when it is Nothing or 0.
                If CodigoDeDivulgacao IsNot Nothing AndAlso CodigoDeDivulgacao <> 0 AndAlso CodigoDeDivulgacao.HasValue Then
                    strSQL.AppendFormat(" ,  {0} ", CodigoDeDivulgacao)
                Else
                    strSQL.AppendLine("   , NULL ")
                End If

                ' Uses > 0, so a negative finality code also becomes NULL.
                If CodigoFinalidade IsNot Nothing AndAlso CodigoFinalidade > 0 Then
                    strSQL.AppendFormat(" ,  {0} ", CodigoFinalidade)
                Else
                    strSQL.AppendLine("   , NULL ")
                End If

                ' AniversarioContr_Ven is always 0 on insert.
                strSQL.AppendLine("   ,   0  ")
                strSQL.AppendFormat(" ,  {0} ", CobrarTaxaDeBoleto & "")
                ' DataDeCadastro must have a value. ObraFiscal on the next line has no NULL branch
                ' and is always written as quoted text.
                strSQL.AppendFormat(" , '{0}'", DataDeCadastro.Value.ToString("MM/dd/yyyy"))
                strSQL.AppendFormat(" , '{0}'", Replace(ObraFiscal, "'", "''"))
                strSQL.AppendFormat(" ,  {0} ", TipoDeVenda & "")
                strSQL.AppendFormat(" ,  {0} ", DiaDoRepasse)
                strSQL.AppendFormat(" ,  {0} ", ValorProvisaoCurto.ToString.Replace(",", "."))
                strSQL.AppendFormat(" ,  {0} ", ValorProvisaoLongo.ToString.Replace(",", "."))

                ' Empty provision account texts become NULL instead of an empty quoted string.
                If String.IsNullOrEmpty(CapProvisaoCurto) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(CapProvisaoCurto, "'", "''"))
                End If

                If String.IsNullOrEmpty(CapProvisaoLongo) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(CapProvisaoLongo, "'", "''"))
                End If
                strSQL.AppendFormat(" ,  {0} ", DiasCarenciaCorrecaoPorAtraso)
                strSQL.AppendFormat(" ,  {0} ", AnteciparCorrecao)
                strSQL.AppendFormat(" ,  {0} ", CobrarJurosPosChave & "")

                If DataInicioContrato = #12:00:00 AM# OrElse Not DataInicioContrato.HasValue Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", DataInicioContrato.Value.ToString("MM/dd/yyyy"))
                End If

                If DataFimContrato = #12:00:00 AM# OrElse Not DataFimContrato.HasValue Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", DataFimContrato.Value.ToString("MM/dd/yyyy"))
                End If

                ' For the Venda and Revenda sale types, TipoFianca_ven is forced to 1 and
                ' TipoDeFianca is ignored. Any other sale type stores TipoDeFianca.
                If TipoDeVenda.Equals(TipoDeVenda.Venda) OrElse TipoDeVenda.Equals(TipoDeVenda.Revenda) Then
                    strSQL.AppendLine("   , 1 ")
                Else
                    strSQL.AppendFormat(" ,  {0} ", TipoDeFianca & "")
                End If

                ' The three fiança text fields are each handled on their own. An empty one becomes
                ' NULL, so any mix of filled and empty fields is stored as it stands.
                If String.IsNullOrEmpty(DadosDaFianca1) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(DadosDaFianca1, "'", "''"))
                End If

                If String.IsNullOrEmpty(DadosDaFianca2) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(DadosDaFianca2, "'", "''"))
                End If

                If String.IsNullOrEmpty(DadosDaFianca3) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(DadosDaFianca3, "'", "''"))
                End If

                If DataDaFianca = #12:00:00 AM# OrElse Not DataDaFianca.HasValue Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", DataDaFianca.Value.ToString("MM/dd/yyyy"))
                End If

                ' ValorDaFianca is written even for sale types whose fiança type was forced to 1.
                strSQL.AppendFormat(" ,  {0} ", ValorDaFianca.ToString.Replace(",", "."))

                If String.IsNullOrEmpty(NomeSeguroIncendio) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(NomeSeguroIncendio, "'", "''"))
                End If

                If String.IsNullOrEmpty(ApoliceSeguroIncendio) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(ApoliceSeguroIncendio, "'", "''"))
                End If

                strSQL.AppendFormat(" ,  {0} ", ValorSeguroIncendio.ToString.Replace(",", "."))

                ' Same default-date test as the other dates: a missing or default expiry date of
                ' the fire insurance becomes NULL.
                If DataVencimentoSeguroIncendio = #12:00:00 AM# OrElse Not DataVencimentoSeguroIncendio.HasValue Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", DataVencimentoSeguroIncendio.Value.ToString("MM/dd/yyyy"))
                End If

                strSQL.AppendFormat(" ,  {0} ", CobrarMultaFracionada & "")
                strSQL.AppendFormat(" ,  {0} ", AnteciparJurosLinear)
                strSQL.AppendFormat(" ,  {0} ", ValorDescontoImposto.ToString.Replace(",", "."))
                strSQL.AppendFormat(" ,  {0} ", PeriodoDeReajuste)

                ' The three accounting history texts each become NULL when empty, so an unset
                ' history is stored as NULL, not ''.
                If String.IsNullOrEmpty(HistoricoLancamentoContabilVenda) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(HistoricoLancamentoContabilVenda, "'", "''"))
                End If

                If String.IsNullOrEmpty(HistoricoLancamentoContabilParcela) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(HistoricoLancamentoContabilParcela, "'", "''"))
                End If

                If String.IsNullOrEmpty(HistoricoLancamentoContabilJurosCorrecao) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(HistoricoLancamentoContabilJurosCorrecao, "'", "''"))
                End If

                strSQL.AppendFormat(" ,  {0} ", ZerarCorrecaoNegativa)
                strSQL.AppendFormat(" ,  {0} ", CobrarJurosPorAtrasoMensal & "")
                strSQL.AppendFormat(" ,  {0} ", CorrecaoCrescente)
                strSQL.AppendFormat(" ,  {0} ", EnviarSpedPisCofins & "")

                ' RET_ven is 1 whenever TributacaoRET holds text. Otherwise it is 1 only when
                ' TributadoPeloRet is filled and not SimNao.Nao. For example, an empty
                ' TributacaoRET with TributadoPeloRet set to Nao gives 0 here and NULL in
                ' NumRet_ven.
                If Not String.IsNullOrEmpty(TributacaoRET) Then
                    strSQL.AppendLine("   , 1 ")
                Else
                    If String.IsNullOrEmpty(TributadoPeloRet) OrElse TributadoPeloRet.Equals(SimNao.Nao) Then strSQL.AppendLine("   , 0 ") Else strSQL.AppendLine("   , 1 ")
                End If
                ' NumRet_ven stores the TributacaoRET text itself, or NULL when it is empty.
                If String.IsNullOrEmpty(TributacaoRET) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(TributacaoRET, "'", "''"))
                End If

                If String.IsNullOrEmpty(ContratoCaixaEconomicaFederal) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    ' The CEF contract text first goes through TrocarCaracteresEspeciaisDoTexto
                    ' with argument 4. Quotes are doubled after that, so any quote left by the
                    ' replacement is still escaped.
                    strSQL.AppendFormat(" , '{0}'", Replace(TrocarCaracteresEspeciaisDoTexto(ContratoCaixaEconomicaFederal, 4), "'", "''"))
                End If

                strSQL.AppendFormat(" ,  {0} ", Atividade & "")

                ' The four write-off and cessão provision values always go in as numbers, with the
                ' same comma-to-dot swap as the other decimals.
                strSQL.AppendFormat(" ,  {0} ", ValorProvisaoCurtoBaixa.ToString.Replace(",", "."))
                strSQL.AppendFormat(" ,  {0} ", ValorProvisaoLongoBaixa.ToString.Replace(",", "."))
                strSQL.AppendFormat(" ,  {0} ", ValorProvisaoCurtoCessao.ToString.Replace(",", "."))
                strSQL.AppendFormat(" ,  {0} ", ValorProvisaoLongoCessao.ToString.Replace(",", "."))


                ' The write-off provision account texts and their history text become NULL when
                ' empty.
                If String.IsNullOrEmpty(CapProvisaoCurtoBaixa) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(CapProvisaoCurtoBaixa, "'", "''"))
                End If

                If String.IsNullOrEmpty(CapProvisaoLongoBaixa) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(CapProvisaoLongoBaixa, "'", "''"))
                End If

                If String.IsNullOrEmpty(HistoricoLancamentoBaixaProvisao) Then
                    strSQL.AppendLine("   , NULL ")
                Else
                    strSQL.AppendFormat(" , '{0}'", Replace(HistoricoLancamentoBaixaProvisao, "'", "''"))
                End If

                strSQL.AppendFormat(" ,  {0} ", CobrarCorrecaoMaisProrataMesRecebimento & "")
                ' Validador returns text, so only the comma swap is applied. The result is written
                ' unquoted as a number.
                strSQL.AppendFormat(" ,  {0} ", Validador().Replace(",", "."))
                strSQL.AppendFormat(" ,  {0} ", CobrarJurosAnual & "")
                strSQL.AppendFormat(" ,  {0} ", PeriodoCobrancaDeJuros)
                strSQL.AppendFormat(" ,  {0} ", ValorPrestacaoDeServicos.ToString.Replace(",", "."))
                strSQL.AppendFormat(" ,  {0} ", AnteciparCorrecaoProximoPeriodo)
                'Adiantamento
                strSQL.AppendLine("   ,   0  ")
                ' This second fixed 0 fills AlmoxCentral_Ven. The line above fills
                ' Adiantamento_ven.
                strSQL.AppendLine("   ,   0  ")

                ' CodigoServico goes into NumCsf_ven. Nothing, zero or a negative code gives NULL.
                If CodigoServico IsNot Nothing AndAlso CodigoServico > 0 Then
                    strSQL.AppendFormat(" ,  {0} ", CodigoServico)
                Else
                    strSQL.AppendLine("   , NULL ")
                End If

                ' Defaults to 1: an empty value or SimNao.Sim both store 1, and only some other
                ' filled value stores 0.
                If String.IsNullOrEmpty(UtilizarDescontoUltimaParcela) OrElse UtilizarDescontoUltimaParcela.Equals(SimNao.Sim) Then
                    strSQL.AppendLine(", 1 ")
                Else
                    strSQL.AppendLine(", 0 ")
                End If


                ' Anexos_ven is always 1 on insert.
                strSQL.AppendLine("   ,   1  ")
                strSQL.AppendLine(" ); ")

                ' Returns the builder itself, so the caller can append more or call ToString.
                Return strSQL

            Catch ex As Exception

                ' A bare Throw keeps the original exception and stack trace.
                Throw

            End Try

        End Function

#End Region

#End Region

    End Class

End Namespace
