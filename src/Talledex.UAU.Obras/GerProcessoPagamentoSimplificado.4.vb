' Builds the tax withholding entries (ISS, IRRF, PIS, COFINS, CSLL, INSS) for a payment process
' from the entry invoice linked to its service measurement. It reads the invoice's general data
' and its service totals, adds six entries in a fixed order, and fills each one's tax code, value,
' rate and type by list position. When the invoice carries a service fiscal code, it then looks up
' each tax's configuration for supplier, CAP, process item, histories and due type. Entries
' without a tax code or with zero value are removed before the list is returned.
Imports Talledex.UAU.Comp.Classes
Imports Talledex.UAU.DAL.Info

Partial Public Class GerProcessoPagamentoSimplificado

    ''' <summary>
    ''' Returns an empty list when the process has no linked service invoice, the invoice number is
    ''' zero, or either invoice query finds no row; otherwise returns at most six entries.
    ''' </summary>
    Private Function MontarListaDescontosVincNF(proc As Comp.ProcessoPagamento) As List(Of Fiscal.Classes.DescontosContratoInfo)
        Dim CodTipoNF As Integer
        Dim oRSNotaEntrada As New UAUADODB.Recordset, oRSNotaEntradaFatura As New UAUADODB.Recordset
        Dim oNotaFiscalEntrada As New Fiscal.GerNotaFiscalEntrada
        Dim Resultado As New List(Of Fiscal.Classes.DescontosContratoInfo)
        Dim itemdesc As New Fiscal.Classes.DescontosContratoInfo
        Dim oCodigoServicos As New Fiscal.GerCodigoServicos
        Dim oRSConfImposto As New UAUADODB.Recordset
        Dim cnumCsf As String = ""
        Dim numcimp As String
        Dim copyCSFImp As New UAUADODB.Recordset
        Dim tipocap As Integer = 0
        Dim oConfigImpostoCSF As New Fiscal.AliquotaImpostoCodigoServicoFiscal

        Dim oPessoa As New Comp.GerPessoas()
        Dim oBol As New Talledex.UAU.Comp.Boletos.GerBoleto


        Try
            ' CodTipoNF stays 0 when NotaFiscProcMedicaoServico is Nothing, so the single zero
            ' check below covers both a missing invoice and an invoice number of 0.
            If Not IsNothing(proc.NotaFiscProcMedicaoServico) Then
                CodTipoNF = proc.NotaFiscProcMedicaoServico.NumNfe_Proc
            End If
            If CodTipoNF = 0 Then
                Return Resultado
            End If

            oRSNotaEntrada = oNotaFiscalEntrada.BuscarDadosGeraisNFEntradaPorNumNF(proc.Dados_proc.Empresa_proc, CodTipoNF)
            If oRSNotaEntrada.RecordCount = 0 Then
                Return Resultado
            End If
            oRSNotaEntradaFatura = oNotaFiscalEntrada.BuscarNotaFiscalEntTotalServico(CInt(proc.Dados_proc.Empresa_proc), CodTipoNF)
            If oRSNotaEntradaFatura.RecordCount = 0 Then
                Return Resultado
            End If

            ' Appending "" turns a DBNull service code into an empty string, which later skips the
            ' whole configuration step.
            cnumCsf = (oRSNotaEntrada("NumCsf_nfe").Value & "")
            '-------------------------------------------------------------
            'CSFxImpostos    - 01 ISS
            '-------------------------------------------------------------
            If oRSNotaEntradaFatura("DeduzirNfISS_nfets").Value Then
                ' An unset deduction flag leaves the code empty, which marks this entry for
                ' removal by the final RemoveAll.
                numcimp = oRSNotaEntradaFatura("NumCimpISS_nfets").Value & ""
            Else
                numcimp = ""
            End If
            ' The six Add calls fix the positions ISS=0, IRRF=1, PIS=2, COFINS=3, CSLL=4, INSS=5;
            ' every indexed assignment below, and the tipocap counter in the loop, depend on this
            ' order.
            Resultado.Add(New Fiscal.Classes.DescontosContratoInfo With {.CodigoImp = numcimp})
            '-------------------------------------------------------------
            'CSFxImpostos    - 07 IRRF
            '-------------------------------------------------------------
            If oRSNotaEntradaFatura("DeduzirNfIRRF_nfets").Value Then
                numcimp = oRSNotaEntradaFatura("NumCimpIRRF_nfets").Value & ""
            Else
                numcimp = ""
            End If
            Resultado.Add(New Fiscal.Classes.DescontosContratoInfo With {.CodigoImp = numcimp})
            '-------------------------------------------------------------
            'CSFxImpostos    - 02 PIS
            '-------------------------------------------------------------
            If oRSNotaEntradaFatura("DeduzirNfPIS_nfets").Value Then
                numcimp = oRSNotaEntradaFatura("NumCimpPIS_nfets").Value & ""
            Else
                numcimp = ""
            End If
            Resultado.Add(New Fiscal.Classes.DescontosContratoInfo With {.CodigoImp = numcimp})
            '-------------------------------------------------------------
            'CSFxImpostos    - 03 COFINS
            '-------------------------------------------------------------
            If oRSNotaEntradaFatura("DeduzirNfCOFINS_nfets").Value Then
                numcimp = oRSNotaEntradaFatura("NumCimpCOFINS_nfets").Value & ""
            Else
                numcimp = ""
            End If
            Resultado.Add(New Fiscal.Classes.DescontosContratoInfo With {.CodigoImp = numcimp})
            '-------------------------------------------------------------
            'CSFxImpostos    - 04 CSLL
            '-------------------------------------------------------------
            If oRSNotaEntradaFatura("DeduzirNfCSSL_nfets").Value Then
                numcimp = oRSNotaEntradaFatura("NumCimpCSLL_nfets").Value & ""
            Else
                numcimp = ""
            End If
            Resultado.Add(New Fiscal.Classes.DescontosContratoInfo With {.CodigoImp = numcimp})
            '-------------------------------------------------------------
            'CSFxImpostos    - 05 INSS
            '-------------------------------------------------------------
            If oRSNotaEntradaFatura("DeduzirNfINSS_nfets").Value Then
                numcimp = oRSNotaEntradaFatura("NumCimpINSS_nfets").Value & ""
            Else
                numcimp = ""
            End If
            Resultado.Add(New Fiscal.Classes.DescontosContratoInfo With {.CodigoImp = numcimp})

            'valores
            Resultado(0).ValorImposto = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("ValISS_nfets").Value)
            ' Values are set whatever the deduction flags say; an entry whose code was left empty
            ' is still dropped at the end.
            Resultado(1).ValorImposto = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("ValIRRF_nfets").Value)
            Resultado(2).ValorImposto = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("ValPIS_nfets").Value)
            Resultado(3).ValorImposto = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("ValCOFINS_nfets").Value)
            Resultado(4).ValorImposto = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("ValCSSL_nfets").Value)
            ' The INSS value is the additional INSS (when flagged) plus the regular INSS (when
            ' flagged), summed as Decimal. For example, 50 additional and 200 regular give 250. If
            ' only the additional flag is set, the value is 50, but the code came from the regular
            ' INSS flag, so the entry is empty and gets removed.
            If oRSNotaEntradaFatura("DeduzirNfINSSAdicional_nfets").Value Then
                Resultado(5).ValorImposto = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("ValINSSAdicional_nfets").Value)
            End If
            If oRSNotaEntradaFatura("DeduzirNfINSS_nfets").Value Then
                Resultado(5).ValorImposto = Comp.MetodosGerais.Dec(Resultado(5).ValorImposto) + Comp.MetodosGerais.Dec(Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("ValINSS_nfets").Value))
            End If

            'percentuais
            Resultado(0).Taxa = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("PorcBaseCalculoISS_nfets").Value)
            ' The rate is taken from the base-of-calculation percentage columns, not from a tax
            ' rate column.
            Resultado(1).Taxa = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("PorcBaseCalculoIRRF_nfets").Value)
            Resultado(2).Taxa = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("PorcBaseCalculoPIS_nfets").Value)
            Resultado(3).Taxa = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("PorcBaseCalculoCOFINS_nfets").Value)
            Resultado(4).Taxa = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("PorcBaseCalculoCSSL_nfets").Value)
            Resultado(5).Taxa = Comp.MetodosGerais.Dbl(oRSNotaEntradaFatura("PorcBaseCalculoINSS_nfets").Value)

            ' The tax type is assigned by position, so it must match the Add order above.
            Resultado(0).TipoDesconto = Comp.Contratos.TipoImposto.ISS
            Resultado(1).TipoDesconto = Comp.Contratos.TipoImposto.IRF
            Resultado(2).TipoDesconto = Comp.Contratos.TipoImposto.PIS
            Resultado(3).TipoDesconto = Comp.Contratos.TipoImposto.COFINS
            Resultado(4).TipoDesconto = Comp.Contratos.TipoImposto.CSL
            Resultado(5).TipoDesconto = Comp.Contratos.TipoImposto.INSS


            If Not String.IsNullOrEmpty(cnumCsf) Then
                ' copyCSFImp holds the CAP settings of the service code, one row per TipoCap.
                ' Without a service code it stays an empty new Recordset, but the loop condition
                ' never reads it in that case.
                copyCSFImp = oCodigoServicos.BuscaConfiguracaoCAPsCodigoServicoFiscal(CInt(cnumCsf))
            End If

            '4/8 Aqui tem que pegar o numero da csf e pegar impostos relacionados e calcular corretamente os impostos
            For Each itemdesc In Resultado
                ' This is the final RemoveAll condition plus a service code, so only kept items
                ' on an invoice with a service code get configured.
                If itemdesc.CodigoImp <> "" And itemdesc.CodigoImp <> "0" And itemdesc.ValorImposto <> 0 AndAlso Not String.IsNullOrEmpty(cnumCsf) Then
                    ' The parameters are keyed by tax code and service code. With no row, the
                    ' entry keeps only its code, value, rate and type, yet it still survives the
                    ' final filter.
                    oRSConfImposto = oCodigoServicos.ConsultarParametrosCodigoSRF(CInt(itemdesc.CodigoImp), CInt(cnumCsf))
                    If oRSConfImposto.RecordCount > 0 Then
                        itemdesc.ChqNominal = CStr(oRSConfImposto("Nominal").Value)
                        ' When FornProcPrinc is set, the process's own supplier is used; otherwise
                        ' the supplier configured for the tax is used.
                        If oRSConfImposto("FornProcPrinc").Value Then
                            itemdesc.CodFornecedor = proc.Dados_proc.CodForn_Proc
                        Else
                            itemdesc.CodFornecedor = CInt(oRSConfImposto("CodFornecedor").Value)
                        End If
                        itemdesc.Cap = (oRSConfImposto("CAP").Value & "")
                        ' tipocap equals the entry's list index, so the filter picks the service
                        ' code's CAP row for the same tax position, for example TipoCap = 0 for
                        ' ISS.
                        copyCSFImp.Filter = "TipoCap = " & tipocap
                        ' A non-empty CAPServico from the service code overrides the CAP read from
                        ' the tax parameters. Failing that, only the ISS entry (tipocap 0) falls
                        ' back to the tax configuration, which depends on the invoice's company,
                        ' person, city and type.
                        If copyCSFImp.RecordCount > 0 AndAlso copyCSFImp("CAPServico").Value & "" <> "" Then
                            itemdesc.Cap = CStr(copyCSFImp("CAPServico").Value)
                            itemdesc.DescricaoCAP = CStr(copyCSFImp("CapDescServico").Value)
                        ElseIf tipocap = 0 Then
                            'ISS de Fora
                            oConfigImpostoCSF = oCodigoServicos.BuscaConfiguracaoImpostosCodigoServicoFiscal(CInt(oRSNotaEntrada("EmpresaEscr_nfe").Value), CInt(oRSNotaEntrada("CodPes_nfe").Value), CInt(cnumCsf), CType(CType(CType(oPessoa.ConsultarEnderecoPorPessoaETipo(CInt(oRSNotaEntrada("CodPes_nfe").Value), 0), Repositorio._PesEndereco).GetInfoData, DAL.Info).GetValueColumn("NumCid_pend"), Integer), CType(IIf((oRSNotaEntrada("EmpresaEscr_nfe").Value & "") = "", -1, oRSNotaEntrada("EmpresaEscr_nfe").Value), Integer), CType(oRSNotaEntrada("Tipo_nfe").Value, Fiscal.TipoNotaFiscais), 0, "", "")
                            If oConfigImpostoCSF.ISS_CAPSERVICO <> "" Then
                                itemdesc.Cap = oConfigImpostoCSF.ISS_CAPSERVICO
                                itemdesc.DescricaoCAP = oConfigImpostoCSF.ISS_CAPDESCSERVICO
                            End If
                        End If
                        ' The filter is cleared so the next entry's filter applies to the full
                        ' recordset.
                        copyCSFImp.Filter = ""

                        itemdesc.ItemProcesso = CStr(oRSConfImposto("ItemProcesso").Value)
                        itemdesc.DescrItens = CStr(oRSConfImposto("DescItemProcesso").Value)

                        ' Line breaks are stripped from the payable and paid history texts before
                        ' they are stored.
                        itemdesc.HistLancPagar = oBol.RemoverCRLFMensagem(CStr(oRSConfImposto("HistLancImposto").Value & ""), False)
                        itemdesc.HistLancPago = oBol.RemoverCRLFMensagem(CStr(oRSConfImposto("HistLancPagoImposto").Value & ""), False)
                        itemdesc.VencimentoDesconto = CStr(oRSConfImposto("TipoVenc").Value)
                        itemdesc.TipoPagto = CInt(oRSConfImposto("TipoPgtoImposto").Value)
                        itemdesc.CodCsf = CInt(cnumCsf)
                    End If
                End If
                ' The counter is incremented outside the If, so it stays aligned with the list
                ' index even for skipped entries.
                tipocap += 1
            Next

            ' This is the same keep condition the loop uses, so only the configured candidates,
            ' plus entries whose parameters were not found, remain, in their original order.
            Resultado.RemoveAll(Function(x) Not (x.CodigoImp <> "" And x.CodigoImp <> "0" And x.ValorImposto <> 0))
            Return Resultado
        Catch ex As Exception
            ' The exception is rethrown with its original stack trace and nothing is handled here.
            Throw
        End Try

    End Function

End Class
