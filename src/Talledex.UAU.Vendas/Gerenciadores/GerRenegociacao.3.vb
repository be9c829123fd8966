' Builds the plain-text history note recorded when a sale contract is renegotiated.
' MontarComentarioDaVenda starts with a sentence naming the project, its description, the sale
' number and the first client. It then prints 27 column groups twice: first the stored parameters,
' read row by row from the recordset that ConsultaVendasParaRenegociacao returns, then the new
' values taken from the renegotiation DTO. Each group prints a tab-separated heading row, a row of
' dashes of the same widths, and the values padded or cut to each heading's length. The heading
' arrays and the Choose lists in both halves must therefore stay in the same order and count.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.ObjetosDeNegocio


Namespace Gerenciadores
Partial Public Class GerRenegociacao

#Region " Métodos de auxílio a interface "


#End Region

#Region " Métodos Privados "

    ''' <summary>
    ''' Returns the whole note as one string. The DTO must carry Obra, Empresa, NumeroVenda and
    ''' StatusVenda, and at least one entry in Clientes, since element 0 is read without a check.
    ''' The work runs in a fixed order: the project query, the client query and the sale recordset
    ''' come first, and then the opening sentence, the original section and the new section are
    ''' appended in that order.
    ''' </summary>
    Private Function MontarComentarioDaVenda(dto As DTOAssistenteRenegociacao) As String
        Try
            ' Comentario gathers the whole note. Cabecalho is reused in two ways: first for the
            ' dash underline of a group, then, for each value, only to hold a run of spaces whose
            ' length is the column width passed to LSet.
            Dim Comentario As New Text.StringBuilder
            Dim Cabecalho As New Text.StringBuilder
            Dim Linha As String

            Dim objetoVendas As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda
            Dim objCompVenda As New Talledex.UAU.Comp.GerVenda

            ' Quebra holds the headings of the group being printed. Its length decides how many
            ' values J takes from the matching inner Choose, so entries in a Choose list beyond
            ' the heading count are never printed.
            Dim Quebra() As String
            Dim QtdeQuebras As Integer

            Dim I As Integer
            Dim J As Integer

            Dim Rst As New UAUADODB.Recordset
            Dim oObra As New Talledex.UAU.Repositorio.Obras
            Dim oPessoasFin As New Talledex.UAU.Repositorio.Pessoas
            Dim oVendasSeg As New VendasSeguro

            ' Obtem dados da obra
            CType(oObra, Talledex.UAU.DAL.BusinessEntity).Query.AddResultColumn("Descr_obr")
            ' Filters on both the project code and the company. Only Descr_obr was requested
            ' above, and it is the only project column the note reads.
            oObra.Where.Cod_obr.Value = dto.Obra
            oObra.Where.Empresa_obr.Value = dto.Empresa
            ' Load runs the query. Descr_obr is read back from the entity in the opening sentence
            ' below.
            CType(oObra, Talledex.UAU.DAL.BusinessEntity).Query.Load()

            ' Obtem dados da pessoa
            CType(oPessoasFin, Talledex.UAU.DAL.BusinessEntity).Query.AddResultColumn("Nome_pes")
            ' Only the first client in the list is named as the holder. An empty Clientes
            ' collection makes this index throw before any text is built.
            oPessoasFin.Where.Cod_pes.Value = dto.Clientes(0).CodigoCliente
            CType(oPessoasFin, Talledex.UAU.DAL.BusinessEntity).Query.Load()

            ' With Obra "OB01", a description "Residencial" and sale 12, this gives
            ' "...empreendimento OB01-Residencial, de nº 12, " followed by a line break.
            Comentario.Append("[Manutenção de vendas]-Foi realizada a renegociação de contrato referente a venda do empreendimento " & dto.Obra & "-" & oObra.Descr_obr & _
                             ", de nº " & dto.NumeroVenda & ", " & vbCrLf)
            ' Two line breaks close the opening paragraph before the first table.
            Comentario.Append("tendo como seu titular " & oPessoasFin.Nome_pes & "." & vbCrLf & vbCrLf)

            ' Obtem dados originais
            Rst = Me.ConsultaVendasParaRenegociacao(dto.Empresa, dto.Obra, dto.StatusVenda, String.Empty, 0, 5, dto.NumeroVenda)

            ' Atualiza o histórico original
            Comentario.Append("*** Parâmetros Originais da Venda ***" & vbCrLf)

            For I = 1 To 27
                Select Case I
                    Case 1
                        ' Trailing spaces inside a heading widen its column, because values are
                        ' later cut or padded to the heading length. "JUROS     " therefore gives
                        ' the juros column 10 characters and "MULTA " gives 6.
                        Quebra = {"JUROS     ", "MULTA ", "DESCONTO  ", "CORREÇÃO ATR."}
                    Case 2
                        Quebra = {"MULTA FRACIONADA"}
                    Case 3
                        Quebra = {"ACRÉSCIMO", "PLANO IDX", "JUR. CONTR.", "ADIANTAMENTO"}
                    Case 4
                        ' For FREQUÊNCIA REAJUSTE, and FREQUÊNCIA DE JUROS in the next group, an
                        ' empty period value prints "-" instead of a blank.
                        Quebra = {"REAJ. NÃO MENSAL", "GERAR RESÍD", "FREQUÊNCIA REAJUSTE"}
                    Case 5
                        Quebra = {"JUROS NÃO MENSAIS", "FREQUÊNCIA DE JUROS"}
                    Case 6
                        Quebra = {"CARÊNCIA ATRASO", "RETROAGIR IDX", "DT BASE RESÍDUO"}
                    Case 7
                        Quebra = {"CORREÇÃO PRO-RATA", "DIVULGAÇÃO", "FINALIDADE", "ANIVERSÁRIO CONTRATO"}
                    Case 8
                        Quebra = {"ANTECIPA JUROS LINEAR", "TAXA BOLETO", "COBRAR JUROS PELA DATA DE RECEBIMENTO"}
                    Case 9
                        Quebra = {"DIAS DE CARÊNCIA PARA COBRAR CORR. ATRASO", "COBRAR CORREÇÃO AO ANTECIPAR PARCELAS"}
                    Case 10
                        Quebra = {"DATA INICIO CONTRATO", "DATA FINAL CONTRATO"}
                    Case 11
                        ' Space(131) makes this column 150 characters wide (19 + 131), so a long
                        ' insurer name is kept rather than cut by LSet.
                        Quebra = {"SEGURADORA INCÊNDIO" & Space(131)}
                    Case 12
                        ' The policy column is 50 characters wide (10 + 40). The padded "VALOR
                        ' SEGURO     " gives the insurance value 17 characters.
                        Quebra = {"Nº APÓLICE" & Space(40), "VALOR SEGURO     ", "DATA VENCIMENTO"}
                    Case 13
                        ' All three accounting-history headings come out 89 characters wide (45 +
                        ' 44, 59 + 30, 75 + 14), so the three history texts share one column width
                        ' and longer texts are cut at 89.
                        Quebra = {"HISTÓRICO DO LANÇAMENTO CONTÁBIL PARA A VENDA" & Space(44)}
                    Case 14
                        Quebra = {"HISTÓRICO DO LANÇAMENTO CONTÁBIL PARA AS PARCELAS RECEBIDAS" & Space(30)}
                    Case 15
                        Quebra = {"HISTÓRICO DO LANÇAMENTO CONTÁBIL PARA A PROVISÃO DE JUROS/CORREÇÃO DA VENDA" & Space(14)}
                    Case 16
                        Quebra = {"ZERAR CORREÇÃO NEGATIVA"}
                    Case 17
                        Quebra = {"JUROS POR ATRASO MENSAL"}
                    Case 18
                        Quebra = {"NÃO TER VLR CORR. MENOR QUE O ÚLTIMO LANC."}
                    Case 19
                        Quebra = {"COBRAR CORR. MAIS PRO-RATA NO MÊS DE RECEB."}
                    Case 20
                        Quebra = {"ENVIAR SPED PIS/COFINS"}
                    Case 21
                        ' The trailing spaces keep the longer label "1 - Prestação de serviço" (24
                        ' characters) from being cut by LSet.
                        Quebra = {"ATIVIDADE                         "}
                    Case 22
                        Quebra = {"VLR CESSÃO CURTO PRAZO", "VLR CESSÃO LONGO PRAZO"}
                    Case 23
                        Quebra = {"CONTRATO FINANCIAMENTO"}
                    Case 24
                        Quebra = {"PRESTAÇÃO DE SERVIÇO"}
                    Case 25
                        Quebra = {"COBRAR CORREÇÃO AO ANTECIPAR PARCELAS APENAS NO PRÓXIMO PERÍODO"}
                    Case 26
                        Quebra = {"TRIBUTADO PELO RET"}
                    Case 27
                        ' This is the last group. The loop bound of 27 and the 27 branches of the
                        ' outer Choose both depend on the list ending here.
                        Quebra = {"TRIBUTAÇÃO RET"}
                End Select

                ' The dash row repeats each heading's length: "MULTA " becomes six dashes followed
                ' by a tab, matching the width the values are later padded to.
                Cabecalho.Clear()
                ' UBound gives the last index, so a four-heading group yields 3 and the loop runs
                ' from 0 to 3.
                QtdeQuebras = UBound(Quebra)
                For J = 0 To QtdeQuebras
                    Cabecalho.Append(StrDup(Len(Quebra(J)), "-") & vbTab)
                    Comentario.Append(Quebra(J) & vbTab)
                Next
                ' Ends the heading row, then appends the dash row and another break, so the values
                ' start on the third line of each group.
                Comentario.Append(vbCrLf & Cabecalho.ToString & vbCrLf)

                ' Cleared so the builder can now serve only as the width holder for each value.
                Cabecalho.Clear()

                With Rst
                    ' Writes one output line per recordset row. With no rows, only the heading and
                    ' dash lines are written for the group.
                    Do Until .EOF
                        ' J is 1-based because Choose counts from 1, while Quebra is 0-based;
                        ' hence Quebra(J - 1).
                        For J = 1 To (UBound(Quebra) + 1)
                            Cabecalho.Clear()
                            Cabecalho.Append(Space(Len(Quebra(J - 1))))
                            ' Choose(I, ...) selects the group and Choose(J, ...) the column
                            ' inside it. Choose is an ordinary function that receives its choices
                            ' as an argument array, so every field expression of every group is
                            ' evaluated on each call. All the listed fields must exist and convert
                            ' without error even while another group is printing. Juros is rounded
                            ' to 2 places and Multa to 4. Flags compare with 1 or True to print
                            ' SIM or NÃO. Null dates print blank, otherwise dd/MM/yyyy. "standard"
                            ' prints two decimals with thousands separators.
                            Linha = Choose(I, _
                                            Choose(J, _
                                                            Math.Round(.Fields("Juros_Ven").Value, 2), _
                                                            Math.Round(.Fields("Multa_Ven").Value, 4), _
                                                             .Fields("Desconto_Ven").Value, _
                                                            IIf(.Fields("CorrecaoAtr_Ven").Value = 1, "SIM", "NÃO")) & "", _
                                            Choose(J, _
                                                                IIf(.Fields("MultaFracionada_ven").Value = True, "SIM", "NÃO")), _
                                            Choose(J, _
                                                                .Fields("Acrescimo_Ven").Value, _
                                                                   IIf(.Fields("PlanoIndexador_Ven").Value = 1, "SIM", "NÃO"), _
                                                                   IIf(.Fields("JurContrato_ven").Value = 1, "SIM", "NÃO"), _
                                                                   IIf(.Fields("Adiantamento_ven").Value = 0, 0, 1)) & "", _
                                            Choose(J, _
                                                                IIf(.Fields("ReajusteAnual_Ven").Value = 1, "SIM", "NÃO"), _
                                                                IIf(.Fields("GerarResiduo_Ven").Value = 1, "SIM", "NÃO"), _
                                                                IIf(.Fields("PeriodoMesReajuste_ven").Value & "" = "", _
                                                                "-", .Fields("PeriodoMesReajuste_ven").Value)) & "", _
                                           Choose(J, _
                                                                IIf(.Fields("JurosAnual_ven").Value = 1, "SIM", "NÃO"), _
                                                                IIf(.Fields("PeriodoMesJuros_ven").Value & "" = "", _
                                                                "-", .Fields("PeriodoMesJuros_ven").Value)), _
                                        Choose(J, _
                                                                .Fields("CarenciaAtraso_Ven").Value, _
                                                                .Fields("RetroagirIdx_Ven").Value, _
                                                                .Fields("DataBaseResiduo_Ven").Value) & "", _
                                        Choose(J, _
                                                                IIf(.Fields("CorrecaoProRata_Ven").Value = 1, "SIM", "NÃO"), _
                                                                .Fields("CodDvg_Ven").Value & "", _
                                                                .Fields("NumFin_Ven").Value & "", _
                                                                IIf(.Fields("AniversarioContr_Ven").Value = 1, "SIM", "NÃO")) & "", _
                                        Choose(J, _
                                                                IIf(.Fields("AntecipaJurosLinear_ven").Value = True, "SIM", "NÃO"), _
                                                                IIf(.Fields("CobrarTaxaBol_Ven").Value = 1, "SIM", "NÃO"), _
                                                                IIf(.Fields("CobrarJurosRecPosChave_ven").Value = 1, "SIM", "NÃO")) & "", _
                                        Choose(J, _
                                                                .Fields("CarenciaAtrasoCorrecao_ven").Value, _
                                                                IIf(.Fields("AntecipaCorrecao_ven").Value = 1, "SIM", "NÃO")) & "", _
                                        Choose(J, _
                                                                If(IsDBNull(.Fields("DataIniContrato_Ven").Value), _
                                                                        String.Empty, Format(.Fields("DataIniContrato_Ven").Value, "dd/MM/yyyy")) & "", _
                                                                If(IsDBNull(.Fields("DataFimContrato_Ven").Value), _
                                                                        String.Empty, Format(.Fields("DataFimContrato_Ven").Value, "dd/MM/yyyy")) & ""), _
                                        Choose(J, _
                                                                .Fields("NomeSegIncendio_ven").Value & ""), _
                                        Choose(J, _
                                                                .Fields("ApoliceSegIncendio_ven").Value & "", _
                                                                Format(.Fields("ValSegIncendio_ven").Value, "standard") & "", _
                                                                If(IsDBNull(.Fields("DataVencSegIncendio_ven").Value), _
                                                                        "", Format(.Fields("DataVencSegIncendio_ven").Value, "dd/MM/yyyy")) & ""), _
                                        Choose(J, _
                                                                .Fields("HistLanc_ven").Value & ""), _
                                        Choose(J, _
                                                                .Fields("HistLancRec_ven").Value & ""), _
                                        Choose(J, _
                                                                .Fields("HistLancJurosCorrecao_ven").Value & ""), _
                                        Choose(J, _
                                                                IIf(.Fields("ZerarCorrecaoNegativa_ven").Value = True, "SIM", "NÃO")), _
                                        Choose(J, _
                                                                IIf(.Fields("JuroAtrasoMensal_ven").Value = True, "SIM", "NÃO")), _
                                        Choose(J, _
                                                                IIf(.Fields("CorrecaoCrescente_ven").Value = True, "SIM", "NÃO")),
                                        Choose(J, _
                                                                IIf(.Fields("CorrecaoAtrasoPerson_ven").Value = True, "SIM", "NÃO")),
                                        Choose(J, _
                                                                IIf(.Fields("SPEDPisCofins_ven").Value = True, "SIM", "NÃO")),
                                        Choose(J, _
                                                                IIf(.Fields("Atividade_ven").Value = 0, "0 - Atividade imobiliária", "1 - Prestação de serviço")),
                                         Choose(J, _
                                                           Format(.Fields("ValProvisaoCurtoCessao_ven").Value, "standard"), _
                                                          Format(.Fields("ValProvisaoLongoCessao_ven").Value, "standard")),
                                        Choose(J, _
                                                                .Fields("ContratoCEF_Ven").Value & ""),
                                        Choose(J, _
                                                                Format(.Fields("ValPrestServico_ven").Value, "standard")),
                                         Choose(J, _
                                                                IIf(.Fields("AnteciparCorrecaoProxPer_ven").Value = 1, "SIM", "NÃO")),
                                         Choose(J, _
                                                                IIf(.Fields("RET_ven").Value = 1, "SIM", "NÃO")),
                                         Choose(J, _
                                                                .Fields("NumRet_ven").Value & ""))
                            ' LSet pads with spaces or truncates to the heading length. A
                            ' three-character juros value gets seven trailing spaces in the
                            ' 10-wide column, and a 120-character history text is cut to 89.
                            Linha = LSet(Linha, Cabecalho.Length)
                            Comentario.Append(Linha & vbTab)
                        Next
                        ' Ends the line for this row; the next row, if any, starts on its own
                        ' line.
                        Comentario.Append(vbCrLf)
                        .MoveNext()
                    Loop

                    ' Leaves a blank line between groups in the original section.
                    Comentario.Append(vbCrLf)
                    ' Rewinds the recordset, because the next group walks the same rows again from
                    ' the first one.
                    .MoveFirst()
                End With
            Next

            ' Atualiza o histórico dos novos parâmetros
            Comentario.Append("*** Novos Parâmetros da Venda ***" & vbCrLf)
            ' The second half prints the same 27 groups, with exactly one value line each, taken
            ' from the DTO instead of the recordset. The heading lists repeat those above, so a
            ' change to one half needs the same change in the other to keep old and new values
            ' side by side.
            For I = 1 To 27
                Select Case I
                    Case 1
                        Quebra = {"JUROS     ", "MULTA ", "DESCONTO  ", "CORREÇÃO ATR."}
                    Case 2
                        Quebra = {"MULTA FRACIONADA"}
                    Case 3
                        Quebra = {"ACRÉSCIMO", "PLANO IDX", "JUR. CONTR.", "ADIANTAMENTO"}
                    Case 4
                        Quebra = {"REAJ. NÃO MENSAL", "GERAR RESÍD", "FREQUÊNCIA REAJUSTE"}
                    Case 5
                        Quebra = {"JUROS NÃO MENSAIS", "FREQUÊNCIA DE JUROS"}
                    Case 6
                        Quebra = {"CARÊNCIA ATRASO", "RETROAGIR IDX", "DT BASE RESÍDUO"}
                    Case 7
                        Quebra = {"CORREÇÃO PRO-RATA", "DIVULGAÇÃO", "FINALIDADE", "ANIVERSÁRIO CONTRATO"}
                    Case 8
                        Quebra = {"ANTECIPA JUROS LINEAR", "TAXA BOLETO", "COBRAR JUROS PELA DATA DE RECEBIMENTO"}
                    Case 9
                        Quebra = {"DIAS DE CARÊNCIA PARA COBRAR CORR. ATRASO", "COBRAR CORREÇÃO AO ANTECIPAR PARCELAS"}
                    Case 10
                        Quebra = {"DATA INICIO CONTRATO", "DATA FINAL CONTRATO"}
                    Case 11
                        Quebra = {"SEGURADORA INCÊNDIO" & Space(131)}
                    Case 12
                        Quebra = {"Nº APÓLICE" & Space(40), "VALOR SEGURO     ", "DATA VENCIMENTO"}
                    Case 13
                        Quebra = {"HISTÓRICO DO LANÇAMENTO CONTÁBIL PARA A VENDA" & Space(44)}
                    Case 14
                        Quebra = {"HISTÓRICO DO LANÇAMENTO CONTÁBIL PARA AS PARCELAS RECEBIDAS" & Space(30)}
                    Case 15
                        Quebra = {"HISTÓRICO DO LANÇAMENTO CONTÁBIL PARA A PROVISÃO DE JUROS/CORREÇÃO DA VENDA" & Space(14)}
                    Case 16
                        Quebra = {"ZERAR CORREÇÃO NEGATIVA"}
                    Case 17
                        Quebra = {"JUROS POR ATRASO MENSAL"}
                    Case 18
                        Quebra = {"NÃO TER VLR CORR. MENOR QUE O ÚLTIMO LANC."}
                    Case 19
                        Quebra = {"COBRAR CORR. MAIS PRO-RATA NO MÊS DE RECEB."}
                    Case 20
                        Quebra = {"ENVIAR SPED PIS/COFINS"}
                    Case 21
                        Quebra = {"ATIVIDADE                         "}
                    Case 22
                        Quebra = {"VLR CESSÃO CURTO PRAZO", "VLR CESSÃO LONGO PRAZO"}
                    Case 23
                        Quebra = {"CONTRATO FINANCIAMENTO"}
                    Case 24
                        Quebra = {"PRESTAÇÃO DE SERVIÇO"}
                    Case 25
                        Quebra = {"COBRAR CORREÇÃO AO ANTECIPAR PARCELAS APENAS NO PRÓXIMO PERÍODO"}
                    Case 26
                        Quebra = {"TRIBUTADO PELO RET"}
                    Case 27
                        Quebra = {"TRIBUTAÇÃO RET"}
                End Select

                Cabecalho.Clear()
                QtdeQuebras = UBound(Quebra)
                For J = 0 To QtdeQuebras
                    Cabecalho.Append(StrDup(Len(Quebra(J)), "-") & vbTab)
                    Comentario.Append(Quebra(J) & vbTab)
                Next
                Comentario.Append(vbCrLf & Cabecalho.ToString & vbCrLf)

                ' Atualiza o valor atual
                For J = 1 To (UBound(Quebra) + 1)
                    ' Only the width is needed here, since the dash row for this group has already
                    ' been appended.
                    Cabecalho.Clear()
                    Cabecalho.Append(Space(Len(Quebra(J - 1))))
                    ' As above, every argument of every Choose is evaluated on each call.
                    ' Parametros, CRM, Cobranca and Fiscal must all be set, and the Double.Parse
                    ' of the grace days must succeed for every group. Percentages are divided by
                    ' 100: a PercentualJurosAtraso of 2 prints 0.02, and a Multa of 10 prints 0.1.
                    ' Str puts a leading space before a non-negative number, so 1500 prints as "
                    ' 1500".
                    Linha = Choose(I, _
                                        Choose(J, _
                                                        dto.Parametros.PercentualJurosAtraso / 100, _
                                                        CDbl(dto.Parametros.Multa) / 100, _
                                                        dto.Desconto, _
                                                        IIf(dto.Parametros.PossuiCorrecaoPorAtraso, "SIM", "NÃO")) & "", _
                                        Choose(J, _
                                                        IIf(dto.Parametros.CobrarMultaFracionada, "SIM", "NÃO")), _
                                        Choose(J, _
                                                        dto.Acrescimo, _
                                                        IIf(dto.PossuiPlanoIndexador, "SIM", "NÃO"), _
                                                        IIf(dto.Parametros.ContinuarCobrandoJurosContratualAoAtrasarParcela, "SIM", "NÃO"), _
                                                        0) & "", _
                                        Choose(J, _
                                                        IIf(dto.Parametros.PossuiReajusteAnual, "SIM", "NÃO"), _
                                                        IIf(dto.Parametros.GerarResiduo, "SIM", "NÃO"), _
                                                        IIf(dto.Parametros.PeriodoDeReajuste.ToString & "" = "", _
                                                        "-", dto.Parametros.PeriodoDeReajuste)) & "", _
                                       Choose(J, _
                                                        IIf(dto.Parametros.CobrarJurosAnual, "SIM", "NÃO"), _
                                                        IIf(dto.Parametros.PeriodoCobrancaDeJuros.ToString & "" = "", _
                                                        "-", dto.Parametros.PeriodoCobrancaDeJuros)), _
                                 Choose(J, _
                                                        dto.Parametros.CarenciaAtraso, _
                                                        dto.Parametros.QuantidadeMesesRetroagirCorrecao, _
                                                        dto.DataBaseResiduo) & "", _
                                 Choose(J, _
                                                        IIf(dto.Parametros.PossuiCorrecaoProRata, "SIM", "NÃO"), _
                                                        dto.CRM.CodigoDeDivulgacao, _
                                                        dto.CRM.CodigoDeFinalidade, _
                                                        "NÃO", _
                                                        IIf(dto.Parametros.CobrarTaxaDeBoleto, "SIM", "NÃO")) & "", _
                                Choose(J, _
                                                         IIf(dto.Parametros.AnteciparJurosLinear, "SIM", "NÃO"), _
                                                         IIf(dto.Parametros.CobrarTaxaDeBoleto, "SIM", "NÃO"), _
                                                         IIf(dto.Parametros.CobrarJurosPosChave <> 0, "SIM", "NÃO")) & "", _
                                 Choose(J, _
                                                        Double.Parse(CStr(dto.Parametros.DiasCarenciaCorrecaoPorAtraso)), _
                                                        IIf(dto.Parametros.AnteciparCorrecao, "SIM", "NÃO")) & "", _
                                 Choose(J, _
                                                        IIf(dto.Cobranca.DataInicioContrato.ToString = "", _
                                                                "", Format(dto.Cobranca.DataInicioContrato, "dd/MM/yyyy")), _
                                                        IIf(dto.Cobranca.DataFimContrato.ToString = "", _
                                                                "", Format(dto.Cobranca.DataFimContrato, "dd/MM/yyyy"))), _
                                 Choose(J, _
                                                        dto.NomeSeguroIncendio & ""), _
                                 Choose(J, _
                                                         dto.ApoliceSeguroIncendio & "", _
                                                         Format(dto.ValorSeguroIncendio, "standard") & "", _
                                                         IIf(dto.DataVencimentoSeguroIncendio.ToString = "", _
                                                                 "", dto.DataVencimentoSeguroIncendio)), _
                                 Choose(J, _
                                                        dto.Fiscal.HistoricoLancamentoContabilVenda & ""), _
                                 Choose(J, _
                                                        dto.Fiscal.HistoricoLancamentoContabilParcela & ""), _
                                 Choose(J, _
                                                        dto.Fiscal.HistoricoLancamentoContabilJurosCorrecao & ""), _
                                 Choose(J, _
                                                          IIf(dto.Parametros.ZerarCorrecaoNegativa, "SIM", "NÃO")), _
                                 Choose(J, _
                                                          IIf(dto.Parametros.CobrarJurosPorAtrasoMensal, "SIM", "NÃO")), _
                                 Choose(J, _
                                                          IIf(dto.Parametros.CorrecaoCrescente, "SIM", "NÃO")), _
                                 Choose(J, _
                                                        IIf(dto.Parametros.CobrarCorrecaoMaisProrataMesRecebimento, "SIM", "NÃO")), _
                                 Choose(J, _
                                                        IIf(dto.Fiscal.EnviarSpedPisCofins, "SIM", "NÃO")), _
                                 Choose(J, _
                                                        IIf(dto.CRM.Atividade = 0, "0 - Atividade imobiliária", "1 - Prestação de serviço")), _
                                      Choose(J, _
                                                        dto.Fiscal.ValorProvisaoCurtoCessao, _
                                                       dto.Fiscal.ValorProvisaoLongoCessao), _
                                     Choose(J, _
                                                                    dto.CRM.ContratoCaixaEconomicaFederal), _
                                     Choose(J, _
                                                                    Str(dto.ValorPrestacaoDeServicos)), _
                                        Choose(J, _
                                                        IIf(dto.Parametros.AnteciparCorrecaoProximoPeriodo, "SIM", "NÃO")), _
                                        Choose(J, _
                                                        IIf(dto.Fiscal.TributadoPeloRet, "SIM", "NÃO")),
                                        Choose(J, _
                                                        dto.Fiscal.TributacaoRET & ""))
                    ' Same padding rule as the original section: the value is fitted to exactly
                    ' the heading width so the columns line up under the dash row.
                    Linha = LSet(Linha, Cabecalho.Length)
                    ' A tab follows each value, matching the tab after each heading and dash run.
                    Comentario.Append(Linha & vbTab)
                Next
                ' Two breaks: one ends the single value line, the other leaves a blank line before
                ' the next group.
                Comentario.Append(vbCrLf & vbCrLf)
            Next

            ' The result is assigned through the function name. The returned text ends with the
            ' blank line after group 27.
            MontarComentarioDaVenda = Comentario.ToString
        Catch ex As Exception
            ' Throw on its own rethrows the same exception with its stack trace, so callers see
            ' query, field or conversion errors exactly as they were raised.
            Throw
        End Try
    End Function

#End Region

End Class
End Namespace
