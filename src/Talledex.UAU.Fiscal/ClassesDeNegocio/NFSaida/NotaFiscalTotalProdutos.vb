' Adds persistence and validation to the product-totals record of an outgoing invoice, keyed by
' company and invoice number, on top of the inherited info fields. Salvar copies those fields into
' a separate info object through PreencherInfo, then inserts or alters depending on whether
' LoadByPrimaryKey finds the key. The two Excluir overloads delete the row, using either the
' instance's own key fields or explicit arguments. Consultar and BuscarNotaFiscalTotalProduto
' return repository objects loaded for a key; the second also adds ICMS and IPI exempt and other
' sums taken from the invoice items. Validar checks a separate NotaFiscalSaida and collects every
' failing message instead of stopping at the first.
Namespace ClassesDeNegocio.NFSaida
    ''' <summary>
    ''' The inherited fields are the state that Salvar and the parameterless Excluir act on, so they
    ''' must be filled before either is called.
    ''' </summary>
    Public Class NotaFiscalTotalProdutos
        Inherits Repositorio.NotaFiscalTotalProdutoInfo

        ''' <summary>
        ''' Filters on both key columns and returns the repository object whatever the load found,
        ''' so the caller must inspect it for a matching row.
        ''' </summary>
        Public Function Consultar(codigoEmpresa As Integer, numeroNF As Integer) As Repositorio.NotaFiscalTotalProduto
            Dim NFTotalProduto As New Repositorio.NotaFiscalTotalProduto
            NFTotalProduto.Where.Empresa_nftp.Value = codigoEmpresa
            NFTotalProduto.Where.NumNf_nftp.Value = numeroNF
            ' The "AND" argument joins the two Where conditions, so a row must match both the
            ' company and the invoice number.
            NFTotalProduto.Query.Load("AND")
            Return NFTotalProduto
        End Function

        ''' <summary>
        ''' Takes the key from the inherited Empresa_nftp and NumNf_nftp. When LoadByPrimaryKey
        ''' finds nothing, the method returns without deleting and without raising an error.
        ''' </summary>
        Public Sub Excluir()
            Dim repNFTotalProduto As New Repositorio.NotaFiscalTotalProduto
            ' This new instance is only a placeholder; it is replaced by the data read back from
            ' the loaded row before Delete uses it.
            Dim infoNFTotalProduto As New Repositorio.NotaFiscalTotalProdutoInfo
            Try
                If repNFTotalProduto.LoadByPrimaryKey(Empresa_nftp, NumNf_nftp) Then
                    infoNFTotalProduto = repNFTotalProduto.GetInfoData()
                    ' Delete receives the values read from the database for that key, not the
                    ' values held in this instance.
                    repNFTotalProduto.Delete(infoNFTotalProduto)
                End If
            Catch ex As Exception
                ' Throw ex restarts the exception's stack trace at this line, unlike the bare
                ' Throw used in Salvar and PreencherInfo.
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Works like the parameterless overload, but the key comes from the arguments, so it does
        ''' not depend on this instance's fields.
        ''' </summary>
        Public Sub Excluir(codigoEmpresa As Integer, numeroNota As Integer)
            Dim repNFTotalProduto As New Repositorio.NotaFiscalTotalProduto
            Dim infoNFTotalProduto As New Repositorio.NotaFiscalTotalProdutoInfo
            Try
                ' CShort narrows the company code. A value such as 40000 is outside the Int16
                ' range, so CShort throws OverflowException, which is caught and thrown again.
                If repNFTotalProduto.LoadByPrimaryKey(CShort(codigoEmpresa), numeroNota) Then
                    infoNFTotalProduto = repNFTotalProduto.GetInfoData()
                    repNFTotalProduto.Delete(infoNFTotalProduto)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Acts as an upsert on the company and invoice-number key. For example, saving company 1,
        ''' invoice 500 inserts a new row when none exists; when the row exists, it is altered with
        ''' every field copied by PreencherInfo. Salvar does not run Validar itself.
        ''' </summary>
        Public Sub Salvar()
            Dim repNotaFiscalTotalProduto As New Repositorio.NotaFiscalTotalProduto
            Dim infoNotaFiscalTotalProduto As New Repositorio.NotaFiscalTotalProdutoInfo
            Try
                ' The key used for the lookup comes from this copy, so the key checked and the key
                ' written are always the same.
                infoNotaFiscalTotalProduto = PreencherInfo()
                If Not repNotaFiscalTotalProduto.LoadByPrimaryKey(infoNotaFiscalTotalProduto.Empresa_nftp,
                                                                  infoNotaFiscalTotalProduto.NumNf_nftp) Then
                    repNotaFiscalTotalProduto.Insert(infoNotaFiscalTotalProduto)
                Else
                    repNotaFiscalTotalProduto.Alter(infoNotaFiscalTotalProduto)
                End If
            Catch ex As Exception
                ' A bare Throw keeps the original stack trace.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies the inherited fields one by one into a new info object, so the repository works
        ''' on a separate object and never on this instance. A field that is not assigned here is
        ''' not written by Salvar, so any field added to the record needs its own line in this
        ''' method.
        ''' </summary>
        Private Function PreencherInfo() As Repositorio.NotaFiscalTotalProdutoInfo
            Dim NotaFiscalTotaisProdutoInfo As New Repositorio.NotaFiscalTotalProdutoInfo
            Try
                NotaFiscalTotaisProdutoInfo.Empresa_nftp = Empresa_nftp
                NotaFiscalTotaisProdutoInfo.NumNf_nftp = NumNf_nftp
                NotaFiscalTotaisProdutoInfo.ValTotProd_nftp = ValTotProd_nftp
                NotaFiscalTotaisProdutoInfo.ValBaseIcms_nftp = ValBaseIcms_nftp
                NotaFiscalTotaisProdutoInfo.ValIcms_nftp = ValIcms_nftp
                NotaFiscalTotaisProdutoInfo.ValBaseIcmsSub_nftp = ValBaseIcmsSub_nftp
                NotaFiscalTotaisProdutoInfo.ValIcmsSub_nftp = ValIcmsSub_nftp
                NotaFiscalTotaisProdutoInfo.ValFrete_nftp = ValFrete_nftp
                NotaFiscalTotaisProdutoInfo.ValSeguro_nftp = ValSeguro_nftp
                NotaFiscalTotaisProdutoInfo.ValDespAcess_nftp = ValDespAcess_nftp
                NotaFiscalTotaisProdutoInfo.ValIpi_nftp = ValIpi_nftp
                NotaFiscalTotaisProdutoInfo.SomaTotNFIcmsSub_nftp = SomaTotNFIcmsSub_nftp
                NotaFiscalTotaisProdutoInfo.IncideIcmsFrete_nftp = IncideIcmsFrete_nftp
                NotaFiscalTotaisProdutoInfo.SomaTotNfFrete_nftp = SomaTotNfFrete_nftp
                NotaFiscalTotaisProdutoInfo.IncideIcmsSeguro_nftp = IncideIcmsSeguro_nftp
                NotaFiscalTotaisProdutoInfo.SomaTotNfSeguro_nftp = SomaTotNfSeguro_nftp
                NotaFiscalTotaisProdutoInfo.IncideIcmsDespAcess_nftp = IncideIcmsDespAcess_nftp
                NotaFiscalTotaisProdutoInfo.SomaTotNfDespAcess_nftp = SomaTotNfDespAcess_nftp
                NotaFiscalTotaisProdutoInfo.ValDesconto_nftp = ValDesconto_nftp
                NotaFiscalTotaisProdutoInfo.ValBaseIPI_nftp = ValBaseIPI_nftp
                NotaFiscalTotaisProdutoInfo.ValBasePisDebito_nftp = ValBasePisDebito_nftp
                NotaFiscalTotaisProdutoInfo.ValPisDebito_nftp = ValPisDebito_nftp
                NotaFiscalTotaisProdutoInfo.ValBaseCofinsDebito_nftp = ValBaseCofinsDebito_nftp
                NotaFiscalTotaisProdutoInfo.ValCofinsDebito_nftp = ValCofinsDebito_nftp
                NotaFiscalTotaisProdutoInfo.IncideIPIFrete_nftp = IncideIPIFrete_nftp
                NotaFiscalTotaisProdutoInfo.IncideIPISeguro_nftp = IncideIPISeguro_nftp
                NotaFiscalTotaisProdutoInfo.IncideIPIDespAcess_nftp = IncideIPIDespAcess_nftp
                NotaFiscalTotaisProdutoInfo.IncideIPIDesconto_nftp = IncideIPIDesconto_nftp
                NotaFiscalTotaisProdutoInfo.ValICMSUFDest_nftp = ValICMSUFDest_nftp

                ' The deferred ICMS and relieved ICMS amounts are copied like the earlier totals.
                NotaFiscalTotaisProdutoInfo.ValICMSDiferido_nftp = ValICMSDiferido_nftp
                NotaFiscalTotaisProdutoInfo.ValCMSDesonerado_nftp = ValCMSDesonerado_nftp

                ' The CBS/IBS base and the CBS, state IBS and municipal IBS amounts complete the
                ' copy. None of these four fields is checked by Validar.
                NotaFiscalTotaisProdutoInfo.ValBaseCBSIBS_nftp = ValBaseCBSIBS_nftp
                NotaFiscalTotaisProdutoInfo.ValCBS_nftp = ValCBS_nftp
                NotaFiscalTotaisProdutoInfo.ValIBSUF_nftp = ValIBSUF_nftp
                NotaFiscalTotaisProdutoInfo.ValIBSMunicipio_nftp = ValIBSMunicipio_nftp
            Catch ex As Exception
                Throw

            End Try
            Return NotaFiscalTotaisProdutoInfo
        End Function

        ''' <summary>
        ''' Validates the NotaFiscalSaida passed in, not this instance. Header data comes from
        ''' nfSaida.xw, and totals come from nfSaida.NotaFiscalTotalProdutos. Every check runs:
        ''' Sucesso starts True, and any failure sets it False and appends a message. For example,
        ''' company 0 together with a negative freight value gives two messages and Sucesso False.
        ''' </summary>
        Public Function Validar(nfSaida As NotaFiscalSaida) As UAU.Comp.ResultadoExecucao
            Dim resultado As New UAU.Comp.ResultadoExecucao
            Dim validacao As New Validacoes.ValidacoesNotaFiscal

            Dim maximoDecimal As Double = CDbl("999999999999,99")  ' Maior valor permitido pela estrutura do campo no Banco de dados

            Try
                resultado.Sucesso = True

                ' A company code of zero or below counts as not informed.
                If nfSaida.xw.Empresa_nf <= 0 Then
                    resultado.AddMensagem("A Empresa de escrituração da nota fiscal não foi informada.")
                    resultado.Sucesso = False
                End If


                ' The number check reads NumNfAux_nf from the invoice header, not NumNf_nftp from
                ' the totals.
                If Not validacao.FoiInformadoNumeroNota(nfSaida.xw.NumNfAux_nf) Then
                    resultado.AddMensagem("O número da nota fiscal não foi informado.")
                    resultado.Sucesso = False
                End If
                ' A False result from ValorNegativoOuMaiorPermitido means the value is rejected.
                ' The message then shows the value converted to Double. Whether zero is rejected
                ' depends on that method, even though only this message mentions zero.
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValTotProd_nftp) Then
                    resultado.AddMensagem(String.Format("O valor total do produto {0} está negativo/zerado ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValTotProd_nftp, Double)))
                    resultado.Sucesso = False
                End If
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValBaseIcms_nftp) Then
                    resultado.AddMensagem(String.Format("O valor da base de ICMS {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValBaseIcms_nftp, Double)))
                    resultado.Sucesso = False
                End If
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValIcms_nftp) Then
                    resultado.AddMensagem(String.Format("O valor do ICMS {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValIcms_nftp, Double)))
                    resultado.Sucesso = False
                End If
                ' The ICMS ST base and amount use the same pattern as the plain ICMS checks above.
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValBaseIcmsSub_nftp) Then
                    resultado.AddMensagem(String.Format("O valor da base ICMS ST {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValBaseIcmsSub_nftp, Double)))
                    resultado.Sucesso = False
                End If
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValIcmsSub_nftp) Then
                    resultado.AddMensagem(String.Format("O valor do ICMS ST {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValIcmsSub_nftp, Double)))
                    resultado.Sucesso = False
                End If
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValBaseIPI_nftp) Then
                    resultado.AddMensagem(String.Format("O valor da base de IPI {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValBaseIPI_nftp, Double)))
                    resultado.Sucesso = False
                End If
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValIpi_nftp) Then
                    resultado.AddMensagem(String.Format("O valor do IPI {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValIpi_nftp, Double)))
                    resultado.Sucesso = False
                End If
                ' The destination-state ICMS amount is checked with the same rule as the other
                ' totals.
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValICMSUFDest_nftp) Then
                    resultado.AddMensagem(String.Format("O valor de ICMS do destinatário {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValICMSUFDest_nftp, Double)))
                    resultado.Sucesso = False
                End If
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValFrete_nftp) Then
                    resultado.AddMensagem(String.Format("O valor do frete {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValFrete_nftp, Double)))
                    resultado.Sucesso = False
                End If
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValSeguro_nftp) Then
                    resultado.AddMensagem(String.Format("O valor do seguro {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValSeguro_nftp, Double)))
                    resultado.Sucesso = False
                End If
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValDespAcess_nftp) Then
                    resultado.AddMensagem(String.Format("O valor de desp. acessórias {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValDespAcess_nftp, Double)))
                    resultado.Sucesso = False
                End If
                ' A discount is stored as a positive amount, so a negative discount fails here
                ' just like the other values.
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValDesconto_nftp) Then
                    resultado.AddMensagem(String.Format("O valor Do desconto {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValDesconto_nftp, Double)))
                    resultado.Sucesso = False
                End If
                ' For PIS and COFINS only the bases are checked; ValPisDebito_nftp and
                ' ValCofinsDebito_nftp are not checked in this method.
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValBasePisDebito_nftp) Then
                    resultado.AddMensagem(String.Format("O valor da base Pis debito {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValBasePisDebito_nftp, Double)))
                    resultado.Sucesso = False
                End If
                If Not validacao.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalProdutos.ValBaseCofinsDebito_nftp) Then
                    resultado.AddMensagem(String.Format("O valor da base Cofins debito {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CType(nfSaida.NotaFiscalTotalProdutos.ValBaseCofinsDebito_nftp, Double)))
                    resultado.Sucesso = False
                End If

            Catch ex As Exception
                ' Exceptions thrown by the validation helper propagate unchanged; they are not
                ' turned into messages.
                Throw
            End Try

            Return resultado
        End Function

        ''' <summary>
        ''' Returns the totals row together with four sums computed from the invoice items. A LEFT
        ''' JOIN attaches per-invoice sums of exempt and other ICMS and IPI values, and COALESCE
        ''' turns the sums into 0 when the invoice has no items. For example, company 2, invoice 150
        ''' with items whose ValTotIsenta_infp values are 10 and 5 yields ValIsentaICMS_nftp 15;
        ''' with no items it yields 0.
        ''' </summary>
        Public Function BuscarNotaFiscalTotalProduto(codEmpresa As Integer, numNf As Integer) As Repositorio.NotaFiscalTotalProduto

            Dim repNotaFiscalTotalProdutos As New Repositorio.NotaFiscalTotalProduto

            Try
                ' The key values are placed into the text twice: {0} and {1} restrict the item
                ' subquery, and {2} and {3} restrict the outer totals row. For this reason the
                ' argument list repeats codEmpresa and numNf.
                Dim sql As String = String.Format("SELECT " &
                                vbCrLf & "                                Empresa_nftp, NumNf_nftp, ValTotProd_nftp, ValBaseIcms_nftp, ValIcms_nftp, ValBaseIcmsSub_nftp," &
                                vbCrLf & "                                ValIcmsSub_nftp, ValFrete_nftp, ValSeguro_nftp, ValDespAcess_nftp, ValIpi_nftp, SomaTotNFIcmsSub_nftp," &
                                vbCrLf & "                                IncideIcmsFrete_nftp, SomaTotNfFrete_nftp, IncideIcmsSeguro_nftp, SomaTotNfSeguro_nftp, IncideIcmsDespAcess_nftp," &
                                vbCrLf & "                                SomaTotNfDespAcess_nftp, ValDesconto_nftp, ValBaseIPI_nftp, ValBasePisDebito_nftp, ValPisDebito_nftp, " &
                                vbCrLf & "                                ValBaseCofinsDebito_nftp, ValCofinsDebito_nftp, IncideIPIFrete_nftp, IncideIPISeguro_nftp, IncideIPIDespAcess_nftp," &
                                vbCrLf & "                                IncideIPIDesconto_nftp,ValICMSUFDest_nftp," &
                                vbCrLf & "                            COALESCE(ValIsentaICMS_nftp, 0) AS ValIsentaICMS_nftp, COALESCE(ValOutrasICMS_nftp, 0) AS ValOutrasICMS_nftp, " &
                                vbCrLf & "                            COALESCE(ValIsentaIPI_nftp, 0) AS ValIsentaIPI_nftp, COALESCE(ValOutrasIPI_nftp, 0) AS ValOutrasIPI_nftp, " &
                                vbCrLf & "                            ValICMSDiferido_nftp, ValCMSDesonerado_nftp, ValBaseCBSIBS_nftp, ValCBS_nftp, ValIBSUF_nftp, ValIBSMunicipio_nftp" &
                                vbCrLf & "                        FROM NotaFiscalTotalProduto " &
                                vbCrLf & "                        LEFT JOIN ( " &
                                vbCrLf & "                            SELECT SUM(ValTotIsenta_infp) AS ValIsentaICMS_nftp, SUM(ValTotOutras_infp) AS ValOutrasICMS_nftp, " &
                                vbCrLf & "                                SUM(ValIsentaIPI_infp) AS ValIsentaIPI_nftp, SUM(ValOutrasIPI_infp) AS ValOutrasIPI_nftp, Empresa_infp, NumNf_infp " &
                                vbCrLf & "                            FROM ItensNotaFiscalProduto " &
                                vbCrLf & "                            WHERE Empresa_infp = {0} " &
                                vbCrLf & "                                And NumNf_infp = {1} " &
                                vbCrLf & "                            GROUP BY Empresa_infp, NumNf_infp " &
                                vbCrLf & "                        ) AS ItensNotaFiscalProduto " &
                                vbCrLf & "                            ON NotaFiscalTotalProduto.Empresa_nftp = ItensNotaFiscalProduto.Empresa_infp " &
                                vbCrLf & "                            AND NotaFiscalTotalProduto.NumNf_nftp = ItensNotaFiscalProduto.NumNf_infp " &
                                vbCrLf & "                        WHERE Empresa_nftp = {2}" &
                                vbCrLf & "                            And NumNf_nftp = {3} ",
                                      codEmpresa, numNf, codEmpresa, numNf)

                ' loadDefaultView runs the composed SQL text instead of a query built through
                ' Where, so the result carries the computed columns as well.
                repNotaFiscalTotalProdutos.loadDefaultView(sql)
            Catch ex As Exception
                Throw
            End Try
            ' The returned repository can hold ValIsentaICMS_nftp, ValOutrasICMS_nftp,
            ' ValIsentaIPI_nftp and ValOutrasIPI_nftp. None of these is assigned in PreencherInfo,
            ' so Salvar does not write them back.
            Return repNotaFiscalTotalProdutos
        End Function


    End Class

End Namespace
