' Validates a delivery follow-up for a purchase process before it is recorded.
' ValidarDadosAcompEntrega is the entry point: it checks that the loaded process data is complete,
' then runs a chain of rule checks. Each check returns a ResultadoExecucao whose Mensagem is
' appended to one text, and success means that text is empty once line breaks are removed. Several
' checks read the class-level flags _acompanhaResto, _possuiPrecoMenor, _possuiPrecoMaior,
' _possuiQuantidadeAcompMaior and _descartaResto, which this code never assigns, so they must
' already describe the current follow-up. A separate automatic-flow check stops at its first
' failure.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data

Partial Public Class GerAcompEntrega

    ''' <summary>
    ''' When acompWeb is True, the new-date and central-warehouse checks are skipped and some price
    ''' and quantity rules inside the other checks are relaxed. Any exception from a sub-check is
    ''' rethrown unchanged.
    ''' </summary>
    Public Function ValidarDadosAcompEntrega(ByVal itens As List(Of ItemAcompanhado), ByVal dadosProcesso As ProcessoAcompanhamento, Optional ByVal acompWeb As Boolean = False) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim mensagens As String = ""
        Dim mensAux As String = ""
        Try
            Validar(itens)

            ' The process counts as missing or inconsistent if it has neither SI rows nor
            ' linked-process rows, or if the header or parameter row is absent. This early return
            ' leaves Sucesso unset.
            If (dadosProcesso.itemProcSI.RowCount = 0 And dadosProcesso.procVinc.RowCount = 0) OrElse dadosProcesso.dadosProc.RowCount = 0 OrElse dadosProcesso.dadosProcPar.RowCount = 0 Then
                retorno.Mensagem = "Os dados do processo não foram encontrados ou estão inconsistentes, talvez alguma ação foi realizada por um outro usuário, verifique."
                Return retorno
            End If

            Dim empresa As Integer = dadosProcesso.dadosProc.Empresa_proc
            Dim obra As String = dadosProcesso.dadosProc.Obra_Proc
            Dim processo As Integer = dadosProcesso.dadosProc.Num_Proc

            If Not acompWeb Then
                mensagens &= ValidarDataNovoProcessoAcompEntrega(empresa, obra, processo, itens).Mensagem
            End If

            mensagens &= ValidarProcAdiantamentoAcompEntrega(empresa, obra, processo, itens, dadosProcesso, acompWeb).Mensagem
            mensagens &= ValidarProcMedicaoAcompEntrega(dadosProcesso, acompWeb).Mensagem
            If Not acompWeb Then
                mensagens &= ValidarProcAlmoxarifadoCentralAcompEntrega(empresa, obra, processo).Mensagem
            End If

            ' The DVQ result is kept in mensAux so the discard-material check runs only when the
            ' parcels raised no DVQ message.
            mensAux = ValidarParcelasTemDVQ(empresa, obra, dadosProcesso.dadosProc.OrdemCompra_Proc, dadosProcesso.dadosProcPar.Adiantamento_ProcPar, False).Mensagem
            mensagens &= mensAux
            If String.IsNullOrEmpty(mensAux) Then
                mensagens &= ValidarMaterialDescarte(empresa, obra, processo, itens, dadosProcesso.dadosProcPar.Adiantamento_ProcPar).Mensagem
            End If

            mensagens &= ValidarSeTodosQuantidadesZeradas(itens, dadosProcesso.dadosProcPar.CasaDecQtde_ProcPar).Mensagem
            mensagens &= ValidarSaida(itens, dadosProcesso.dadosProcPar.Adiantamento_ProcPar).Mensagem
            mensagens &= ValidarSeProcPossuiRelAdmObra(empresa, obra, processo).Mensagem
            mensagens &= ValidarAvaliacaoFornecedor(empresa, obra, dadosProcesso.dadosProc.CodForn_Proc, processo, dadosProcesso.dadosProcPar.Adiantamento_ProcPar).Mensagem
            ' The FVM check is skipped for document types 26 and 4 and runs for every other type.
            If dadosProcesso.dadosProc.TipoDoc_Proc <> 26 And dadosProcesso.dadosProc.TipoDoc_Proc <> 4 Then
                mensagens &= ValidarFVMVinculadaAoInsumo(CShort(empresa), itens, True, dadosProcesso.dadosProcPar.Adiantamento_ProcPar).Mensagem
            End If

            ' Sub-check messages often end in line breaks, so they are removed before the empty
            ' test. For example, if the only text collected is vbCrLf & vbCrLf, it reduces to ""
            ' and the result counts as a success.
            retorno.Sucesso = mensagens.Replace(vbCrLf, "") = ""
            ' The collected text is added even when it is empty, so callers always receive a
            ' message field.
            retorno.AddMensagem(mensagens)

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Checks run in a fixed order: edit permission on ALACOMPENT, at least one stock item, a
    ''' purchase order number above zero, at least one SI row, and at least one fiscal document. The
    ''' first failure returns with its own message.
    ''' </summary>
    Private Function ValidarDadosAcompAutomatico(ByVal procAcomp As ProcessoAcompanhamento, ByVal qtdeItens As Integer, ByVal usuario As String) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim ge As New GerEmpresas
        Dim go As New GerObras
        Dim validaPerm As New ValidadePermissao

        Try
            ' Sucesso starts as True so that a process passing every check returns success without
            ' any further assignment.
            retorno.Sucesso = True
            validaPerm = New GerPermissoes().UsuarioPossuiPermissao(usuario, procAcomp.dadosProc.Empresa_proc, procAcomp.dadosProc.Obra_Proc, "ALACOMPENT", EnumPermissaoUAU.Alteracao)
            If Not validaPerm.TemPermissao Then
                retorno.Sucesso = False
                retorno.Mensagem = validaPerm.MensValidacao
                Return retorno
            End If

            If qtdeItens = 0 Then
                retorno.Sucesso = False
                ' Company and site descriptions are looked up only on failure paths, to name the
                ' process in the message.
                retorno.Mensagem = "Processo não possui nenhum item de estoque. Favor, entrar em contato com o suporte." & vbCrLf &
                    "Empresa: " & procAcomp.dadosProc.Empresa_proc & " - " & ge.ConsultarEmpresaChave(procAcomp.dadosProc.Empresa_proc).Desc_emp & vbCrLf &
                    "Obra: " & procAcomp.dadosProc.Obra_Proc & " - " & go.ConsultarObraChave(procAcomp.dadosProc.Empresa_proc, procAcomp.dadosProc.Obra_Proc).Descr_obr & vbCrLf &
                    "Processo: " & procAcomp.dadosProc.Num_Proc
                Return retorno
            End If

            If procAcomp.dadosProc.OrdemCompra_Proc <= 0 Then
                retorno.Sucesso = False
                retorno.Mensagem = "Processo não possui ordem de compra. Favor, entrar em contato com o suporte." & vbCrLf &
                    "Empresa: " & procAcomp.dadosProc.Empresa_proc & " - " & ge.ConsultarEmpresaChave(procAcomp.dadosProc.Empresa_proc).Desc_emp & vbCrLf &
                    "Obra: " & procAcomp.dadosProc.Obra_Proc & " - " & go.ConsultarObraChave(procAcomp.dadosProc.Empresa_proc, procAcomp.dadosProc.Obra_Proc).Descr_obr & vbCrLf &
                    "Processo: " & procAcomp.dadosProc.Num_Proc
                Return retorno
            End If

            If procAcomp.itemProcSI.RowCount = 0 Then
                retorno.Sucesso = False
                retorno.Mensagem = "Processo não possui SI's para os itens. Favor, entrar em contato com o suporte." & vbCrLf &
                    "Empresa: " & procAcomp.dadosProc.Empresa_proc & " - " & ge.ConsultarEmpresaChave(procAcomp.dadosProc.Empresa_proc).Desc_emp & vbCrLf &
                    "Obra: " & procAcomp.dadosProc.Obra_Proc & " - " & go.ConsultarObraChave(procAcomp.dadosProc.Empresa_proc, procAcomp.dadosProc.Obra_Proc).Descr_obr & vbCrLf &
                    "Processo: " & procAcomp.dadosProc.Num_Proc
                Return retorno
            End If

            If Not VerificarSeExisteNotaFiscal(procAcomp.dadosProc.Empresa_proc, procAcomp.dadosProc.Obra_Proc, procAcomp.dadosProc.Num_Proc) Then
                retorno.Sucesso = False
                retorno.Mensagem = "Deve ser informado ao menos um documento fiscal. " & vbCrLf &
                    "Empresa: " & procAcomp.dadosProc.Empresa_proc & " - " & ge.ConsultarEmpresaChave(procAcomp.dadosProc.Empresa_proc).Desc_emp & vbCrLf &
                    "Obra: " & procAcomp.dadosProc.Obra_Proc & " - " & go.ConsultarObraChave(procAcomp.dadosProc.Empresa_proc, procAcomp.dadosProc.Obra_Proc).Descr_obr & vbCrLf &
                    "Processo: " & procAcomp.dadosProc.Num_Proc
                Return retorno
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads Notfisc_Proc rows that match company, site and process, with all three filters joined
    ''' by AND. It returns True when at least one row exists.
    ''' </summary>
    Public Function VerificarSeExisteNotaFiscal(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal codProcesso As Integer) As Boolean
        Dim notfisc As New Notfisc_Proc
        Try
            With notfisc
                .Where.Empresa_proc.Value = codEmpresa
                .Where.Obra_Proc.Value = codObra
                .Where.Num_Proc.Value = codProcesso
                .Query.Load("AND")
            End With

            Return notfisc.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies only when the remaining quantity is being followed (_acompanhaResto). Otherwise it
    ''' returns success at once.
    ''' </summary>
    Private Function ValidarDataNovoProcessoAcompEntrega(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal codProcesso As Integer, ByVal itens As List(Of ItemAcompanhado)) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim gerInsumosGeral As New GerInsumosGeral
        Try
            If Not _acompanhaResto Then
                retorno.Sucesso = True
                Return retorno
            End If

            ' Mensagem is assigned, not appended, so after both loops it holds the text for the
            ' last item that matched.
            For Each item In itens.Where(Function(x) x.NovaDataEntrega = "" And x.AcompanhaRestante = True)
                retorno.Mensagem = "É necessário informar nova data de entrega para o item: " & item.ItensProcesso.CodInsProc_Item & " - " & gerInsumosGeral.BuscarDescrInsumosGeral(item.ItensProcesso.CodInsProc_Item) & vbCrLf & vbCrLf
            Next

            ' The blank-date case is excluded first, so CDate only parses filled dates. Today's
            ' date is compared without its time part, so a new date equal to today passes and
            ' yesterday fails.
            For Each item In itens.Where(Function(x) x.NovaDataEntrega <> "" AndAlso CDate(x.NovaDataEntrega) < (Format(Date.Now, "dd/MM/yyyy")) And x.AcompanhaRestante = True)
                retorno.Mensagem = "A nova data de entrega não pode ser inferior à data atual. Item:" & item.ItensProcesso.CodInsProc_Item & " - " & gerInsumosGeral.BuscarDescrInsumosGeral(item.ItensProcesso.CodInsProc_Item) & vbCrLf & vbCrLf
            Next

            ' In Visual Basic string comparison Nothing equals "", so an untouched Mensagem also
            ' yields success.
            retorno.Sucesso = (retorno.Mensagem = "")
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The rules apply only when the process has contract-advance rows. When acompWeb is set, the
    ''' parcel sum stays at zero and the quantity-equality and price-lower rules never fire.
    ''' </summary>
    Private Function ValidarProcAdiantamentoAcompEntrega(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal codProcesso As Integer, ByVal itens As List(Of ItemAcompanhado),
                                                         ByVal dadosProcesso As ProcessoAcompanhamento, Optional ByVal acompWeb As Boolean = False) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        Dim gerContratos As New GerContratos
        Dim gerInsumosGeral As New GerInsumosGeral
        Dim gerEstoque As New GerEstoque
        Dim adiant As New AdiantamentoContrato
        Dim valetAux As Double
        Try
            adiant = gerContratos.ConsultarAdiantamentoContrato(codEmpresa, codObra, codProcesso)

            If adiant.RowCount > 0 Then
                If Not acompWeb Then
                    ' Adds the addition and discount values over every parcel in the view. The
                    ' loop leaves that view positioned at its end.
                    While Not dadosProcesso.parcProc.DefaultView.EOF
                        valetAux += dadosProcesso.parcProc.AcrescParc_Proc + dadosProcesso.parcProc.DescParc_Proc
                        dadosProcesso.parcProc.DefaultView.MoveNext()
                    End While

                    ' With more than one advance row, or any parcel addition or discount, each
                    ' item's followed quantity must equal its process quantity exactly. For
                    ' example, one advance row and a sum of 0 skips this rule.
                    If adiant.RowCount > 1 Or valetAux > 0 Then
                        For Each item In itens.Where(Function(x) x.quantidadeAcompanhada <> x.ItensProcesso.QtdeProc_Item)
                            retorno.Mensagem = "A quantidade acompanhada não pode ser diferente da quantidade a ser entregue, pois o processo é um adiantamento de vários contratos ou possui descontos ou acréscimos. " & vbCrLf &
                        "Verifique o item: " & vbCrLf &
                        "* Empresa: " & item.ItensProcesso.Empresa_item & vbCrLf &
                        "* Obra: " & item.ItensProcesso.ObraProc_Item & vbCrLf &
                        "* Processo: " & item.ItensProcesso.NumProc_Item & vbCrLf &
                        "* Item do processos: " & item.ItensProcesso.CodInsProc_Item & " - " & gerInsumosGeral.BuscarDescrInsumosGeral(item.ItensProcesso.CodInsProc_Item) & vbCrLf
                        Next
                    End If
                End If

                ' This rule fires only when, at the same time, at least one short item drops its
                ' remainder and at least one short item keeps its remainder for a new process. It
                ' applies to web follow-ups as well.
                If itens.Where(Function(x) x.quantidadeAcompanhada < x.ItensProcesso.QtdeProc_Item And x.AcompanhaRestante = False).Count > 0 _
                    And itens.Where(Function(x) x.quantidadeAcompanhada < x.ItensProcesso.QtdeProc_Item And x.AcompanhaRestante = True).Count > 0 Then
                    Dim total As Double
                    While Not dadosProcesso.acrescDescProc.DefaultView.EOF
                        ' Only amounts in mode 0 are summed. Any positive total blocks the
                        ' follow-up, because the advance percentages per SI could not be
                        ' recalculated.
                        If dadosProcesso.acrescDescProc.Modo_acd = 0 Then 'SE MODO FOR REAL
                            total += dadosProcesso.acrescDescProc.Valor_acd
                        End If
                        dadosProcesso.acrescDescProc.DefaultView.MoveNext()
                    End While

                    If total > 0 Then
                        retorno.Mensagem = "Não será possível receber quantidade menor que a planejada para o novo processo, pois este processo é adiantamento de contrato e possui desconto normal." & vbCrLf &
                            "Dessa forma não será possível recalcular a valor percentual de cada SI de adiantamento no contrato." & vbCrLf & vbCrLf
                    End If
                End If

                If _possuiPrecoMenor AndAlso Not acompWeb AndAlso valetAux > 0 Then
                    retorno.Mensagem = "Não será possível receber com preço menor que o planejado, pois este processo é de adiantamento de contrato e possui desconto ou acréscimo."
                End If

                ' A changed price is rejected when more than one stock process shares the purchase
                ' order. The count comes from GerEstoque.
                If (_possuiPrecoMaior OrElse _possuiPrecoMenor) AndAlso Not acompWeb AndAlso gerEstoque.VerificarQtdeProcessosFEstoqueParaOC(codEmpresa, codObra, dadosProcesso.dadosProc.OrdemCompra_Proc) > 1 Then
                    retorno.Mensagem = "Não será possível receber com preço diferente do planejado, pois este processo é de adiantamento de contrato e há mais de um processo para a mesma ordem de compra."
                End If
            End If

            retorno.Sucesso = (retorno.Mensagem = "")
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Compares the value already linked in measurements with the value now being delivered, which
    ''' is total parcels minus total discounts. For example, 1000 already linked against parcels of
    ''' 1200 minus discounts of 300, giving 900, blocks a lower price because 1000 is greater than
    ''' 900.
    ''' </summary>
    Private Function ValidarProcAdiantamentoAcompEntrega(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal codProcesso As Integer, ByVal dadosProcesso As ProcessoAcompanhamento) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim gerContratos As New GerContratos
        Try
            If _possuiPrecoMenor Then
                Dim valorVinculadoEmMedicao As Double = gerContratos.ConsultarValorVinculadoEmMedicaoPorProcesso(codEmpresa, codObra, codProcesso)
                Dim valorVinculadoEntregando As Double = dadosProcesso.valorTotalParcelas(False) - dadosProcesso.valorTotalDescontos(False)

                If valorVinculadoEmMedicao > valorVinculadoEntregando Then
                    retorno.Mensagem = "Não será possível receber com preço menor que o planejado, pois este processo já está vinculado em medições."
                End If
            End If

            retorno.Sucesso = (retorno.Mensagem = "")

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A process counts as coming from a contract measurement only when both the measurement code
    ''' and the contract number are above zero. Each later matching rule overwrites the earlier
    ''' message, and the discard-remainder rule applies even on web.
    ''' </summary>
    Private Function ValidarProcMedicaoAcompEntrega(ByVal dadosProcesso As ProcessoAcompanhamento, Optional ByVal acompWeb As Boolean = False) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Try
            If dadosProcesso.dadosProc.CodMed_Proc > 0 And dadosProcesso.dadosProc.Contrato_Proc > 0 Then
                If _possuiQuantidadeAcompMaior AndAlso Not acompWeb Then
                    retorno.Mensagem = "A quantidade acompanhada não pode ser maior que a quantidade a ser entregue, pois este processo é decorrente de uma medição de contrato." & vbCrLf & vbCrLf
                End If

                If _descartaResto Then
                    retorno.Mensagem = "Não será possível receber quantidade menor que a planejada, pois este processo é decorrente de uma medição de contrato." & vbCrLf & vbCrLf
                End If

                If _possuiPrecoMaior AndAlso Not acompWeb Then
                    retorno.Mensagem = "Não será possível receber item com preço maior que o planejado, pois este processo é decorrente de uma medição de contrato." & vbCrLf & vbCrLf
                End If
            End If

            retorno.Sucesso = (retorno.Mensagem = "")

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ValidarProcAlmoxarifadoCentralAcompEntrega(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal codProcesso As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        ' The process key is copied into a TransfAlmoxCentralInfo, which is the input the
        ' central-warehouse lookup expects.
        Dim transfAux As New TransfAlmoxCentralInfo
        Dim gerAlmoxCentral As New GerAlmoxCentral
        Try
            transfAux.Empresa_ItemAlmC = codEmpresa
            transfAux.ObraProc_ItemAlmC = codObra
            transfAux.NumProc_ItemAlmC = codProcesso

            ' Greater followed quantities and higher prices are rejected only when the lookup
            ' reports success for this process. When the rules both match, the price message
            ' replaces the quantity one.
            If gerAlmoxCentral.VerificarProcessoAlmoxarifadoCentral(transfAux).Sucesso Then
                If _possuiQuantidadeAcompMaior Then
                    retorno.Mensagem = "A quantidade acompanhada não pode ser maior que a quantidade a ser entregue, pois este processo é decorrente de uma transação no almoxarifado central." & vbCrLf & vbCrLf
                End If

                If _possuiPrecoMaior Then
                    retorno.Mensagem = "Não será possível receber item com preço maior que o planejado, pois este processo é decorrente de uma transação no almoxarifado central." & vbCrLf & vbCrLf
                End If
            End If

            retorno.Sucesso = (retorno.Mensagem = "")

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Relevant only when some price differs from plan. If there is no price change, it returns
    ''' success without querying.
    ''' </summary>
    Public Function ValidarAlterarPrecoProcesso(ByVal empresa As Short, ByVal obra As String, ByVal ordemCompra As Integer) As ResultadoExecucao
        Dim sql As New StringBuilder
        Dim procAux As New Dados_Proc
        Dim retorno As New ResultadoExecucao

        Try
            If Not _possuiPrecoMaior And Not _possuiPrecoMenor Then
                retorno.Sucesso = True
                Return retorno
            End If

            ' Single quotes in the site code are doubled and Nothing becomes "". For example, the
            ' site code O'1 becomes 'O''1' in the SQL text.
            sql.Append(String.Format(" SELECT * FROM Dados_Proc WHERE Empresa_Proc = {0} AND Obra_Proc = '{1}' AND  OrdemCompra_proc = {2}",
                                     empresa, If(obra, "").Replace("'", "''"), ordemCompra))

            procAux.loadDefaultView(sql.ToString)

            ' More than one Dados_Proc row for the same purchase order blocks the price change.
            ' This return leaves Sucesso unset.
            If procAux.RowCount > 1 Then
                retorno.Mensagem = "A ordem de compra possui mais de um processo, para alterar o preço é necessário agrupar os processos."
                Return retorno
            End If

            retorno.Sucesso = True

            Return retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
