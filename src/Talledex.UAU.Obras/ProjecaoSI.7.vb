' Validates the parameters of planned inputs, clears pending SI records and recalculates planned
' prices, and runs SI generation for many company and work pairs in parallel batches. The instance
' fields _empresa, _obra, _produto, _contrato, _item, _servico, _insumo, _mes, _fechaAutomatico
' and _listaAcresc act as the shared filter for validation and clearing. Clearing always runs in
' three steps: delete pending SI, recalculate realized and balance prices, then update
' measurements left at zero. Price recalculation queues update commands with AdicionarComando and
' writes them all at once through ExecutarComandos. The multi-work path reports progress and
' failures through _EventosAcoesValue and gathers exceptions into an AggregateException.
Imports System.Threading.Tasks
Imports System.Collections.Concurrent
Imports System.Threading
Imports Talledex.UAU.Comp
Imports System.Text
Imports System.Xml.Serialization
Imports Talledex.UAU.Repositorio
Imports System.Linq

Partial Public Class ProjecaoSI

#Region "Métodos Públicos"

    ''' <summary>
    ''' Checks every row returned by ConsultarInsumosSemParametros and builds one report block for
    ''' each row that fails at least one check. The Mensagem property holds the concatenated blocks.
    ''' </summary>
    Public Function ValidarParametrosInsumos() As ResultadoExecucao
        Dim Mensagem = ""
        Dim Mensagem2 = ""

        Dim Retorno2 = New ResultadoExecucao()

        Dim GerComp = New GerComposicoes
        Dim gerenciadorSi = New GerSi
        Dim gerPlan = New GerPlanejamento
        Dim rst As UAUADODB.Recordset = New UAUADODB.RecordsetClass

        Try
            ' A positive company code and a non-empty work code are required. Otherwise the method
            ' returns before any query runs, and the result's Sucesso is left at its default.
            If (_empresa = Nothing) Or (_empresa <= 0) Or (String.IsNullOrEmpty(_obra)) Then
                Retorno2.Mensagem = "A verificação não pode ser excutada, os dados informados estão incorretos!"
                Return Retorno2
            End If

            ' Sucesso starts true and the checks below can only set it false, so an empty
            ' recordset returns success with an empty message.
            Retorno2.Sucesso = True

            rst = gerPlan.ConsultarInsumosSemParametros(_empresa, _obra, _produto, _contrato, _insumo, _item, _servico, _mes)

            With rst
                Do While Not .EOF

                    ' The reset keeps each row's list of missing items limited to its own
                    ' failures.
                    Mensagem2 = ""

                    ' Concatenating with "" turns DBNull into an empty string, so one
                    ' IsNullOrEmpty test covers both null and blank values.
                    If (String.IsNullOrEmpty(.Fields.Item("CatIns_ins").Value & "")) Then
                        Retorno2.Sucesso = False
                        Mensagem2 = Mensagem2 & " * a categoria do insumo." & vbNewLine
                    End If

                    ' The three day fields are tested only for DBNull, so a stored zero passes,
                    ' unlike the purchase and payment counts, which must be greater than zero.
                    If IsDBNull(.Fields.Item("Compra_insM").Value) Then
                        Retorno2.Sucesso = False
                        Mensagem2 = Mensagem2 & " * o número de dias para comprar." & vbNewLine
                    End If

                    If IsDBNull(.Fields.Item("AntCompra_insM").Value) Then
                        Retorno2.Sucesso = False
                        Mensagem2 = Mensagem2 & " * o número de dias para entregar." & vbNewLine
                    End If

                    If IsDBNull(.Fields.Item("Util_insM").Value) Then
                        Retorno2.Sucesso = False
                        Mensagem2 = Mensagem2 & " * o número de dias para utilização." & vbNewLine
                    End If

                    ' OrElse short-circuits, so the <= 0 comparison is never evaluated on a DBNull
                    ' value.
                    If IsDBNull(.Fields.Item("NCompra_insM").Value) OrElse .Fields.Item("NCompra_insM").Value <= 0 Then
                        Retorno2.Sucesso = False
                        Mensagem2 = Mensagem2 & " * o número de compras." & vbNewLine
                    End If

                    If String.IsNullOrEmpty(.Fields.Item("TCompra_insM").Value & "") Then
                        Retorno2.Sucesso = False
                        Mensagem2 = Mensagem2 & " * o tipo de vencimento para a frequência de compra." & vbNewLine
                    End If

                    If String.IsNullOrEmpty(.Fields.Item("TVenc_insM").Value & "") Then
                        Retorno2.Sucesso = False
                        Mensagem2 = Mensagem2 & " * o tipo de vencimento para o pagamento." & vbNewLine
                    End If

                    If String.IsNullOrEmpty(.Fields.Item("IntExt_ins").Value & "") Then
                        Retorno2.Sucesso = False
                        Mensagem2 = Mensagem2 & " * se o insumo é interno ou externo." & vbNewLine
                    End If

                    ' This check applies only when IntExt_ins is "I". It then also needs a
                    ' receiving work, a product and a contract. For example, a product of 0 fails
                    ' the check even when the work code is filled in.
                    If (.Fields.Item("IntExt_ins").Value & "" = "I") And (String.IsNullOrEmpty(.Fields.Item("ObraTransF_Ins").Value & "") Or MetodosGerais.Dbl(.Fields.Item("ProdTransF_Ins").Value) = 0 Or MetodosGerais.Dbl(.Fields.Item("ContratoTransF_Ins").Value) = 0) Then
                        Retorno2.Sucesso = False
                        Mensagem2 = Mensagem2 & " * os dados da obra recebedora da VP Interna." & vbNewLine
                    End If

                    If IsDBNull(.Fields.Item("NumPgto_InsM").Value) OrElse .Fields.Item("NumPgto_InsM").Value <= 0 Then
                        Retorno2.Sucesso = False
                        Mensagem2 = Mensagem2 & " * o número de pagamentos." & vbNewLine
                    End If

                    ' The group must be positive, so both 0 and a value that MetodosGerais.Dbl
                    ' returns as 0 are reported.
                    If (MetodosGerais.Dbl(.Fields.Item("Tipo_ins").Value) <= 0) Then
                        Retorno2.Sucesso = False
                        Mensagem2 = Mensagem2 & " * o grupo do insumo." & vbNewLine
                    End If

                    ' The header, context lines and input line are added only when the row
                    ' collected at least one missing item.
                    If Not String.IsNullOrEmpty(Mensagem2) Then
                        Mensagem = Mensagem & "O Insumo abaixo possui erro de parametrização!" & vbNewLine
                        Mensagem = Mensagem & Mensagem2 & vbNewLine
                        Mensagem = Mensagem & "Empresa" & vbTab & ": " & _empresa & vbNewLine
                        Mensagem = Mensagem & "Obra" & vbTab & ": " & _obra & vbNewLine

                        ' Runs one query per failing row to get the service description. The cast
                        ' chain expects the DefaultView to be a RecordsetClass with a Descr_comp
                        ' field.
                        Dim DescrServico As String = DirectCast(DirectCast(GerComp.ConsultarComposicoesPorChave(.Fields.Item("Comp_cins").Value), DAL.BusinessEntity).DefaultView, UAUADODB.RecordsetClass).Fields.Item("Descr_comp").Value

                        Mensagem = Mensagem & "Serviço" & vbTab & ": " & rst.Fields.Item("Comp_cins").Value & " - " & DescrServico & vbNewLine
                        Mensagem = Mensagem & "Contrato" & vbTab & ": " & rst.Fields.Item("Contrato_cins").Value & vbNewLine
                        Mensagem = Mensagem & "Produto" & vbTab & ": " & rst.Fields.Item("Prod_cins").Value & vbNewLine
                        Mensagem = Mensagem & "Item" & vbTab & ": " & rst.Fields.Item("Item_cins").Value & vbNewLine
                        ' The month field is parsed and shown as two-digit month and four-digit
                        ' year, so the day and time are dropped.
                        Mensagem = Mensagem & "Mês" & vbTab & ": " & DateTime.Parse(rst.Fields.Item("Mes_cins").Value).ToString("MM/yyyy") & vbNewLine

                        Dim descrInsumo As String = gerenciadorSi.ConsultarDescricaoInsumo(_empresa, _obra, .Fields.Item("Ins_cins").Value)

                        ' The description is appended only when the lookup does not return the
                        ' text "Registro não encontrado". In that case, only the input code is
                        ' shown.
                        Mensagem = Mensagem & "Insumo" & vbTab & ": " & .Fields.Item("Ins_cins").Value & If(descrInsumo <> "Registro não encontrado", " - " & descrInsumo, "") & vbNewLine & vbNewLine
                    End If

                    ' Without MoveNext the loop would never reach EOF.
                    .MoveNext()
                Loop
            End With

            Retorno2.Mensagem = Mensagem
            Return Retorno2
        Catch ex As Exception
            Throw
        Finally
            ' Runs on both the return path and the rethrow path, and closes the recordset only
            ' when its State shows it is open.
            If rst IsNot Nothing AndAlso rst.State <> 0 Then
                rst.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Applies the three clearing steps once, using the instance filter fields, in the same order
    ''' and with the same flag values as the non-list branch of ProcessarItensSI.
    ''' </summary>
    Public Sub ExcluirSIPendente()
        Dim gerenciadorSi = New GerSi

        Try
            gerenciadorSi.ExcluirSiPendente(_empresa, _obra, _mes, _produto, _contrato, _item, _servico, _insumo, True, False, True, False, True)
            CalcularPrecoSaldoRealizado(_empresa, _obra, _produto, _contrato, _item, _servico, _insumo, _mes, _fechaAutomatico)
            gerenciadorSi.AtualizarMedicaoPLSIZerada(_empresa, _obra, _listaAcresc, _insumo, _servico, _item, _mes, _contrato, _produto)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Métodos Privados"
    ''' <summary>
    ''' Extends CompInsInfo with the quantity, amount, group and active-status values that the
    ''' planned query returns. CalcularPrecoSaldoRealizado feeds them into the price calculation.
    ''' </summary>
    Private Class CompinsGeracaoSI
        Inherits CompInsInfo

        Public Property QtdeSiap As Double
        Public Property VerbaSiap As Double
        Public Property qdade_pls As Double
        Public Property G1G2_ins As Byte
        Public Property StatusAtivoInativo As Byte
    End Class

    ''' <summary>
    ''' Loads the planned rows that match the filters and calculates prices for each one. It queues
    ''' one update per row, and the return value is the Sucesso of the single batch execution.
    ''' </summary>
    Public Function CalcularPrecoSaldoRealizado(codEmpresa As Short, codObra As String, codProduto As Integer, codContrato As Integer, codItem As String, codComposicao As String, codInsumo As String, mesPl As String, fechamentoAutomatico As Boolean) As Boolean
        Dim GerPlan = New GerPlanejamento()
        Dim stCodigos = New StringBuilder()

        Try
            Dim listaCompinsPLS = New DataSetConverter().DataTableToList(Of CompinsGeracaoSI)(DirectCast(GerPlan.ConsultarCompInsPlanejado(codEmpresa, codObra, mesPl, codComposicao, codItem, codContrato, codProduto, codInsumo), DAL.BusinessEntity).GetDataSet().Tables(0))
            Dim compinsEditar As CompInsInfo

            For Each compIns As CompinsGeracaoSI In listaCompinsPLS
                compinsEditar = New CompInsInfo()
                compIns.Empresa_cins = codEmpresa
                compIns.Obra_cins = codObra
                ' The realized price and the balance price both start equal to Preco_cins before
                ' GerPlan recalculates them.
                compIns.PrecoRealizado_Cins = compIns.Preco_cins
                compIns.PrecoSaldo_Cins = compIns.Preco_cins

                ' Copying after the seeding means the fresh CompInsInfo passed to the calculation
                ' already carries the company, the work and the seeded prices.
                PropertyCopier(Of CompinsGeracaoSI, CompInsInfo).Copy(compIns, compinsEditar)

                Dim mesPLSReturn As Double = 0
                ' The active argument is true when StatusAtivoInativo is 1 or when automatic
                ' closing is on, so automatic closing treats inactive rows as active.
                GerPlan.CalcularPrecoSaldoRealizado(codEmpresa, codObra, compIns.Prod_cins, compIns.Contrato_cins, compIns.Item_cins, compIns.Comp_cins, compIns.Ins_cins, compIns.Mes_cins, Dec(compIns.qdade_pls), Dec(compIns.QtdeSiap), Dec(compIns.VerbaSiap), Dec(compIns.Coef_cins), Dec(compIns.Preco_cins), compIns.G1G2_ins, (compIns.StatusAtivoInativo = 1 Or fechamentoAutomatico), compinsEditar, mesPLSReturn)

                ' The update is built from compIns and only queued. Nothing is written until
                ' ExecutarComandos runs after the loop.
                AdicionarComando(GerPlan.MontarUpdateCompins(compIns))
            Next

            Return ExecutarComandos().Sucesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes comma-separated "company;work" pairs, splits them into blocks with ObterBlocosDeObras
    ''' using a block length of 8, and runs the pairs of each block in parallel. The blocks run one
    ''' after another.
    ''' </summary>
    Public Function GerarSIParaVariasObras(empresaObras As String) As ResultadoExecucao
        Dim retorno = New ResultadoExecucao() With {.Sucesso = True}
        Dim erros As New ConcurrentBag(Of ErroExecucao)
        Const mostrarSoErrosAoFinal = True

        Dim empresasObras = empresaObras.Split(","c).ToList()

        Dim paralelo As New ParallelOptions
        ' Leaves one processor free. For example, 8 processors give 7 parallel workers, and 1
        ' processor still gives 1.
        paralelo.MaxDegreeOfParallelism = Math.Max(1, Environment.ProcessorCount - 1)

        Dim len = 8

        Try
            Dim passo = 0
            Dim blocosEmpresasObras = ObterBlocosDeObras(empresasObras, len)
            For Each blocoEmpresasObras In blocosEmpresasObras
                passo += 1

                Dim errosPorObra As New ConcurrentBag(Of String)

                ' Reports the block number and the total block count, so the caller can show
                ' progress as passo of Count.
                _EventosAcoesValue.onExecutarAcao($"Iniciando geração de SIs para as empresas e obras: {String.Join(", ", blocoEmpresasObras.ToArray())}", passo, blocosEmpresasObras.Count())

                ' ExecutarComRetornoDeErros receives the pair and the shared erros bag, and the
                ' string it returns is collected per block. Both bags are concurrent because the
                ' parallel workers add to them.
                Parallel.ForEach(blocoEmpresasObras, paralelo,
                        Sub(p) errosPorObra.Add(ExecutarComRetornoDeErros(mostrarSoErrosAoFinal, Sub()
                                                                                                     ' For example, "3;OB01" gives company 3 and work
                                                                                                     ' "OB01". A pair without ";" fails at args(1).
                                                                                                     Dim args() = p.Split(";")
                                                                                                     'Guarda a última empresa/obra processada com inconsistência.
                                                                                                     Dim ultimaEmpresaObraProcessada = System.Threading.Thread.CurrentThread.Name

                                                                                                     Try
                                                                                                         Dim empresa = Convert.ToInt32(args(0))
                                                                                                         Dim obra = args(1)

                                                                                                         GerarSIParaVariasEmpresasObrasPorThread(empresa, obra)
                                                                                                     Catch
                                                                                                         Throw
                                                                                                     Finally
                                                                                                         System.Threading.Thread.CurrentThread.Name = ultimaEmpresaObraProcessada
                                                                                                     End Try
                                                                                                 End Sub, p, erros)))

                'Exibição as pendências do processamento de SIs para o método chamador.
                For Each err In errosPorObra
                    ' Messages are raised only after the whole block has finished, so their order
                    ' follows the bag and not the processing order.
                    _EventosAcoesValue.onExecutarAcao(err)
                Next

                ' erros is shared across all blocks, so any recorded error stops the run before
                ' the next block starts.
                If erros.Any() Then
                    Throw New System.AggregateException(erros.Select(Function(x) x.Excecao))
                End If

                If Not retorno.Sucesso Then
                    Return retorno
                End If
            Next

            Return retorno
        Catch ex As Exception
            ' When errors were recorded, the thrown exception is replaced by a new
            ' AggregateException carrying the formatted message. Any other exception is rethrown
            ' as it is.
            If erros.Any() Then
                Dim msgErros = FormatarMensagensErro(erros)
                Throw New System.AggregateException(msgErros, erros.Select(Function(x) x.Excecao).ToList())
            End If

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one line per error with the company, the work, the exception message and every stack
    ''' frame that has a line number. Frames without one are skipped, so without symbol files only
    ''' the header appears.
    ''' </summary>
    Private Function FormatarMensagensErro(erros As IEnumerable(Of ErroExecucao)) As String
        Try
            Dim msgsErro = erros.Select(
                Function(e)
                    ' Passing true asks StackTrace to read file and line information from the
                    ' exception's trace.
                    Dim frames = New StackTrace(e.Excecao, True).GetFrames()
                    Dim metodoChamador = "Método desconhecido"
                    Dim linhaErro As Integer = 0
                    Dim stFrames As New StringBuilder()

                    If frames IsNot Nothing Then
                        For Each frame As StackFrame In frames
                            If frame.GetFileLineNumber() > 0 Then
                                metodoChamador = frame.GetMethod()?.Name
                                linhaErro = frame.GetFileLineNumber()
                                stFrames.AppendLine($"Método:{metodoChamador} | Linha:{linhaErro}")
                            End If
                        Next
                    End If

                    'Monta e retorna a mensagem de saída.
                    Return $"Empresa:{e.Empresa} | Obra:{e.Obra} | Erro: {e.Excecao.Message} | {stFrames.ToString()}"
                End Function
            )

            ' Errors are joined with CRLF, one per line, in the order the enumerable yields them.
            Return String.Join(vbCrLf, msgsErro)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Pairs the failing company and work, both kept as text, with the exception, so the aggregate
    ''' and the formatted message can name where each failure happened.
    ''' </summary>
    Private Class ErroExecucao
        Public Property Empresa As String
        Public Property Obra As String
        Public Property Excecao As Exception
    End Class

    ''' <summary>
    ''' When executarListaSIGerar is set, the clearing steps run once for each pending item, using
    ''' that item's own keys. Otherwise they run once with the instance filters. The _listaAcresc
    ''' parameter hides the field of the same name.
    ''' </summary>
    Private Sub ProcessarItensSI(executarListaSIGerar As Boolean, _listaSIGerar As List(Of SiPendInfo), _listaAcresc As ContratosServicos.Classes.ListaAcrescimos)
        Dim gerenciadorSi = New GerSi

        Try
            'Executa quando o processamento foi de todos os serviços dos previstos em acréscimo.
            If executarListaSIGerar Then
                For Each sPend As SiPendInfo In _listaSIGerar
                    Dim mesPL = ""
                    ' An unset month stays an empty string. Any other value is passed as
                    ' dd/MM/yyyy to all three steps.
                    If Not sPend.PlMes_si.Equals(DateTime.MinValue) Then
                        mesPL = sPend.PlMes_si.ToString("dd/MM/yyyy")
                    End If

                    gerenciadorSi.ExcluirSiPendente(_empresa, _obra, mesPL, sPend.Prod_si, sPend.Contrato_si, sPend.Item_si, sPend.Comp_si, sPend.Ins_si, True, False, True, False, True)
                    CalcularPrecoSaldoRealizado(_empresa, _obra, sPend.Prod_si, sPend.Contrato_si, sPend.Item_si, sPend.Comp_si, sPend.Ins_si, mesPL, _fechaAutomatico)

                    gerenciadorSi.AtualizarMedicaoPLSIZerada(_empresa, _obra, _listaAcresc, sPend.Ins_si, sPend.Comp_si, sPend.Item_si, mesPL, sPend.Contrato_si, sPend.Prod_si)
                Next
            Else
                gerenciadorSi.ExcluirSiPendente(_empresa, _obra, _mes, _produto, _contrato, _item, _servico, _insumo, True, False, True, False, True)
                CalcularPrecoSaldoRealizado(_empresa, _obra, _produto, _contrato, _item, _servico, _insumo, _mes, _fechaAutomatico)
                gerenciadorSi.AtualizarMedicaoPLSIZerada(_empresa, _obra, _listaAcresc, _insumo, _servico, _item, _mes, _contrato, _produto)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
