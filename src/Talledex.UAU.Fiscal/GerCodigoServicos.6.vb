' Deletes a fiscal service code only when nothing else still refers to it, and otherwise reports
' which kinds of records block the deletion. ExcluirCodigoServicoFiscal runs every reference check
' by code number, each one adding messages and clearing Continua; only when all of them come back
' empty does it open a transaction, delete the code's contributor, CNAE, city-hall and person link
' rows, and then delete the code itself. The private Excluir helpers each delete by code number,
' and their two-argument overloads add a second key to the filter. Two public queries look at
' payment process parcels that carry a fiscal service code, on their own or through the discounts
' of a parent process.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers


Partial Public Class GerCodigoServicos

#Region "Campos"

#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' Returns an execution result instead of throwing for a blocked deletion: Continua False means
    ''' at least one reference was found and the messages say where, while Sucesso is True only
    ''' after the deletes have been committed.
    ''' </summary>
    Public Function ExcluirCodigoServicoFiscal(ByVal Num_csf As Integer) As Talledex.UAU.Comp.ResultadoExecucao
        Try
            ' Each data object is created fresh and queried only once, by code number, so no
            ' filter from one check carries into another.
            Dim l_NotaFiscalEnt As New NotasFiscaisEnt
            Dim l_NotaFiscal As New Repositorio.NotasFiscais
            Dim l_DadosProcParam As New DadosProcParam
            Dim l_PessoaServicoFiscal As New PessoaServicoFiscal
            Dim l_Composicoes As New Composicoes
            Dim l_PrdSrv As New PrdSrv
            Dim l_Vendas As New Vendas
            Dim l_VendaHist As New VendaHist
            Dim l_PropostaVenda As New PropostaVenda

            Dim l_Mensagens As New List(Of String)
            Dim l_Resultado As New Talledex.UAU.Comp.ResultadoExecucao
            ' Continua starts True and every check that finds rows sets it False. The checks never
            ' stop early, so the final message lists every kind of blocking record, not just the
            ' first one found.
            l_Resultado.Continua = True
            l_Resultado.Sucesso = False

            'Verifica se a c.serv. está ligada a notas fiscais de entrada.
            With l_NotaFiscalEnt
                ' This is the pattern each check follows: filter the code column with Igual, load,
                ' and treat a view that is not at EOF as proof that at least one row references
                ' the code.
                .Where.NumCsf_nfe.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_nfe.Value = Num_csf
                .Query.Load()

                If Not .DefaultView.EOF Then
                    l_Mensagens.Add("Nota fiscal de entrada.")
                    l_Resultado.Continua = False
                End If
            End With

            'Verifica se a c.serv. está ligada a notas fiscais de saída.
            With l_NotaFiscal
                .Where.NumCsf_nf.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_nf.Value = Num_csf
                .Query.Load()

                If Not .DefaultView.EOF Then
                    l_Mensagens.Add("Nota fiscal de saída.")
                    l_Resultado.Continua = False
                End If
            End With

            'Verifica se a c.serv. está ligada a Processos Parcelas.
            With l_DadosProcParam
                .Where.NumCsf_ProcPar.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_ProcPar.Value = Num_csf
                .Query.Load()

                If Not .DefaultView.EOF Then
                    l_Mensagens.Add("Processo(s) de pagamento.")
                    l_Resultado.Continua = False
                End If
            End With

            'Verifica se a c.serv. está ligada a Composições.
            With l_Composicoes
                .Where.NumCsf_comp.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_comp.Value = Num_csf
                .Query.Load()

                If Not .DefaultView.EOF Then
                    l_Mensagens.Add("Composições.")
                    l_Resultado.Continua = False
                End If
            End With

            'Verifica se a c.serv. está ligada a Fornecedores.
            With l_PessoaServicoFiscal
                .Where.NumCsf_psf.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_psf.Value = Num_csf
                .Query.Load()

                If Not .DefaultView.EOF Then
                    l_Mensagens.Add("Fornecedores.")
                    l_Resultado.Continua = False
                End If
            End With

            'Verifica se a c.serv. está ligada a um produto.
            With l_PrdSrv
                .Where.NumCsf_psc.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_psc.Value = Num_csf
                .Query.Load()

                ' Products, sale histories and proposals also list the key of each referencing row
                ' under their heading. After Load the view is positioned on the first row, so the
                ' loop starts from there.
                If Not .DefaultView.EOF Then
                    l_Mensagens.Add("Produtos.")
                    l_Resultado.Continua = False

                    With l_PrdSrv.DefaultView
                        Do While Not .EOF
                            l_Mensagens.Add(String.Format(" - Código [{0}].", .Fields("NumProd_psc").Value))
                            .MoveNext
                        Loop
                    End With
                End If
            End With

            'Verifica se a c.serv. está ligada a alguma venda ou venda recebida
            With l_Vendas
                ' The Vendas object is used here only to run raw SQL through ExecuteSql, and its
                ' Where filter is never set.
                Dim l_Recordset As New UAUADODB.Recordset

                ' The union brings VendasRecebidas into the column names of Vendas, so one outer
                ' WHERE on NumCsf_ven covers both tables. UNION together with DISTINCT means a
                ' company, work and sale key held in both tables is listed only once. The integer
                ' code number is concatenated straight into the text.
                Dim l_SQL As String = " Select DISTINCT Vendas.Empresa_ven, Vendas.Obra_ven, Vendas.Num_ven, Vendas.NumCsf_ven " & _
                                      " FROM (                                                                                        " & _
                                      "       Select Empresa_ven, Obra_ven, Num_ven, NumCsf_ven                                " & _
                                      "	    FROM Vendas                                                                      " & _
                                      "	    UNION                                                                            " & _
                                      "	    Select Empresa_Vrec, Obra_Vrec, Num_Vrec, NumCsf_Vrec                            " & _
                                      "	    FROM VendasRecebidas                                                             " & _
                                      "	   ) As Vendas                                                                       " & _
                                      " WHERE Vendas.NumCsf_ven  = " & Num_csf

                l_Recordset = .ExecuteSql(l_SQL)

                ' Unlike the typed checks, this one walks the returned recordset directly and
                ' moves it forward with MoveNext until EOF.
                If Not l_Recordset.EOF Then
                    l_Mensagens.Add("Vendas:")
                    l_Resultado.Continua = False

                    Do While Not l_Recordset.EOF
                        l_Mensagens.Add(String.Format(" - Venda Empresa-Obra-Venda [{0}]-[{1}]-[{2}].", l_Recordset.Fields("Empresa_ven").Value, l_Recordset.Fields("Obra_Ven").Value, l_Recordset.Fields("Num_Ven").Value))
                        l_Recordset.MoveNext()
                    Loop
                End If

            End With

            'Verifica se a c.serv. está ligada a algum VendaHist
            With l_VendaHist
                .Where.NumCsf_vhist.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_vhist.Value = Num_csf
                .Query.Load()

                If Not .DefaultView.EOF Then
                    l_Mensagens.Add("Históricos de vendas.")
                    l_Resultado.Continua = False

                    With l_VendaHist.DefaultView
                        Do While Not .EOF
                            l_Mensagens.Add(String.Format(" - Histórico da venda Empresa-Obra-Venda [{0}]-[{1}]-[{2}].", .Fields("Empresa_vhist").Value, .Fields("Obra_vhist").Value, .Fields("NumVend_vhist").Value))
                            .MoveNext
                        Loop
                    End With
                End If
            End With

            'Verifica se a c.serv. está ligada a algum UAUPropostaVenda
            With l_PropostaVenda
                .Where.NumCsf_pven.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_pven.Value = Num_csf
                .Query.Load()

                If Not .DefaultView.EOF Then
                    l_Mensagens.Add("Propostas de vendas.")
                    l_Resultado.Continua = False

                    With l_PropostaVenda.DefaultView
                        Do While Not .EOF
                            l_Mensagens.Add(String.Format(" - Empresa-Obra-Numero [{0}]-[{1}]-[{2}].", .Fields("Empresa_pven").Value, .Fields("Obra_pven").Value, .Fields("NumProp_pven").Value))
                            .MoveNext()
                        Loop
                    End With
                End If
            End With

            ' The link rows for contributor, CNAE, city hall and person are deleted before the
            ' service code row, so no link row is left pointing at a code that no longer exists.
            ' All five deletes share one transaction, which makes them commit or fail together.
            If l_Resultado.Continua Then
                AbrirTransacao.BeginTransaction()

                Me.ExcluirCodigoServicoContribuinte(Num_csf)
                Me.ExcluirCodigoServicoCNAE(Num_csf)
                Me.ExcluirCodigoServicoPrefeitura(Num_csf)
                Me.ExcluirCodigoServicoPessoa(Num_csf)
                Me.ExcluirCodigoServico(Num_csf)

                AbrirTransacao.CommitTransaction()
                l_Resultado.Sucesso = True

            Else
                ' For example, if the code is used by one entry invoice and by products 10 and 12,
                ' the messages are this header, then "   Nota fiscal de entrada.", "   Produtos.",
                ' "    - Código [10]." and "    - Código [12].". Detail lines keep their own
                ' leading space after the three-space indent added here.
                l_Resultado.AddMensagem("O código do serviço não pode ser excluido, pois está vinculado à um ou mais registros de:")
                For Each l_mensagem As String In l_Mensagens
                    l_Resultado.AddMensagem("   " & l_mensagem)
                Next
            End If

            Return l_Resultado
        Catch ex As Exception
            ' If a delete throws, the rollback undoes the deletes already run in the transaction.
            ' The exception is then rethrown unchanged, so the caller gets the exception and no
            ' result object.
            AbrirTransacao.RollbackTransaction()
            Throw
        End Try
    End Function

#Region "Métodos privados"

    ''' <summary>
    ''' This overload limits the deletion to the link between this code and a single person. Only
    ''' the one-argument overload is called from ExcluirCodigoServicoFiscal.
    ''' </summary>
    Private Sub ExcluirCodigoServicoPessoa(ByVal NumCsf_csfp As Integer, ByVal CodigoPessoa As Integer)
        Try
            Dim l_CodigoServicoFiscalPessoa As New CodigoServicoFiscalPessoa

            With l_CodigoServicoFiscalPessoa
                .Where.NumCsf_csfp.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_csfp.Value = NumCsf_csfp
                .Where.CodPes_csfp.Value = CodigoPessoa
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes every person link for the code. ExcluirCodigoServicoFiscal calls it fourth, just
    ''' before the code row itself.
    ''' </summary>
    Private Sub ExcluirCodigoServicoPessoa(ByVal NumCsf_csfp As Integer)
        Try
            Dim l_CodigoServicoFiscalPessoa As New CodigoServicoFiscalPessoa

            With l_CodigoServicoFiscalPessoa
                .Where.NumCsf_csfp.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_csfp.Value = NumCsf_csfp
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This overload limits the deletion to the city-hall row for one city code together with the
    ''' service code.
    ''' </summary>
    Private Sub ExcluirCodigoServicoPrefeitura(ByVal NumCsf_csfp As Integer, ByVal CodigoCidade As Integer)
        Try
            Dim l_CodigoServicoFiscalPrefeitura As New CodigoServicoFiscalPrefeitura

            With l_CodigoServicoFiscalPrefeitura
                .Where.NumCsf_csfp.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_csfp.Value = NumCsf_csfp
                .Where.NumCid_csfp.Value = CodigoCidade
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes every city-hall row for the code, whatever the city.
    ''' </summary>
    Private Sub ExcluirCodigoServicoPrefeitura(ByVal NumCsf_csfp As Integer)
        Try
            Dim l_CodigoServicoFiscalPrefeitura As New CodigoServicoFiscalPrefeitura

            With l_CodigoServicoFiscalPrefeitura
                .Where.NumCsf_csfp.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_csfp.Value = NumCsf_csfp
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This overload removes a single CNAE entry, with the CNAE code given as a string and matched
    ''' on CodigoAec_csfc.
    ''' </summary>
    Private Sub ExcluirCodigoServicoCNAE(ByVal NumCsf_csfc As Integer, ByVal CodigoCNAE As String)
        Try
            Dim l_CodigoServicoFiscalCNAE As New CodigoServicoFiscalCNAE

            With l_CodigoServicoFiscalCNAE
                .Where.NumCsf_csfc.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_csfc.Value = NumCsf_csfc
                .Where.CodigoAec_csfc.Value = CodigoCNAE
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes every CNAE row for the code. ExcluirCodigoServicoFiscal calls it second, after the
    ''' contributor rows.
    ''' </summary>
    Private Sub ExcluirCodigoServicoCNAE(ByVal NumCsf_csfc As Integer)
        Try
            Dim l_CodigoServicoFiscalCNAE As New CodigoServicoFiscalCNAE

            With l_CodigoServicoFiscalCNAE
                .Where.NumCsf_csfc.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_csfc.Value = NumCsf_csfc
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes every contributor row for the code. It is the first delete inside the transaction.
    ''' </summary>
    Private Sub ExcluirCodigoServicoContribuinte(ByVal NumCsf_csfc As Integer)
        Try
            Dim l_CodigoServicoFiscalContribuinte As New CodigoServicoFiscalContribuinte

            With l_CodigoServicoFiscalContribuinte
                .Where.NumCsf_csfc.Operator = WhereParameter.Operand.Igual
                .Where.NumCsf_csfc.Value = NumCsf_csfc
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the service code row itself. It runs last, after all four kinds of link row are
    ''' gone.
    ''' </summary>
    Private Sub ExcluirCodigoServico(ByVal Num_csf As Integer)
        Try
            Dim l_CodigoServicoFiscal As New CodigoServicoFiscal

            With l_CodigoServicoFiscal
                .Where.Num_csf.Operator = WhereParameter.Operand.Igual
                .Where.Num_csf.Value = Num_csf
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Filters the payment process parcels on company, work and process number, each with Igual.
    ''' The code-number column is given the Diferente operator, and no value is assigned to it here.
    ''' </summary>
    Public Function ExisteServicoFiscalNoProcesso(ByVal Empresa As Integer, ByVal Obra As String, ByVal Processo As Integer) As Boolean
        Try
            Dim l_DadosProcParam As New DadosProcParam

            With l_DadosProcParam
                .Where.Empresa_ProcPar.Operator = WhereParameter.Operand.Igual
                .Where.Empresa_ProcPar.Value = Empresa
                .Where.Obra_ProcPar.Operator = WhereParameter.Operand.Igual
                .Where.Obra_ProcPar.Value = Obra
                .Where.NumProc_ProcPar.Operator = WhereParameter.Operand.Igual
                .Where.NumProc_ProcPar.Value = Processo
                .Where.NumCsf_ProcPar.Operator = WhereParameter.Operand.Diferente
                .Query.Load()

                ' Assigning to the function name sets the return value, which is True when the
                ' load returned one or more rows.
                ExisteServicoFiscalNoProcesso = (.DefaultView.RecordCount > 0)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the child process and parcel numbers from the discounts of a parent process. These
    ''' are left-joined to the payment process parcels on company, work and child process number,
    ''' and then narrowed by a condition on the parcel's fiscal service code column.
    ''' </summary>
    Public Function ConsultarDescontosComServicoFiscalVinculado(ByVal Empresa As Integer, ByVal Obra As String, ByVal ProcessoPai As Integer) As UAUADODB.Recordset
        Try
            Dim l_Descontos As New AcrescDesc_Proc

            With l_Descontos
                .Query.AddResultColumn(AcrescDesc_Proc.ColumnNames.NumProcFilho_Acd)
                .Query.AddResultColumn(AcrescDesc_Proc.ColumnNames.NumParcFilho_Acd)

                ' The join pairs Empresa_acd, Obra_acd and NumProcFilho_Acd with the parcel's
                ' company, work and process columns, so each discount row is matched to the
                ' parcels of its child process.
                .Joins.Add(DadosProcParam.EntityName, JoinParameter.enumJoinType.LeftJoin)
                .Joins(DadosProcParam.EntityName).Empresa_acd.JoinColumn = DadosProcParam.ColumnNames.Empresa_ProcPar
                .Joins(DadosProcParam.EntityName).Obra_acd.JoinColumn = DadosProcParam.ColumnNames.Obra_ProcPar
                .Joins(DadosProcParam.EntityName).NumProcFilho_Acd.JoinColumn = DadosProcParam.ColumnNames.NumProc_ProcPar

                .Where.Empresa_acd.Operator = WhereParameter.Operand.Igual
                .Where.Empresa_acd.Value = Empresa
                .Where.Obra_acd.Operator = WhereParameter.Operand.Igual
                .Where.Obra_acd.Value = Obra
                .Where.NumProc_acd.Operator = WhereParameter.Operand.Igual
                .Where.NumProc_acd.Value = ProcessoPai
            End With

            ' A temporary DadosProcParam object supplies the where parameter for its own NumCsf
            ' column, which is then added to the discount query so the condition applies to the
            ' joined table. The query loads inside this block, while the parameter object is still
            ' alive.
            With New DadosProcParam
                .Where.NumCsf_ProcPar.Operator = WhereParameter.Operand.Diferente

                l_Descontos.Query.AddWhereParemeter(.Where.NumCsf_ProcPar)
                l_Descontos.Query.Load()
            End With

            ' Only the two columns added with AddResultColumn are requested, so the recordset
            ' holds child process and child parcel numbers.
            Return l_Descontos.DefaultView

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarDescontoRetencaoImpostoCodigoServico(ByVal CodigoServico As Integer) As UAUADODB.Recordset
        Try
            Dim l_AcrescDesc As New AcrescDesc_Proc

            Return l_AcrescDesc.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#End Region

End Class
