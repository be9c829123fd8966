' Validates purchase inputs (insumos) against the physical-financial list (LFF) control of each
' company and work (obra). Callers first fill the shared lists listaInsumosParaValidarLFF or
' listaInsumosDescParaValidarLFF through the Adicionar methods, then call a validation method that
' reads those lists. ValidarListaInsumosListaFisicoFinanceiro groups the shared list by company,
' work, process and requisition, checks each group's obra budget settings and
' PossuiControleFisico, and sends the group's insumos to ValidarInsumosListaFisicoFinanceiro,
' joining the failures into one message. ValidarInsumoListaFisicoFinanceiroGeral runs the same
' checks for one work and a list of insumo codes, and ValidarInsumoListaVincItemABCIncorreto flags
' control items linked to another budget's ABC curve items.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes
Imports Talledex.UAU.Repositorio
Imports UAU.ContratosObras

Partial Public Class GerControleFisicoOrcamento
    Implements System.IDisposable


    ''' <summary>
    ''' Gives success with no message when nothing is queued or every group passes, and otherwise
    ''' gives a message with one block per failing group. When validar is False, no checks are run
    ''' and every group is listed, so the message only informs. The shared list is not cleared here,
    ''' so a second call sees the same insumos again.
    ''' </summary>
    Public Function ValidarListaInsumosListaFisicoFinanceiro(msgInformativa As Boolean,
                                                             validar As Boolean,
                                                             faturamentoDireto As Boolean,
                                                             semTitulo As Boolean,
                                                             Optional tipoValidacao As enmTipoValidacaoLFF = enmTipoValidacaoLFF.pagamento) As Comp.ResultadoExecucao

        Dim result As New Comp.ResultadoExecucao
        Dim resultValidarInsumos As New Comp.ResultadoExecucao
        Dim listagemInsumosGroup As List(Of IGrouping(Of (Empresa As Int16, Obra As String, DescricaoObra As String, Processo As Int32, Requisicao As Int32), DTOInsumosValidarLFF))
        Dim msgObra As String
        Dim obraOrcamento As New Repositorio.ObraOrcamento
        Dim obraOrcamentoInfo As Repositorio.ObraOrcamentoInfo
        Dim mensagem As New StringBuilder
        Dim msgInsumosProcessar As New StringBuilder

        Dim gerObras As New Comp.GerObras

        Try
            ' An empty queue succeeds at once, without any obra or budget lookups.
            If listaInsumosParaValidarLFF.Count = 0 Then
                result.Sucesso = True
                Return result
            End If

            'Preencher Descrição da obra
            If listaInsumosParaValidarLFF.Where(Function(insumo) String.IsNullOrEmpty(insumo.DescricaoObra)).Count > 0 Then
                ' Descriptions are fetched only when at least one entry lacks one. The lookup key
                ' is a comma list of "empresa|obra" pairs, e.g. two insumos of work OB01 in
                ' company 1 give "1|OB01,1|OB01", so repeated pairs are sent as they stand.
                Dim listaObras As List(Of ObrasInfo) =
                    gerObras.ConsultarObrasPorListaObras(
                        String.Join(",",
                                    (From insumo In listaInsumosParaValidarLFF
                                     Select $"{insumo.Empresa}|{insumo.Obra}").ToList)).ToList(Of ObrasInfo)()

                ' Every entry is overwritten with the looked-up description, including entries
                ' that already had one.
                For Each insumo In listaInsumosParaValidarLFF
                    insumo.DescricaoObra =
                        listaObras.Where(Function(x) x.Empresa_obr = insumo.Empresa AndAlso x.Cod_obr = insumo.Obra).FirstOrDefault.Descr_obr
                Next
            End If


            ' The tuple key means two insumos of the same work but with different Processo or
            ' Requisicao values fall into separate groups and get separate message blocks.
            listagemInsumosGroup = listaInsumosParaValidarLFF.GroupBy(Function(insumo) (insumo.Empresa, insumo.Obra, insumo.DescricaoObra, insumo.Processo, insumo.Requisicao)).ToList

            For Each insumoGroup In listagemInsumosGroup

                ' The header is rebuilt for each group but reaches the output only when that group
                ' fails or validar is False.
                msgInsumosProcessar.Clear()
                msgInsumosProcessar.AppendLine($"Empresa: {insumoGroup.First.Empresa}")
                msgInsumosProcessar.AppendLine($"Obra: {insumoGroup.First.Obra} - {insumoGroup.First.DescricaoObra}")
                ' A Processo or Requisicao of 0 is treated as absent and left out of the header.
                If insumoGroup.First.Processo > 0 Then msgInsumosProcessar.AppendLine($"Processo: {insumoGroup.First.Processo}")
                If insumoGroup.First.Requisicao > 0 Then msgInsumosProcessar.AppendLine($"Requisição: {insumoGroup.First.Requisicao}")
                msgInsumosProcessar.AppendLine("Insumo(s):")

                If validar Then
                    ' A work with no ObraOrcamento row, or with ControlarComprasLFF_obrOrc off, is
                    ' skipped without any message.
                    obraOrcamento.LoadByPrimaryKey(insumoGroup.First.Empresa, insumoGroup.First.Obra)

                    If obraOrcamento.RowCount <> 0 Then
                        obraOrcamentoInfo = obraOrcamento.GetToItem(Of Repositorio.ObraOrcamentoInfo)()

                        If obraOrcamentoInfo.ControlarComprasLFF_obrOrc Then
                            ' For direct billing, a work whose budget does not consume the list
                            ' balance is skipped entirely.
                            If faturamentoDireto AndAlso obraOrcamentoInfo.ConsumirSaldoListaFatDireto_obrOrc = False Then Continue For

                            If PossuiControleFisico(insumoGroup.First.Empresa, insumoGroup.First.Obra) Then
                                ' Only code and description are copied into the list that is
                                ' passed on. The trailing arguments are in the same positions that
                                ' ValidarInsumosDescListaFisicoFinanceiro forwards as
                                ' retornaSomenteInsumos = True, requisicao = False, pagamento =
                                ' False and processo = 0.
                                resultValidarInsumos = ValidarInsumosListaFisicoFinanceiro(insumoGroup.First.Empresa,
                                                                                           insumoGroup.First.Obra,
                                                                                           insumoGroup.Select(Function(insumo) New DTOInsumosValidarLFF With {.CodigoInsumo = insumo.CodigoInsumo, .DescricaoInsumo = insumo.DescricaoInsumo}).ToList,
                                                                                           True,
                                                                                           False,
                                                                                           False,
                                                                                           0)

                                If resultValidarInsumos.Sucesso = False Then
                                    mensagem.Append(msgInsumosProcessar.ToString)
                                    ' The inner result's message is indented four spaces under the
                                    ' group header and followed by a blank line.
                                    mensagem.AppendLine($"    {resultValidarInsumos.Mensagem}{vbNewLine}")
                                End If
                            End If

                        End If
                    End If

                Else
                    ' Informative mode lists each insumo as "code - description" on its own
                    ' indented line.
                    mensagem.Append(msgInsumosProcessar.ToString)
                    mensagem.AppendLine($"    {String.Join($"{vbNewLine}    ", insumoGroup.Select(Function(insumo) $"{insumo.CodigoInsumo} - {insumo.DescricaoInsumo}").ToList)}{vbNewLine}")
                End If
            Next


            ' Sucesso is set to True only when no block was written, so any failing group makes
            ' the whole result fail.
            If mensagem.Length > 0 Then
                ' The title from TituloMensagemValidacaoLFF, built from msgInformativa and
                ' tipoValidacao, goes before the blocks unless semTitulo is set.
                If semTitulo = False Then result.Mensagem = TituloMensagemValidacaoLFF(msgInformativa, tipoValidacao)

                result.Mensagem &= mensagem.ToString
            Else
                result.Sucesso = True
            End If

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks one work directly, without using the shared lists. Each early return below ends in
    ''' success.
    ''' </summary>
    Public Function ValidarInsumoListaFisicoFinanceiroGeral(usuario As String, empresa As Short, obra As String, insumos As List(Of String), faturamentoDireto As Boolean, pagamento As Boolean) As Comp.ResultadoExecucao
        Dim result As New Comp.ResultadoExecucao
        Dim gerObras As New Comp.GerObras
        Dim ctrlFisicoOrc As New GerControleFisicoOrcamento
        Dim gerInsumos As New Comp.GerInsumosGeral
        Dim listaInsumosDto As List(Of DTOInsumosValidarLFF)
        Dim gerPermissoes As New Comp.GerPermissoes
        Dim resultPermissao As Comp.Seguranca.ValidadePermissao

        Try
            result.Sucesso = True

            ' In payment mode, a user who holds the OBORCACONTROLECOMPRASLFF Acessar permission
            ' passes without any list check.
            If pagamento = True Then
                resultPermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, empresa, obra, "OBORCACONTROLECOMPRASLFF", Comp.EnumPermissaoUAU.Acessar)
                If resultPermissao.TemPermissao Then Return result
            End If

            Dim obraOrc As ObraOrcamento = gerObras.ConsultarObraOrcamentoPorChave(empresa, obra)

            If obraOrc.RowCount = 0 Then Return result

            Dim obraInfo As ObraOrcamentoInfo = obraOrc.GetToItem(Of ObraOrcamentoInfo)()

            ' The list check runs only when the budget controls LFF purchases, when it consumes
            ' the balance in the direct-billing case, and when the work has physical control.
            ' Failing any of these returns success.
            If obraInfo.ControlarComprasLFF_obrOrc = False OrElse
               (faturamentoDireto AndAlso obraInfo.ConsumirSaldoListaFatDireto_obrOrc = False) OrElse
               PossuiControleFisico(empresa, obra) = False Then
                Return result
            End If

            ' Codes not found among the general insumos simply drop out of the list that is
            ' validated.
            Dim insumosInfo As List(Of InsumosGeralInfo) = gerInsumos.ConsultarInsumosGeralPorChaves(insumos).GetToList(Of InsumosGeralInfo)()
            listaInsumosDto = (From insumo In insumosInfo
                               Select New DTOInsumosValidarLFF With {.CodigoInsumo = insumo.Cod_ins, .DescricaoInsumo = insumo.Descr_ins}).ToList

            Return ValidarInsumosListaFisicoFinanceiro(empresa, obra, listaInsumosDto, False, False, pagamento, 0)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the control items already loaded in _listaItensControleFisicoOrcamento and fails if any
    ''' of their ABC curve links point to a budget of a different company or work.
    ''' </summary>
    Public Function ValidarInsumoListaVincItemABCIncorreto(empresa As Short, obra As String) As Comp.ResultadoExecucao
        Dim result As New Comp.ResultadoExecucao
        Dim sql As New StringBuilder
        Dim itensCurvaABC As New Repositorio.ItensCurvaABC
        Dim listaInsumos As List(Of ItensCurvaABCInfo)
        Dim strInsumos = ""

        Try
            result.Sucesso = True

            For Each itemCtrlInfo In _listaItensControleFisicoOrcamento
                If Not itemCtrlInfo.IsColumnNull("NumIabc_icfo") Then
                    ' Builds a comma list of the non-null ABC item numbers, e.g. items 5 and 9
                    ' give "5,9". Items with a null link are ignored.
                    strInsumos &= If(strInsumos = "", "", ",") & itemCtrlInfo.NumIabc_icfo
                End If
            Next

            ' With no linked items, no query runs and the result stays successful.
            If strInsumos <> "" Then
                ' Single quotes are doubled so that the obra code stays inside the SQL string
                ' literal.
                Dim obraSql As String = If(obra, "").Replace("'", "''")

                ' The comma list is passed to dbo.fnSplit and joined on its value column. A row
                ' comes back when the ABC curve's budget differs in either company or work.
                sql.Append($" SELECT ItensCurvaABC.* 
                                FROM ItensCurvaABC
                              INNER JOIN CurvaABC
                                  ON Num_abc = NumAbc_iabc
                              INNER JOIN dbo.fnSplit('{strInsumos}',',',0,'') AS fn
                                  ON Num_iabc = fn.value
                              WHERE EmpresaOrc_abc <> {empresa}
                                  OR ObraOrc_abc  <> '{obraSql}'")

                itensCurvaABC.loadDefaultView(sql.ToString)

                ' Any returned row fails the result, and the codes of the mismatched items are
                ' listed in the last message line.
                If itensCurvaABC.RowCount <> 0 Then
                    listaInsumos = itensCurvaABC.GetToList(Of ItensCurvaABCInfo)()
                    result.AddMensagem("Foram encontrados insumos de orçamento que pertencem a um orçamento de outra obra.")
                    result.AddMensagem("Recarregue os dados da tela e tente novamente.")
                    result.AddMensagem("Se persistir informe essa falha para o suporte UAU!")
                    result.AddMensagem(" ")
                    result.AddMensagem("Insumos de orçamento incorretos: " & String.Join(", ", listaInsumos.Select(Function(x) x.CodigoInsumo_iabc).ToList))

                    result.Sucesso = False
                End If
            End If

            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Queues one insumo for ValidarListaInsumosListaFisicoFinanceiro. Blank codes are ignored.
    ''' </summary>
    Public Sub AdicionarInsumoListaValidarLFF(empresa As Short, obra As String, descricaObra As String, codigoInsumo As String, descricaoInsumo As String, processo As Int32, Optional requisicao As Int32 = 0)
        Try
            Dim insumoValidarLFF As New DTOInsumosValidarLFF With {.Empresa = empresa,
                                                                   .Obra = obra,
                                                                   .DescricaoObra = descricaObra,
                                                                   .CodigoInsumo = codigoInsumo,
                                                                   .DescricaoInsumo = descricaoInsumo,
                                                                   .Processo = processo,
                                                                   .Requisicao = requisicao}

            ' Duplicates are matched on code, work, company and process only, so a later entry
            ' that differs only in requisition or description is dropped and the first one kept.
            If String.IsNullOrEmpty(codigoInsumo.Trim) = False AndAlso listaInsumosParaValidarLFF.FindIndex(Function(insumo) insumo.CodigoInsumo = codigoInsumo AndAlso insumo.Obra = obra AndAlso insumo.Empresa = empresa AndAlso insumo.Processo = processo) < 0 Then

                listaInsumosParaValidarLFF.Add(insumoValidarLFF)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Queues insumos for ValidarInsumosDescListaFisicoFinanceiro. This list carries no company or
    ''' work and is deduplicated by code alone.
    ''' </summary>
    Public Sub AdicionarInsumoDescListaValidarLFF(codigoInsumo As String, descricaoInsumo As String)
        Try
            Dim insumoValidarLFF As New DTOInsumosValidarLFF With {.CodigoInsumo = codigoInsumo,
                                                                   .DescricaoInsumo = descricaoInsumo}

            If String.IsNullOrEmpty(codigoInsumo.Trim) = False AndAlso listaInsumosDescParaValidarLFF.FindIndex(Function(insumo) insumo.CodigoInsumo = codigoInsumo) < 0 Then

                listaInsumosDescParaValidarLFF.Add(insumoValidarLFF)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the description queue for the given company and work, passing the optional flags
    ''' through unchanged.
    ''' </summary>
    Public Function ValidarInsumosDescListaFisicoFinanceiro(empresa As Short,
                                                            obra As String,
                                                            Optional retornaSomenteInsumos As Boolean = False,
                                                            Optional requisicao As Boolean = False,
                                                            Optional pagamento As Boolean = False,
                                                            Optional processo As Int32 = 0) As Comp.ResultadoExecucao

        Try

            Return ValidarInsumosListaFisicoFinanceiro(empresa, obra, listaInsumosDescParaValidarLFF, retornaSomenteInsumos, requisicao, pagamento, processo)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one Orcamento row of the company and work has ControleFisico_orc
    ''' = 1. The query selects NULL because only the row count is used.
    ''' </summary>
    Public Function PossuiControleFisico(empresa As Short, obra As String) As Boolean
        Dim orcamento As New Repositorio.Orcamento()

        Try
            Dim obraSql As String = If(obra, "").Replace("'", "''")

            orcamento.LoadFromSql($"SELECT NULL FROM Orcamento
                                            WHERE Empresa_orc = {empresa}
                                                AND Obra_orc = '{obraSql}'
                                                AND ControleFisico_orc = 1")

            Return (orcamento.RowCount > 0)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Only suppresses finalization; the shown class holds nothing else for this method to release.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
