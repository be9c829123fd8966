' Groups the data operations for payment processes: deleting one process item along with the
' records that reference it, looking up process headers, parameters, installments, measurement
' links and surcharge/discount rows by key, generating the next process number, and saving
' headers, parameters, installments and items. Most lookups create a fresh data object, load it by
' primary key or by Where filters, and return it so the caller can test RowCount. The save
' routines first call the matching key lookup, then choose Insert or Alter from its row count, so
' they behave as upserts. Every Catch block rethrows the exception unchanged, so callers receive
' the original exception.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Data

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Deletes dependents before the item itself, in this order: advance/contract links, reused
    ''' simulated-item links, stock entries, stock records with their locations, delivery history
    ''' (cancelled rather than deleted), temporary stock, order-item links and finally the item. The
    ''' returned result always has Sucesso True, because any failure surfaces as an exception
    ''' instead.
    ''' </summary>
    Public Function ExcluirItemProcessoPagamento(infoItensProc As Itens_ProcInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim Ger As New GerItensProc
        Dim GerEstoque As New GerEstoque
        Dim dadosEntrada As New Entrada
        Dim dadosEstoque As New FEstoque
        Dim dadosLocalInsEstoque As New LocalInsEstoque
        Dim dadosHistoricoEntrega As New HistoricoEntrega
        Dim infoHistoricoEntrega As New HistoricoEntregaInfo
        Dim dadosAdContSi As New AdContSi
        Dim GerContatos As New GerContratos
        Dim GerItensSimuladosConf As New GerItensSimuladosConf
        Dim GerItensPedidos As New GerItensPedidos
        Try

            resultado.Sucesso = True

            'Se encontrar entrada de estoque por proc\obra\empresa use excluirentrada no geren (tem que excluir de histentrega, matec, entrada, fmovest, itenspedest,itenspedestrep)
            'Excluir da tabela LocalEst e Fest

            dadosAdContSi = GerContatos.ConsultarAdContSiPorItemProcesso(infoItensProc.Empresa_item, infoItensProc.ObraProc_Item, infoItensProc.NumProc_Item, infoItensProc.CodInsProc_Item)
            ' Each AdContSi row matching the item's company, work, process and input code first
            ' loses its link to the contract measurement advance, and only then is the row itself
            ' deleted.
            While Not dadosAdContSi.DefaultView.EOF
                GerContatos.ExcluirVinculoAdContSiMedDoAdiantamentoContrato(dadosAdContSi.Empresa_AdSi, dadosAdContSi.NumContrato_AdSi, dadosAdContSi.Num_AdSi)
                GerContatos.ExcluirAdContSi(dadosAdContSi.GetInfoData)
                dadosAdContSi.MoveNext()
            End While

            ' Both calls use the same four-part item key; the link to the reusing process is
            ' cleared before the reused Si item row.
            GerItensSimuladosConf.ExcluirProcessoVinculadoItemProcReaproveitado(infoItensProc.Empresa_item, infoItensProc.ObraProc_Item, infoItensProc.NumProc_Item, infoItensProc.CodInsProc_Item)
            GerItensSimuladosConf.ExcluirSiItemProcessoReaproveitado(infoItensProc.Empresa_item, infoItensProc.ObraProc_Item, infoItensProc.NumProc_Item, infoItensProc.CodInsProc_Item)

            dadosEntrada = GerEstoque.ConsultarEntradaEstoquePorItemProcesso(infoItensProc)
            ' Each stock entry found for the item goes through ExcluirEntrada one row at a time,
            ' advancing with MoveNext until EOF.
            While Not dadosEntrada.DefaultView.EOF
                GerEstoque.ExcluirEntrada(dadosEntrada.GetInfoData)
                dadosEntrada.MoveNext()
            End While

            dadosEstoque = GerEstoque.ConsultarEstoquePorItemProcesso(infoItensProc)
            While (Not dadosEstoque.DefaultView.EOF)
                ' For every stock record, its location rows are loaded and deleted before the
                ' stock record, so no location row outlives its parent.
                dadosLocalInsEstoque = GerEstoque.ConsultarLocalInsEstoquePorEstoque(dadosEstoque.GetInfoData)
                While (Not dadosLocalInsEstoque.DefaultView.EOF)
                    GerEstoque.ExcluirLocalInsEstoque(dadosLocalInsEstoque.GetInfoData)
                    dadosLocalInsEstoque.MoveNext()
                End While
                GerEstoque.ExcluirFEstoque(dadosEstoque.GetInfoData)
                dadosEstoque.MoveNext()
            End While

            dadosHistoricoEntrega = GerEstoque.ConsultarHistoricoEntregaPorItemProcesso(infoItensProc)
            While (Not dadosHistoricoEntrega.DefaultView.EOF)
                ' Delivery history rows are kept but rewritten as fully cancelled: for example, a
                ' row with Qtde_Hen 10 is saved with QtdeCancelada_Hen 10.
                infoHistoricoEntrega = dadosHistoricoEntrega.GetInfoData()
                infoHistoricoEntrega.QtdeCancelada_Hen = dadosHistoricoEntrega.Qtde_Hen
                GerEstoque.GravarHistoricoEntrega(infoHistoricoEntrega)
                dadosHistoricoEntrega.MoveNext()
            End While
            ' Temporary stock is cleared by the same company, work, process and input key used
            ' above.
            GerEstoque.ExcluirEstoqueTempPorItemProcesso(infoItensProc.Empresa_item, infoItensProc.ObraProc_Item, infoItensProc.NumProc_Item, infoItensProc.CodInsProc_Item)

            'Excluir os dados da tabelas item-pedido estoque-> configuração
            GerItensPedidos.ExcluirItemPedProcessoPorItemProcesso(infoItensProc.Empresa_item, infoItensProc.ObraProc_Item, infoItensProc.NumProc_Item, infoItensProc.CodInsProc_Item)

            ' The item row is removed last, only after every dependent table has been cleared.
            Ger.ExcluirItensProc(infoItensProc)

            Return resultado

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace.
            Throw
        End Try
    End Function

#Region "BuscarProcessoPagamento()"

    ''' <summary>
    ''' Returns the header's TipoDoc_Proc, or 0 when no Dados_Proc row exists for the key; the Short
    ''' company is widened to Integer for the lookup.
    ''' </summary>
    Public Function BuscarTipoProcessoPagamento(empresa As Short, obra As String, processo As Integer) As Integer

        Dim dadosDadosProc As New Dados_Proc
        Dim retorno As Integer = 0
        Try

            dadosDadosProc = Me.ConsultarDadosProcPorChave(empresa, obra, processo)
            If dadosDadosProc.RowCount > 0 Then
                retorno = dadosDadosProc.TipoDoc_Proc
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The primary key is passed as company, process, work, which differs from this method's
    ''' parameter order; callers go through this wrapper instead of repeating that order.
    ''' </summary>
    Public Function ConsultarDadosProcPorChave(Empresa As Integer, Obra As String, Processo As Integer) As Dados_Proc
        Try
            Dim retorno As New Dados_Proc
            retorno.LoadByPrimaryKey(Empresa, Processo, Obra)
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Only the series takes part in the lookup; the Empresa argument is not used.
    ''' </summary>
    Public Function ConsultarSerieValidasNFPorChave(Empresa As Integer, serie As String) As SeriesValidasNF
        Try
            Dim retorno As New SeriesValidasNF
            retorno.LoadByPrimaryKey(serie)
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Filters by model number, and adds AtInat_mnf = 0 to the filter only when somenteAtivas is
    ''' True.
    ''' </summary>
    Public Function ConsultarModeloNfPorChave(numeroModelo As Integer, somenteAtivas As Boolean) As ModeloNF
        Try
            Dim retorno As New ModeloNF
            retorno.Where.Num_mnf.Value = numeroModelo
            If somenteAtivas Then
                retorno.Where.AtInat_mnf.Value = 0
            End If
            retorno.Query.Load()

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the installment exists either as a Parc_Proc row or in ContasPagas for the
    ''' same key; the Parc_Proc check runs first and short-circuits.
    ''' </summary>
    Public Function ExisteParcelaPorProcessoEChave(Empresa As Integer, Obra As String, Processo As Integer, Parcela As Integer) As Boolean
        Try

            Dim dadosParcProc As New Parc_Proc
            Dim dadosContasPagas As New ContasPagas

            'Verifica se o processo ja foi gerado
            dadosParcProc = Me.ConsultarParcProcPorChave(Empresa, Obra, Processo, Parcela)
            If dadosParcProc.RowCount > 0 Then
                Return True
            End If

            'Verifica se o processo ja foi gerado
            dadosContasPagas = Me.ConsultarContasPagas(Empresa, Obra, Processo, Parcela, 0)
            If dadosContasPagas.RowCount > 0 Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' A process counts as existing if it has a Dados_Proc header or any ContasPagas row, whatever
    ''' its status (StatusContasPagas.Ambos).
    ''' </summary>
    Public Function ExisteProcessoPorChave(Empresa As Integer, Obra As String, Processo As Integer) As Boolean
        Try

            Dim dadosDadosProc As New Dados_Proc
            Dim dadosContasPagas As New ContasPagas

            'Verifica se o processo ja foi gerado
            dadosDadosProc = Me.ConsultarDadosProcPorChave(Empresa, Obra, Processo)
            If dadosDadosProc.RowCount > 0 Then
                Return True
            End If

            'Verifica se o processo ja foi gerado
            dadosContasPagas = Me.ConsultarContasPagas(Empresa, Obra, Processo, StatusContasPagas.Ambos, 0)
            If dadosContasPagas.RowCount > 0 Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' When no Dados_Proc header exists, a header is built from the ContasPagas row current after
    ''' loading and added to the returned object with AddNew; this method never calls Insert.
    ''' Callers therefore see RowCount 1 in either case.
    ''' </summary>
    Public Function ConsultarDadosProcessoPorChave(Empresa As Integer, Obra As String, Processo As Integer) As Dados_Proc
        Try

            Dim dadosDadosProc As New Dados_Proc
            dadosDadosProc.LoadByPrimaryKey(Empresa, Processo, Obra)

            If dadosDadosProc.RowCount = 0 Then
                Dim dadosContasPagas As New ContasPagas
                dadosContasPagas.Where.Empresa_pag.Value = Empresa
                dadosContasPagas.Where.ObraProc_Pag.Value = Obra
                ' The filter has no installment number, so several ContasPagas rows may load; the
                ' header fields come from whichever one is current.
                dadosContasPagas.Where.NumProc_Pag.Value = Processo
                dadosContasPagas.Query.Load()
                If dadosContasPagas.RowCount > 0 Then
                    Dim infoDadosProc As New Dados_ProcInfo
                    infoDadosProc.Empresa_proc = dadosContasPagas.Empresa_pag
                    infoDadosProc.Obra_Proc = dadosContasPagas.ObraProc_Pag
                    infoDadosProc.Num_Proc = dadosContasPagas.NumProc_Pag
                    infoDadosProc.CodForn_Proc = dadosContasPagas.CodForn_Pag
                    infoDadosProc.CodMed_Proc = dadosContasPagas.CodMed_Pag
                    infoDadosProc.CategProc_proc = dadosContasPagas.CategProc_Pag
                    infoDadosProc.Contrato_Proc = dadosContasPagas.Contrato_Pag
                    infoDadosProc.Data_Proc = dadosContasPagas.DataProc_Pag
                    infoDadosProc.EmpFatura_Proc = dadosContasPagas.EmpFatura_Pag
                    infoDadosProc.EmpPaga_Proc = dadosContasPagas.EmpPaga_Pag
                    infoDadosProc.IntExt_Proc = dadosContasPagas.IntExt_Pag
                    infoDadosProc.NumCot_Proc = dadosContasPagas.NumCot_Pag
                    infoDadosProc.NumEnt_Proc = dadosContasPagas.NumEnt_Pag
                    infoDadosProc.ObrFiscal_Proc = dadosContasPagas.ObrFiscal_Pag
                    infoDadosProc.OrdemCompra_Proc = dadosContasPagas.OrdemCompra_Pag
                    ' The document type is copied from TipoProc_Pag, whose name differs from the
                    ' target field.
                    infoDadosProc.TipoDoc_Proc = dadosContasPagas.TipoProc_Pag
                    infoDadosProc.User_Proc = dadosContasPagas.User_Pag
                    infoDadosProc.Anexos_proc = dadosContasPagas.Anexos_pag
                    dadosDadosProc.AddNew(infoDadosProc)
                End If
            End If

            Return dadosDadosProc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every item of the process, filtered by company, process number and work.
    ''' </summary>
    Public Function ConsultarItensProcPorProcesso(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer) As Itens_Proc
        Dim retorno As New Itens_Proc
        Try

            With retorno
                .Where.Empresa_item.Value = codigoEmpresa
                .Where.NumProc_Item.Value = numeroProcesso
                .Where.ObraProc_Item.Value = codigoObra

                .Query.Load()
            End With

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "GerarProximoNumeroProcessoPagamento()"

    ''' <summary>
    ''' The number series is kept per company under the key "PROC_PAG" followed by the work code;
    ''' for example, work "001" uses "PROC_PAG001". The generated value is converted to Integer.
    ''' </summary>
    Public Function GerarProximoNumeroProcessoPagamento(empresa As Short, obra As String) As Integer
        Dim gerNumControl As New Comp.GerNumControl
        Try
            Dim numeroProcesso As Integer
            Dim obraProc As String

            obraProc = "PROC_PAG" & obra
            numeroProcesso = Convert.ToInt32(gerNumControl.GeraNumControl(obraProc, empresa))
            Return numeroProcesso

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Rotinas de inserção e vinculos com histórico do processo"

    ''' <summary>
    ''' Upsert: a header found by company, work and process is altered; otherwise it is inserted.
    ''' </summary>
    Public Sub InserirDadosProc(infoDadosProc As Dados_ProcInfo)
        Try
            Dim dadosDadosProc As Dados_Proc
            dadosDadosProc = Me.ConsultarDadosProcPorChave(infoDadosProc.Empresa_proc, infoDadosProc.Obra_Proc, infoDadosProc.Num_Proc)
            If dadosDadosProc.RowCount = 0 Then
                dadosDadosProc.Insert(infoDadosProc)
            Else
                dadosDadosProc.Alter(infoDadosProc)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same upsert pattern as InserirDadosProc, applied to the process parameter row.
    ''' </summary>
    Public Sub InserirDadosProcParam(infoDadosProcParam As DadosProcParamInfo)
        Try
            Dim dadosDadosProcParam As DadosProcParam
            dadosDadosProcParam = Me.ConsultarDadosProcParamPorChave(infoDadosProcParam.Empresa_ProcPar, infoDadosProcParam.Obra_ProcPar, infoDadosProcParam.NumProc_ProcPar)
            If dadosDadosProcParam.RowCount = 0 Then
                dadosDadosProcParam.Insert(infoDadosProcParam)
            Else
                dadosDadosProcParam.Alter(infoDadosProcParam)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The primary key is passed as company, process, work.
    ''' </summary>
    Public Function ConsultarDadosProcParamPorChave(Empresa As Integer, Obra As String, Processo As Integer) As DadosProcParam
        Try

            Dim resultado As New DadosProcParam
            resultado.LoadByPrimaryKey(Empresa, Processo, Obra)
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' chaveProcessos is untyped and converted to a string. Single quotes are doubled before it is
    ''' embedded in the SQL literal handed to Fn_ListEmpObrNum with a comma separator. Parameter
    ''' rows are kept only where company, work and process match that function's Empresa, Obra and
    ''' Numero columns.
    ''' </summary>
    Public Function ConsultarDadosProcParamPorChaveProcessos(chaveProcessos) As DadosProcParam
        Try

            Dim resultado As New DadosProcParam
            Dim sql = String.Format("SELECT * FROM DadosProcParam 
                    INNER JOIN Fn_ListEmpObrNum ('{0}', ',' ) AS EmpresaObraProc ON Empresa_ProcPar = Empresa AND Obra_ProcPar = Obra AND NumProc_ProcPar = Numero            ",
                    Convert.ToString(chaveProcessos).Replace("'", "''"))
            resultado.CarregarConsulta(sql)
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when a parameter row exists and ApropDataPgto_procpar is non-null and
    ''' True; a missing row or a null flag both give False.
    ''' </summary>
    Public Function VerificarApropDataPagto(Empresa As Integer, Obra As String, Processo As Integer) As Boolean
        Try
            Dim resultado As DadosProcParam
            resultado = ConsultarDadosProcParamPorChave(Empresa, Obra, Processo)
            If resultado.RowCount = 0 Then
                Return False 'Se processo não estiver no DadosProcParam então não tem necessidade gravar proc para pauta
            End If
            If Not resultado.IsColumnNull("ApropDataPgto_procpar") AndAlso resultado.ApropDataPgto_procpar Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves each item under the given process only if the process header exists. Saving stops at
    ''' the first item whose result is unsuccessful, and that result is returned as is.
    ''' </summary>
    Public Function GravarItensProcessoPagamento(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, listaItens As List(Of ItensProcessoPagamento)) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim ger As New GerItensProc
        Try
            Dim dadosProc As Dados_Proc

            resultado.Sucesso = True
            dadosProc = ConsultarDadosProcPorChave(codigoEmpresa, codigoObra, numeroProcesso)
            If dadosProc.RowCount > 0 Then
                ' The process number is stamped onto every item before saving, overriding any
                ' value it carried. An empty list saves nothing and still reports success.
                For Each item In listaItens
                    item.Itens_proc.NumProc_Item = numeroProcesso
                    resultado = ger.GravarItensProc(item.Itens_proc)
                    If (Not resultado.Sucesso) Then
                        Return resultado
                    End If
                Next
            Else
                ' For a missing header, the message is set here, and the check below turns it into
                ' Sucesso False.
                resultado.Mensagem = String.Format("O processo {0} Não foi encontrado!", numeroProcesso.ToString())
            End If
            ' Success is recomputed from the message: an empty or blank Mensagem means success.
            ' For example, a missing process 42 leaves "O processo 42 Não foi encontrado!" and
            ' Sucesso False.
            resultado.Sucesso = resultado.Mensagem.Trim = ""
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upsert of an installment, keyed by company, work, process and installment number.
    ''' </summary>
    Public Sub InserirParcProc(infoParcProc As Parc_ProcInfo)
        Try
            Dim dadosParcProc As Parc_Proc
            dadosParcProc = Me.ConsultarParcProcPorChave(infoParcProc.Empresa_proc, infoParcProc.Obra_Proc, infoParcProc.Num_Proc, infoParcProc.NumParc_Proc)
            If dadosParcProc.RowCount = 0 Then
                dadosParcProc.Insert(infoParcProc)
            Else
                dadosParcProc.Alter(infoParcProc)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The primary key order here is company, installment, process, work.
    ''' </summary>
    Public Function ConsultarParcProcPorChave(Empresa As Integer, Obra As String, Processo As Integer, numeroParcela As Integer) As Parc_Proc
        Try
            Dim resultado As New Parc_Proc
            resultado.LoadByPrimaryKey(Empresa, numeroParcela, Processo, Obra)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every installment of the process, unlike ConsultarParcProcPorChave, which returns at
    ''' most one.
    ''' </summary>
    Public Function ConsultarDadosParcProc(Empresa As Integer, Obra As String, Processo As Integer) As Parc_Proc
        Try
            Dim resultado As New Parc_Proc
            resultado.Where.Empresa_proc.Value = Empresa
            resultado.Where.Obra_Proc.Value = Obra
            resultado.Where.Num_Proc.Value = Processo
            resultado.Query.Load()

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The key has no work; it is ordered as measurement, contract, company, installment, process.
    ''' </summary>
    Public Function ConsultarParcProcMedicaoPorChave(Empresa As Integer, Contrato As Integer, Medicao As Integer, Processo As Integer, numeroParcela As Integer) As ParcProcMedicao
        Try
            Dim resultado As New ParcProcMedicao
            resultado.LoadByPrimaryKey(Medicao, Contrato, Empresa, numeroParcela, Processo)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The integer arguments are interpolated directly into the SQL text. As with the key lookup,
    ''' there is no work filter.
    ''' </summary>
    Public Function ConsultarParcProcMedicaoPorParcela(empresa As Integer, processo As Integer, numeroParcela As Integer, contrato As Integer, medicao As Integer) As ParcProcMedicao
        Dim resultado As New ParcProcMedicao
        Try
            resultado.loadDefaultView($" SELECT * FROM parcProcMedicao WHERE Empresa_Proc = {empresa} AND Num_Proc = {processo} AND NumParc_Proc = {numeroParcela} AND Contrato_Proc = {contrato} AND CodMed_Proc = {medicao}")
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns only measurement links whose contract exists (joined on company and contract code)
    ''' and whose installment exists in Parc_Proc for the same company, process and installment
    ''' number.
    ''' </summary>
    Public Function ConsultarParcProcMedicaoPorProcesso(Empresa As Integer, Processo As Integer, Obra As String) As ParcProcMedicao
        Try

            Dim resultado As New ParcProcMedicao
            With resultado
                .Joins.Add("Contratos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Contratos").Empresa_Proc.JoinColumn = "Empresa_cont"
                .Joins("Contratos").Contrato_Proc.JoinColumn = "Cod_cont"

                .Joins.Add("Parc_Proc", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Parc_Proc").Empresa_Proc.JoinColumn = "Empresa_proc"
                .Joins("Parc_Proc").Num_Proc.JoinColumn = "Num_Proc"
                .Joins("Parc_Proc").NumParc_Proc.JoinColumn = "NumParc_Proc"
                ' The Parc_Proc join also requires Obra_Proc to equal the contract's Obra_cont, so
                ' the installment's work must match the contract's work.
                .Joins("Parc_Proc").AddJoinCondition(.Joins("Contratos"),
                                                     Contratos.Parameters.Obra_cont,
                                                     WhereParameter.Operand.Equal).JoinColumn = "Obra_Proc"

                .Where.Empresa_Proc.Value = Empresa
                .Where.Num_Proc.Value = Processo
                ' The work filter is added as a raw Obra_Proc VarChar parameter next to the typed
                ' company and process filters.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_,
                                           " Obra_Proc ",
                                           SqlDbType.VarChar, WhereParameter.Operand.Equal,
                                           Obra)
                .Query.Load()

            End With

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Rotinas de consulta dos acrescimos/descontos"

    ''' <summary>
    ''' The primary key order is company, surcharge/discount number, installment, process, work,
    ''' mode.
    ''' </summary>
    Public Function ConsultarAcrescDescProcPorChave(empresa As Integer, obra As String, processo As Integer, parcela As Integer, numeroAcd As Integer, modo As Integer) As AcrescDesc_Proc
        Try
            Dim res As New AcrescDesc_Proc

            res.LoadByPrimaryKey(empresa, numeroAcd, parcela, processo, obra, modo)

            Return res
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


End Class
