' Gives the output-invoice screens read access to invoice data, plus one write that changes an RPS
' lot's status. Most functions create a new business object from ClassesDeNegocio.NFSaida on each
' call, pass their arguments through unchanged and return its result. The later functions build
' SQL text themselves, run it through a repository object's loadDefaultView and read RowCount or
' the loaded fields. The class keeps no fields, so calls can run in any order. Errors are rethrown
' to the caller untouched.
Imports Talledex.UAU.DAL
Imports System.Text

Partial Public Class GerNotaFiscal

#Region "GerDados"

    ''' <summary>
    ''' Carrega os dados populados pela geração da nota para gravar na tabela de NotasFiscaisOutrasInf
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="numNF"></param>
    ''' <remarks></remarks>
    Public Function CarregarOutrasInformacoes(codEmpresa As Integer, numNF As Integer) As Talledex.UAU.Repositorio.NotasFiscaisOutrasInf
        ' A new business object is created on every call and nothing is cached on GerNotaFiscal,
        ' so each query reflects the current database state.
        Dim _NotasFiscaisOutrasInfo As New ClassesDeNegocio.NFSaida.NotasFiscaisOutrasInfo

        Try
            Return _NotasFiscaisOutrasInfo.Consultar(codEmpresa, numNF)
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. This Try
            ' block therefore adds no handling, and every wrapper in the class follows the same
            ' pattern.
            Throw
        End Try
    End Function

    'Retorna o Numero da Nota Fiscal Referenciada na tabela NotasFiscaisEnt para ter a lista para relacionamento
    Public Function BuscarNotaFiscalReferenciada(codEmpresa As Integer, numNFAux As String) As Talledex.UAU.Repositorio.NotaFiscalReferenciada
        ' Uses the same business class as BuscarNotaFiscalReferenciadaSaida below. The two differ
        ' only in which of its methods they call, and both take the auxiliary number as a string.
        Dim NFSaida As New ClassesDeNegocio.NFSaida.NotaFiscalReferenciadaSaida
        Try
            Return NFSaida.BuscarNotaFiscalReferenciada(codEmpresa, numNFAux)
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Retorna o Numero da Nota Fiscal Referenciada na tabela NotasFiscais para ter a lista para relacionamento
    Public Function BuscarNotaFiscalReferenciadaSaida(codEmpresa As Integer, numNFAux As String) As Talledex.UAU.Repositorio.NotaFiscalReferenciada
        Dim NFSaida As New ClassesDeNegocio.NFSaida.NotaFiscalReferenciadaSaida
        Try
            Return NFSaida.BuscarNotaFiscalReferenciadaSaida(codEmpresa, numNFAux)
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Retorna os dados da Tabela de Notas Fisca is para a Geração da Nota Fiscal Saída
    Public Function BuscarDadosGeraisNF(codEmpresa As Integer, strSerie As String, numNfAux As String, bytTipoNF As TiposModelosNotasFiscais, bytNFEletronica As Byte, NumNf As Integer, bytAmbienteEmissaoNFse As Byte) As Talledex.UAU.Repositorio.NotasFiscais
        ' All seven arguments go through in the same order. The note is identified both by the
        ' string numNfAux and by the integer NumNf, so callers must keep the two consistent.
        Dim NFSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NFSaida.BuscarDadosGeraisNF(codEmpresa, strSerie, numNfAux, bytTipoNF, bytNFEletronica, NumNf, bytAmbienteEmissaoNFse)
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Retorna os dados da Tabela de Notas Fiscais Total Servico para a Geração da Nota Fiscal Saída
    Public Function BuscarNotaFiscalTotalServico(codEmpresa As Integer, numNF As Integer) As Talledex.UAU.Repositorio.NotaFiscalTotalServico
        ' The service totals come from their own business class, separate from NotaFiscalSaida.
        ' They are keyed only by company and note number.
        Dim NotaFiscalTotalServicos As New ClassesDeNegocio.NFSaida.NotaFiscalTotalServicos
        Try
            Return NotaFiscalTotalServicos.BuscarNotaFiscalTotalServico(codEmpresa, numNF)
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Retorna os dados da Tabela de Notas Fiscais Total Produtos para a Geração da Nota Fiscal Saída
    Public Function BuscarNotaFiscalTotalProduto(codEmpresa As Integer, numNF As Integer) As Talledex.UAU.Repositorio.NotaFiscalTotalProduto
        ' Mirrors BuscarNotaFiscalTotalServico for product totals, using a separate business
        ' class.
        Dim NotaFiscalTotalProdutos As New ClassesDeNegocio.NFSaida.NotaFiscalTotalProdutos
        Try
            Return NotaFiscalTotalProdutos.BuscarNotaFiscalTotalProduto(codEmpresa, numNF)
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Retorna os dados da Tabela NotaFiscaVenda para a Geração da Nota Fiscal Saída
    Public Function BuscarVinculoVendaNotasFiscais(codEmpresa As Integer, numNF As Integer) As UAUADODB.Recordset
        ' Returns a raw UAUADODB recordset instead of a repository object, so callers move through
        ' it with the ADO cursor API.
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NotaFiscalSaida.BuscarVinculoVendaNotasFiscais(codEmpresa, numNF)
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Retorna as parcelas da Nota Fiscal de Venda para a Geração da Nota Fiscal Saída
    Public Function BuscarVinculoVendaParcelasNotasFiscais(codEmpresa As Integer, numNF As Integer) As UAUADODB.Recordset
        ' Same keys as BuscarVinculoVendaNotasFiscais, but it returns the installment rows of the
        ' linked sale.
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NotaFiscalSaida.BuscarVinculoVendaParcelasNotasFiscais(codEmpresa, numNF)
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Retorna as serie validas por modelo de nota fiscal configurado
    Public Function BuscarSeriesValidasModeloNF() As Talledex.UAU.Repositorio.SeriesValidasNF
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            ' Takes no filter, so the result covers every configured invoice model.
            Return NotaFiscalSaida.BuscarSeriesValidasModeloNF()
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Retorna a Lista de Vendas
    Public Function BuscarListaVendas(codEmpresa As Integer, strChaveObrVenda As String) As UAUADODB.Recordset
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            ' strChaveObrVenda is passed through as given; any composition of that key is done by
            ' the caller.
            Return NotaFiscalSaida.BuscarListaVendas(codEmpresa, strChaveObrVenda)
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Retorna a Lista de Parcelas da Venda
    Public Function BuscarListaParcelasPorEmpresa(codEmpresa As Integer, strChaveObrVenda As String) As UAUADODB.Recordset
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NotaFiscalSaida.BuscarListaParcelasPorEmpresa(codEmpresa, strChaveObrVenda)
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Retorna Lista de Insumo
    Public Function ListarInsumos(TipoProduto As Byte) As UAUADODB.Recordset
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            ' TipoProduto is a Byte that is forwarded unchanged to select the kind of input
            ' listed.
            Return NotaFiscalSaida.ListarInsumos(TipoProduto)
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Retorna Dados do Insumo para Gravação na Tabela de Itens_nf
    Public Function BuscarDadosNovoItemNotaFiscal(codigoProduto As String, tipoConsulta As Integer) As UAUADODB.Recordset
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            ' The public name differs from the business method it calls.
            ' BuscarDadosNovoItemNotaFiscal forwards to BuscarDadosInsumoGeralNF, passing the
            ' product code and tipoConsulta unchanged.
            Return NotaFiscalSaida.BuscarDadosInsumoGeralNF(codigoProduto, tipoConsulta)
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function BuscarEmpresaNotaFiscal(codEmpresa As Integer) As UAUADODB.Recordset
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NotaFiscalSaida.BuscarEmpresaNotaFiscal(codEmpresa)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Unlike most lookups here, it takes no company code and selects by note number alone.
    ''' </summary>
    Public Function BuscarNFSeObservacao(numNf As Integer) As Talledex.UAU.Repositorio.NotaFiscalLoteRPSNfse
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NotaFiscalSaida.BuscarNFSeObservacao(numNf)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns a NotasFiscais repository object, not a lot object, even though it reads lot
    ''' information.
    ''' </summary>
    Public Function BuscarInformacoesLoteNfse(codEmpresa As Integer, numNf As Integer) As Talledex.UAU.Repositorio.NotasFiscais
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NotaFiscalSaida.BuscarInformacoesLoteNfse(codEmpresa, numNf)
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function BuscarListaModeloNF() As Talledex.UAU.Repositorio.ModeloNF
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NotaFiscalSaida.BuscarListaModeloNF()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Service items for the electronic service invoice come back as a NotaFiscalLoteRPSNfse
    ''' object. BuscarItensNotaFiscalServico returns the ItensNotaFiscal form instead.
    ''' </summary>
    Public Function BuscarNFSEServicos(codEmpresa As Integer, numNf As Integer) As Talledex.UAU.Repositorio.NotaFiscalLoteRPSNfse
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NotaFiscalSaida.BuscarNFSEServicos(codEmpresa, numNf)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Together with BuscarVinculoApuracao below, it gives the apuração data tied to one note.
    ''' </summary>
    Public Function BuscarListaApuracoes(ByVal codEmpresa As Integer, ByVal numNf As Integer) As UAUADODB.Recordset
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NotaFiscalSaida.BuscarListaApuracoes(codEmpresa, numNf)
        Catch ex As Exception
            Throw
        End Try
    End Function
    'Busca as pessoas e empresa pela notal
    Public Function BuscarPessoas(ByVal codPes As Integer) As UAUADODB.Recordset
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NotaFiscalSaida.BuscarPessoas(codPes)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca o vinculo com apuração
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="numNf"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuscarVinculoApuracao(ByVal codEmpresa As Integer, ByVal numNf As Integer) As UAUADODB.Recordset
        Dim NotaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return NotaFiscalSaida.BuscarVinculoApuracao(codEmpresa, numNf)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Nota Fiscal de Transporte"

    Public Function BuscarDadosNotaFiscalTransporte(codEmpresa As Integer, NumNf As Integer) As Talledex.UAU.Repositorio.NotasFiscaisTransporte
        ' Transport data has its own business class and is read through its Consultar method.
        Dim NotaFiscalTransporte As New ClassesDeNegocio.NFSaida.NotaFiscalTransporte

        Try
            Return NotaFiscalTransporte.Consultar(codEmpresa, NumNf)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "NFeLista"

    Public Function BuscarItensNotaFiscalProduto(CodigoEmpresa As Integer, NumeroNF As Integer) As Talledex.UAU.Repositorio.ItensNotaFiscalProduto
        Dim itensNotasFiscaisProduto As New ClassesDeNegocio.NFSaida.ItensNotasFiscaisProduto
        Try
            ' CStr turns the integer into text so this overload can share the string-typed
            ' business call with BuscarItensNotaFiscalProdutoListaNF. For example, 1234 becomes
            ' "1234".
            Return itensNotasFiscaisProduto.BuscarItensNotaFiscalProduto(CodigoEmpresa, CStr(NumeroNF))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarItensNotaFiscalProdutoListaNF(CodigoEmpresa As Integer, NumeroNF As String) As Talledex.UAU.Repositorio.ItensNotaFiscalProduto
        Dim itensNotasFiscaisProduto As New ClassesDeNegocio.NFSaida.ItensNotasFiscaisProduto
        Try
            ' The string is forwarded as received, so the caller supplies it in the form the
            ' business method expects.
            Return itensNotasFiscaisProduto.BuscarItensNotaFiscalProduto(CodigoEmpresa, NumeroNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "NFSe"

    Public Function BuscarItensNotaFiscalServico(CodigoEmpresa As Integer, NumeroNF As Integer) As Talledex.UAU.Repositorio.ItensNotaFiscal
        Dim itensNotaFiscalServico As New ClassesDeNegocio.NFSaida.ItensNotaFiscalServico
        Try

            ' Item lookup for service notes, keyed the same way as the product version.
            Return itensNotaFiscalServico.BuscarItensNotaFiscalServico(CodigoEmpresa, NumeroNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarNFSEAdicionais(codEmpresa As Integer, numNF As Integer) As Talledex.UAU.Repositorio.NotasFiscais
        Dim notaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return notaFiscalSaida.BuscarNFSEAdicionais(codEmpresa, numNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' This overload adds codEmpresaEscr and forwards all three values to the matching
    ''' three-argument business method.
    ''' </summary>
    Public Function BuscarDadosNfseSubstituta(codEmpresa As Integer, codEmpresaEscr As Integer, numNF As Integer) As Talledex.UAU.Repositorio.NotasFiscais
        Dim notaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            Return notaFiscalSaida.BuscarDadosNfseSubstituta(codEmpresa, codEmpresaEscr, numNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarDadosNfseSubstituta(codEmpresa As Integer, numNF As Integer) As Repositorio.NotasFiscais
        Dim notaFiscalSaida As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        Try
            ' The two-argument form calls the business overload that has no codEmpresaEscr.
            Return notaFiscalSaida.BuscarDadosNfseSubstituta(codEmpresa, numNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the Status_nfe column of entry notes whose status is not 1, then returns the loaded
    ''' repository object rather than a list.
    ''' </summary>
    Public Function BuscarNfPendentesComFiltro(filtro As String) As Repositorio.NotasFiscaisEnt
        Dim nota As New Talledex.UAU.Repositorio.NotasFiscaisEnt
        Dim defaultView As New StringBuilder()

        Try
            defaultView.AppendLine("SELECT Status_nfe
                               FROM NotasFiscaisEnt
                               WHERE Status_nfe <> 1 ")

            ' When filtro is Nothing or empty, the base query runs alone. Otherwise the text goes
            ' on a new line after the WHERE clause, so it must start with something that continues
            ' the statement, such as "AND ..." or "ORDER BY ...".
            If (Not String.IsNullOrEmpty(filtro)) Then
                ' Formatting with "{0}" returns filtro unchanged, so the text is appended
                ' verbatim.
                defaultView.AppendLine(String.Format("{0}", filtro))
            End If

            nota.loadDefaultView(defaultView.ToString())

            Return nota
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function BuscarDataCadNF(NumNf As Integer) As Repositorio.NotasFiscais
        Dim nota As New Talledex.UAU.Repositorio.NotasFiscais
        Dim defaultView As String

        Try
            ' Filters only by Num_nf, with no company condition. The caller reads DataCad_nf from
            ' the object's DefaultView.
            defaultView = String.Format(
                    "SELECT DataCad_nf
                    FROM NotasFiscais
                    WHERE Num_nf = {0}",
                    NumNf
            )
            ' loadDefaultView runs the query and fills the repository object that is returned.
            nota.loadDefaultView(defaultView)
            Return nota
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Obtêm o ambiente de emissão da nota fiscal de serviço.
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="numNf"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuscarAmbienteEmissaoNFSe(codEmpresa As Integer, numNf As Integer) As Byte
        ' The NotasFiscais repository is used only to run a query against NotaFiscalServElet. Its
        ' own table plays no part.
        Dim notaFiscalSaida As New Repositorio.NotasFiscais
        Dim sqlBuilder As New StringBuilder

        Try
            sqlBuilder.AppendLine("SELECT NotaFiscalServElet.AmbienteEmissao_nfse")
            sqlBuilder.AppendLine("FROM NotaFiscalServElet")
            sqlBuilder.AppendLine(String.Format("WHERE Empresa_nfse = {0} ", codEmpresa))
            ' The leading space keeps " AND" apart from the previous line's text.
            sqlBuilder.AppendLine(String.Format(" AND NumNf_nfse = {0} ", numNf))

            notaFiscalSaida.loadDefaultView(sqlBuilder.ToString())

            Dim bytResultado As Integer = 0

            ' A missing service-invoice row gives environment 0. Otherwise the stored
            ' AmbienteEmissao_nfse is converted with CByte; a stored 2 returns 2, and a value
            ' outside 0–255 makes CByte throw an OverflowException.
            If notaFiscalSaida.RowCount <= 0 Then
                bytResultado = 0
            Else
                bytResultado = CByte(notaFiscalSaida.DefaultView.Fields("AmbienteEmissao_nfse").Value)
            End If

            ' The Integer holding the result is narrowed back to Byte for the return type.
            Return CByte(bytResultado)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o Lote contêm notas já processadas como DPS.
    ''' </summary>
    Public Function VerificarSeLoteContemDPSProcessado(numeroLote As Integer, empresa As Integer) As Boolean
        ' Performs an existence check. It returns True when at least one note sent in the lot for
        ' that company has NumNfAux_nf different from '0'.
        Dim notaFiscalSaida As New Repositorio.NotasFiscais
        Dim sqlBuilder As New StringBuilder

        Try
            sqlBuilder.AppendLine("SELECT 1")
            sqlBuilder.AppendLine("FROM NotaFiscalEnvio")
            sqlBuilder.AppendLine("INNER JOIN NotasFiscais")
            sqlBuilder.AppendLine("  ON NotasFiscais.Num_nf = NotaFiscalEnvio.NumNf_nfev")
            sqlBuilder.AppendLine("  AND NotasFiscais.Empresa_nf = NotaFiscalEnvio.Empresa_nfev")
            sqlBuilder.AppendLine("INNER JOIN NotaFiscalLoteRPSNfse")
            sqlBuilder.AppendLine("  ON NotaFiscalLoteRPSNfse.Num_nflt = NotaFiscalEnvio.NumNflt_nfev")
            ' AppendFormat adds no line break, so the WHERE and both AND conditions end up on one
            ' line. The leading spaces keep the clauses separate, and the AppendLine on the last
            ' condition ends the line.
            sqlBuilder.AppendFormat("WHERE NotaFiscalEnvio.NumNflt_nfev = {0}", numeroLote)
            sqlBuilder.AppendFormat(" AND NotaFiscalEnvio.Empresa_nfev = {0}", empresa)
            sqlBuilder.AppendLine(" AND NumNfAux_nf <> '0'")

            notaFiscalSaida.loadDefaultView(sqlBuilder.ToString())

            ' Any row is enough; the selected value 1 is never read.
            Return notaFiscalSaida.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o Lote contêm apenas notas não processadas.
    ''' </summary>
    Public Function VerificarSeLoteContemDPSNaoProcessado(numeroLote As Integer, empresa As Integer) As Boolean
        ' Counterpart of VerificarSeLoteContemDPSProcessado that matches rows whose NumNfAux_nf
        ' equals '0'. It returns True as soon as one such row exists, so a lot holding both kinds
        ' of note makes both functions return True.
        Dim notaFiscalSaida As New Repositorio.NotasFiscais
        Dim sqlBuilder As New StringBuilder

        Try
            sqlBuilder.AppendLine("SELECT 1 ")
            sqlBuilder.AppendLine("FROM NotaFiscalEnvio ")
            sqlBuilder.AppendLine("INNER JOIN NotasFiscais ")
            sqlBuilder.AppendLine("  ON NotasFiscais.Num_nf = NotaFiscalEnvio.NumNf_nfev ")
            sqlBuilder.AppendLine("  AND NotasFiscais.Empresa_nf = NotaFiscalEnvio.Empresa_nfev ")

            sqlBuilder.AppendLine("INNER JOIN NotaFiscalLoteRPSNfse ")
            sqlBuilder.AppendLine("  ON NotaFiscalLoteRPSNfse.Num_nflt = NotaFiscalEnvio.NumNflt_nfev ")
            ' The trailing space here and the leading space on the next condition keep the
            ' generated WHERE text valid.
            sqlBuilder.AppendFormat("WHERE NotaFiscalEnvio.NumNflt_nfev = {0} ", numeroLote)

            sqlBuilder.AppendFormat(" AND NotaFiscalEnvio.Empresa_nfev = {0} ", empresa)

            ' NumNfAux_nf is compared as the text '0', matching the string comparison in the
            ' processed-lot check.
            sqlBuilder.AppendLine(" AND NumNfAux_nf = '0' ")

            notaFiscalSaida.loadDefaultView(sqlBuilder.ToString())

            Return notaFiscalSaida.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets SituacaoLote_nflr on every NotaFiscalLoteRPSRet row with the given lot number. There is
    ''' no company filter, and the write runs in the current thread's transaction.
    ''' </summary>
    Public Sub AtualizarSituacaoLoteRPSDPS(numeroLote As Integer, novaSituacao As Integer)
        Dim tx As TransactionMgr = Nothing
        Dim notaFiscalSaida As New Repositorio.NotasFiscais
        Dim sqlBuilder As New StringBuilder

        Try
            ' The manager is fetched before the SQL is built so the Catch block has a transaction
            ' to roll back.
            tx = TransactionMgr.ThreadTransactionMgr

            sqlBuilder.AppendLine("UPDATE NotaFiscalLoteRPSRet ")
            sqlBuilder.AppendFormat("SET SituacaoLote_nflr = {0} ", novaSituacao)
            sqlBuilder.AppendFormat("WHERE NotaFiscalLoteRPSRet.NumNflt_nflr = {0} ", numeroLote)

            ' The transaction is opened only after the SQL text is complete, so it covers only the
            ' single ExecuteSql call, which takes no parameters.
            tx.BeginTransaction()
            notaFiscalSaida.ExecuteSql(sqlBuilder.ToString(), Nothing)
            tx.CommitTransaction()
        Catch ex As Exception
            ' The update is rolled back before the original exception is rethrown, so a failed
            ' ExecuteSql or commit leaves no partial change from this call.
            tx.RollbackTransaction()

            Throw
        End Try
    End Sub

End Class
