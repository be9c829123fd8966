' Reads control items and their links to ABC curve items through SQL built as text, and recomputes
' those links and the consumed quantities. ObterItensControleFisicoAtualizadosPorCurvaABC walks
' the control items against a mapping from ConsultarVinculoItensControleFisicoPorControleFisico
' and returns relinked item objects without saving them. AtualizarConsumoListaControleFisico
' writes recalculated consumption into a caller's list, then AtualizarQtdeVinculadaListaItemABC
' issues one UPDATE per active curve item, each built by MontarUpdateQtdeVinculadaItemAbc. The
' list-driven queries resolve the control header first and return an unloaded result when there is
' none. Input-code lists are concatenated into the SQL, so they must already be IN-list text as
' ObterListaInsumo builds it.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes
Partial Public Class GerControleFisicoOrcamento

    Implements IDisposable

#Region "Variaveis"


#End Region

#Region "Métodos"

    ''' <summary>
    ''' Maps each control item's current curve item to the item with the same input code in curve
    ''' numCurvaABC. NumIabcCurvaInativa is the item now linked, and NumIabcCurvaAtiva is its
    ''' counterpart, or NULL when that curve lacks the input code. Example: a control item linked to
    ''' item 501 for input X, where curve 12 holds X as item 880, yields the row (X, 501, 880).
    ''' </summary>
    Public Function ConsultarVinculoItensControleFisicoPorControleFisico(identificadorControleFisico As Integer,
                                                                        numCurvaABC As Integer) As ItensControleFisicoOrcamento
        Try
            Dim itensControleFisico As New ItensControleFisicoOrcamento
            Dim sql As New StringBuilder

            With sql
                ' DISTINCT collapses control items that share the same current link into one
                ' mapping row.
                .AppendLine("SELECT DISTINCT ItensCurvaABCInativa.CodigoInsumo_iabc AS CodigoInsumoVinculo, ")
                .AppendLine("       ItensControleFisicoOrcamento.NumIabc_icfo AS NumIabcCurvaInativa, ")
                .AppendLine("       ItensCurvaABCAtiva.Num_iabc AS NumIabcCurvaAtiva ")
                .AppendLine("FROM ItensControleFisicoOrcamento")
                .AppendLine("   LEFT JOIN ItensCurvaABC ItensCurvaABCInativa ")
                .AppendLine("   ON ItensControleFisicoOrcamento.NumIabc_icfo = ItensCurvaABCInativa.Num_iabc ")
                ' The curve filter sits inside the derived table so the LEFT JOIN still returns a
                ' row, with a NULL active item, when the target curve lacks the input; a WHERE
                ' filter would drop that row.
                .AppendLine("   LEFT JOIN (Select * from ItensCurvaABC WHERE NumAbc_iabc = " & numCurvaABC & ") ItensCurvaABCAtiva ")
                .AppendLine("   ON ItensCurvaABCAtiva.CodigoInsumo_iabc = ItensCurvaABCInativa.CodigoInsumo_iabc ")
                .AppendLine(" WHERE ItensControleFisicoOrcamento.NumCfo_icfo = " & identificadorControleFisico)
            End With

            ' The loaded rows are later read through Filter and the cursor by
            ' ObterItensControleFisicoAtualizadosPorCurvaABC.
            itensControleFisico.loadDefaultView(sql.ToString)
            ConsultarVinculoItensControleFisicoPorControleFisico = itensControleFisico

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only control items with a nonzero curve link appear in the result; null or zero links are
    ''' skipped. Each result carries the new link, the user and today's date. A linked item with no
    ''' mapping row throws, so the method returns either a full list or nothing.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ObterItensControleFisicoAtualizadosPorCurvaABC(numCurvaAbc As Integer, identificadorControleFisico As Integer, UsrLogin As String) As List(Of ItensControleFisicoOrcamentoInfo)
        Dim itensControleFisico As New ItensControleFisicoOrcamento
        Dim itensControleFisicoAtualizadoVinculo As New ItensControleFisicoOrcamento
        Dim retorno As New List(Of ItensControleFisicoOrcamentoInfo)
        Dim itemControleFisico As New ItensControleFisicoOrcamentoInfo
        Dim qtdeItensRegs As Integer = 0
        Dim contadorItens As Integer
        Dim divisorItens As Integer = 1
        Dim qtdePercUpdate As Integer
        Try
            Dim curvaAbcDAL As New ItensControleFisicoOrcamento
            retorno = New List(Of ItensControleFisicoOrcamentoInfo)
            itensControleFisico = consultarItensControleFisicoPorControleFisico(identificadorControleFisico)
            contadorItens = 0
            If itensControleFisico.RowCount > 0 Then
                itensControleFisicoAtualizadoVinculo = ConsultarVinculoItensControleFisicoPorControleFisico(identificadorControleFisico, numCurvaAbc)
                qtdeItensRegs = itensControleFisicoAtualizadoVinculo.RowCount
                ' Assigning the Double quotient to an Integer rounds it. With 100 mapping rows the
                ' step is 10, so progress fires at rows 10, 20 and 30. With five or fewer rows the
                ' step is 0 and no event fires. The counter counts control rows, while the
                ' reported total is the mapping row count.
                qtdePercUpdate = qtdeItensRegs / 10
                While Not itensControleFisico.DefaultView.EOF
                    If Not (IsDBNull(itensControleFisico.NumIabc_icfo) Or itensControleFisico.NumIabc_icfo = 0) Then
                        itensControleFisicoAtualizadoVinculo.Filter = ""
                        ' Only rows for this item's current curve item stay visible. More than one
                        ' can match because DISTINCT also spans the input code, and MoveFirst
                        ' takes the first.
                        itensControleFisicoAtualizadoVinculo.Filter = "NumIabcCurvaInativa = " & itensControleFisico.NumIabc_icfo
                        If Not (itensControleFisicoAtualizadoVinculo.DefaultView.EOF) Then
                            itensControleFisicoAtualizadoVinculo.DefaultView.MoveFirst()
                            itemControleFisico = New ItensControleFisicoOrcamentoInfo
                            ' Starts from the current control row as GetInfoData returns it, then
                            ' overrides the link and audit fields.
                            itemControleFisico = itensControleFisico.GetInfoData()
                            If Not (IsDBNull(itensControleFisicoAtualizadoVinculo.GetColumn("NumIabcCurvaAtiva"))) Then
                                itemControleFisico.NumIabc_icfo = CInt(itensControleFisicoAtualizadoVinculo.GetColumn("NumIabcCurvaAtiva"))
                            Else
                                ' When the target curve has no item for this input, the link is
                                ' set to null instead of keeping the old item.
                                itemControleFisico.SetColumnNull("NumIabc_icfo")
                            End If

                            itemControleFisico.QuemAlterou_icfo = UsrLogin
                            ' Date.Today carries the date only, with no time of day.
                            itemControleFisico.DataAlteracaoVinculo_icfo = Date.Today
                            retorno.Add(itemControleFisico)
                        Else
                            ' Aborts the whole walk; the Catch below rethrows it unchanged.
                            Throw New Exception("Falha ao atualizar o vínculo com a curva ABC: Não foi encontradao o item da curva ABC para insumo com controle físico/financeiro " & itensControleFisico.CodIns_icfo & "!. Inconsitência de dados!")
                        End If
                        ' Clearing the filter restores the full mapping view before the next
                        ' control row is filtered.
                        itensControleFisicoAtualizadoVinculo.Filter = ""
                        If Not (itensControleFisicoAtualizadoVinculo.DefaultView.EOF) Then
                            itensControleFisicoAtualizadoVinculo.DefaultView.MoveFirst()
                        End If
                    End If
                    contadorItens += 1
                    If contadorItens = (divisorItens * qtdePercUpdate) Then
                        EventosStatusProcessamentoControleFisicoValue.onExecutarAcao("Preparando para atualizar os vínculos dos itens...", contadorItens, qtdeItensRegs)
                        divisorItens += 1
                    End If
                    itensControleFisico.MoveNext()
                End While
            End If
            ObterItensControleFisicoAtualizadosPorCurvaABC = retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists control items for the given input codes with their linked curve item and unit.
    ''' Positive contrato takes the unit from ItensContrato for that contract, and zero takes it
    ''' from #itenscontmnt. When the company and site have no control header, the object is returned
    ''' without running any query.
    ''' </summary>
    Public Function obterItensControleFisicoVinculoCurvaAbc(empresa As Short, obra As String, insumos As String, Optional semVinculo As Boolean = False, Optional contrato As Integer = 0) As ItensControleFisicoOrcamento
        Dim retorno As New ItensControleFisicoOrcamento
        Dim controle As New ControleFisicoOrcamentoInfo
        Dim sql As New StringBuilder

        Try
            controle = ConsultarControleFisicoPorEmpresaObra(empresa, obra)
            If controle.Num_cfo > 0 Then
                sql.Append(" SELECT ItensControleFisicoOrcamento.NumCfo_icfo, ItensControleFisicoOrcamento.CodIns_icfo, InsumosGeral.Descr_ins, InsumosGeral.Categ_ins, ")
                If contrato > 0 Then
                    sql.Append(" ic.Unid_itens AS Unid,")
                ElseIf contrato = 0 Then
                    ' Unid_tmp and serv_tmp come from #itenscontmnt, a session temporary table, so
                    ' it must exist on the same connection when the query runs.
                    sql.Append(" ic.Unid_tmp AS Unid,")
                End If
                sql.Append(" ItensControleFisicoOrcamento.QuantidadeEmPedido_icfo, ItensControleFisicoOrcamento.QuantidadeComprasRealizadas_icfo,
                                          ItensCurvaABC.CodigoInsumo_iabc, ig.Descr_ins As DescVinc, ItensCurvaABC.CodUn_iabc, ig.Categ_ins As CategVinc, 
                                          ItensControleFisicoOrcamento.Quem_icfo, ItensControleFisicoOrcamento.DataCadastro_icfo, 
                                          ItensControleFisicoOrcamento.QuemAlterou_icfo, ItensControleFisicoOrcamento.DataAlteracaoVinculo_icfo, ItensControleFisicoOrcamento.NumIabc_icfo,
                                          ItensControleFisicoOrcamento.quantidadeEmContrato_icfo, ItensControleFisicoOrcamento.TipoControle_icfo 
                                   FROM ItensControleFisicoOrcamento
                                        LEFT JOIN ItensCurvaABC ON ItensCurvaABC.Num_iabc = ItensControleFisicoOrcamento.NumIabc_icfo
                                        INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = ItensControleFisicoOrcamento.CodIns_icfo
                                        LEFT JOIN InsumosGeral ig ON ig.Cod_ins = ItensCurvaABC.CodigoInsumo_iabc ")
                If contrato > 0 Then
                    sql.Append(" INNER JOIN ItensContrato ic ON InsumosGeral.Cod_ins = ic.Serv_itens ")
                ElseIf contrato = 0 Then
                    sql.Append(" INNER JOIN #itenscontmnt ic ON InsumosGeral.Cod_ins = serv_tmp ")
                End If
                ' insumos is inserted verbatim into the IN list, so it must be quoted text such as
                ' 'A', 'B'.
                sql.Append(" WHERE ItensControleFisicoOrcamento.NumCfo_icfo = " & controle.Num_cfo & " And ItensControleFisicoOrcamento.CodIns_icfo IN (" & insumos & ")")
                If contrato > 0 Then
                    ' Restricts the contract lines to this company and contract; without it, lines
                    ' from any contract for the same service would match.
                    sql.Append(" AND ic.Empresa_itens = " & empresa & " AND ic.Contrato_itens = " & contrato)
                End If
                If semVinculo Then
                    ' Keeps only items whose LEFT JOIN found no curve item, whether the link is
                    ' null or points to a missing row.
                    sql.Append(" AND ItensCurvaABC.CodigoInsumo_iabc IS NULL")
                End If
                retorno.loadDefaultView(sql.ToString)

            End If

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same listing as obterItensControleFisicoVinculoCurvaAbc without the unit column and contract
    ''' joins, so each control item matching the codes yields one row.
    ''' </summary>
    Public Function obterItensControleFisicoVinculoCurvaAbcPedidos(empresa As Short, obra As String, insumos As String, Optional semVinculo As Boolean = False) As ItensControleFisicoOrcamento
        Dim retorno As New ItensControleFisicoOrcamento
        Dim controle As New ControleFisicoOrcamentoInfo
        Dim sql As New StringBuilder

        Try
            controle = ConsultarControleFisicoPorEmpresaObra(empresa, obra)
            If controle.Num_cfo > 0 Then
                sql.AppendLine("SELECT ItensControleFisicoOrcamento.NumCfo_icfo, ItensControleFisicoOrcamento.CodIns_icfo,
                                          InsumosGeral.Descr_ins, InsumosGeral.Categ_ins, ")
                sql.AppendLine(" ItensControleFisicoOrcamento.QuantidadeEmPedido_icfo, ItensControleFisicoOrcamento.QuantidadeComprasRealizadas_icfo,
                                          ItensCurvaABC.CodigoInsumo_iabc, ig.Descr_ins As DescVinc, ItensCurvaABC.CodUn_iabc, ig.Categ_ins As CategVinc, 
                                          ItensControleFisicoOrcamento.Quem_icfo, ItensControleFisicoOrcamento.DataCadastro_icfo, 
                                          ItensControleFisicoOrcamento.QuemAlterou_icfo, ItensControleFisicoOrcamento.DataAlteracaoVinculo_icfo, ItensControleFisicoOrcamento.NumIabc_icfo,
                                          ItensControleFisicoOrcamento.quantidadeEmContrato_icfo, ItensControleFisicoOrcamento.TipoControle_icfo
                                   FROM ItensControleFisicoOrcamento
                                        LEFT JOIN ItensCurvaABC ON ItensCurvaABC.Num_iabc = ItensControleFisicoOrcamento.NumIabc_icfo
                                        INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = ItensControleFisicoOrcamento.CodIns_icfo
                                        LEFT JOIN InsumosGeral ig ON ig.Cod_ins = ItensCurvaABC.CodigoInsumo_iabc")


                sql.AppendLine("WHERE ItensControleFisicoOrcamento.NumCfo_icfo = " & controle.Num_cfo & " AND ItensControleFisicoOrcamento.CodIns_icfo IN (" & insumos & ")")
                If semVinculo Then
                    sql.AppendLine("AND ItensCurvaABC.CodigoInsumo_iabc IS NULL")
                End If
                retorno.loadDefaultView(sql.ToString)

            End If

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizarConsumoListaControleFisico(empresa As Integer, codObra As String, ByRef listaItensControleFisico As List(Of ItensControleFisicoOrcamentoInfo)) As ControleFisicoMod.Classes.CalculoConsumoInsumo

        Dim retorno As New UAU.Comp.ResultadoExecucao
        Dim controleFIsicoInfo As New ItensControleFisicoOrcamentoInfo
        Dim calculoCi As New CalculoConsumoInsumo

        'recalcular consumo - compa e inclusão
        Try
            ' The recalculation runs for the company and site; the list passed in only receives
            ' results.
            calculoCi = CalcularConsumoPorListaInsumoCompra(empresa, codObra, False)
            ' A result flagged Continua is applied as well as one flagged Sucesso.
            If calculoCi.ConsumoRecalculado.Sucesso Or calculoCi.ConsumoRecalculado.Continua Then
                'atualizar quantidade de insumos consumidos - Item Controle Físico/financeiro

                For Each controleFIsicoInfo In listaItensControleFisico
                    ' An empty array means no consumption for this input, and the item keeps its
                    ' quantities. Otherwise index 0 is quantity in orders, 1 is purchases made and
                    ' 5 is quantity in contracts. The list items are changed in place.
                    If (calculoCi.ObterConsumoPorInsumoCompra(controleFIsicoInfo.CodIns_icfo)).GetUpperBound(0) > -1 Then
                        controleFIsicoInfo.QuantidadeEmPedido_icfo = calculoCi.ObterConsumoPorInsumoCompra(controleFIsicoInfo.CodIns_icfo)(0)
                        controleFIsicoInfo.QuantidadeComprasRealizadas_icfo = calculoCi.ObterConsumoPorInsumoCompra(controleFIsicoInfo.CodIns_icfo)(1)
                        controleFIsicoInfo.QuantidadeEmContrato_icfo = calculoCi.ObterConsumoPorInsumoCompra(controleFIsicoInfo.CodIns_icfo)(5)
                    End If
                Next

                'atualizar quantidade vinculada do item curva ABC com item controle físico
                AtualizarQtdeVinculadaListaItemABC(empresa, codObra, calculoCi.ListaConsumoItemABC)
            End If
            ' calculoCi is returned even when recalculation failed, so the caller can read
            ' ConsumoRecalculado.
            Return calculoCi
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets QuantidadeVinculada_iabc on every item of the site's active curve from the consumption
    ''' list. With no active curve it returns Sucesso False with a message and issues no update.
    ''' </summary>
    Private Function AtualizarQtdeVinculadaListaItemABC(empresa As Integer, codObra As String, ByVal ListaConsumoItemABC As List(Of CurvaABCmod.Classes.ConsumoItemCurvaABC)) As UAU.Comp.ResultadoExecucao
        Dim retorno As New UAU.Comp.ResultadoExecucao
        Dim curvaAbcInfo As New CurvaABCInfo
        Dim curvaABCBLL As New GerCurvaABC
        Dim itensCurvaAbcDAL As New ItensCurvaABC
        Dim itensValCurv As IEnumerable(Of CurvaABCmod.Classes.ConsumoItemCurvaABC)
        Dim itensCurvaAbcInfo As ItensCurvaABCInfo
        Dim comandosSql As New ComandosSQLNoQuery

        Try
            'pegar curva abc ativa pela empresa e obra
            retorno.Sucesso = True
            curvaAbcInfo = ConsultarCurvaAbcAtiva(empresa, codObra)
            If curvaAbcInfo.Num_abc = 0 Then
                retorno.Sucesso = False
                retorno.AddMensagem("Não foi encontrada curva ABC ativa para registro de controle físico/financeiro!")
            Else
                itensCurvaAbcDAL = curvaABCBLL.ConsultarItensCurvaABC(curvaAbcInfo.Num_abc)
                While Not itensCurvaAbcDAL.DefaultView.eof
                    itensCurvaAbcInfo = itensCurvaAbcDAL.GetInfoData
                    ' The query is deferred, so Count and First each run the filter. If an input
                    ' appears more than once, the first entry's quantity wins.
                    itensValCurv = From itVal In ListaConsumoItemABC Where itVal.InsumoABC = itensCurvaAbcInfo.CodigoInsumo_iabc()
                    ' A query expression is never Nothing, so every curve item gets an UPDATE.
                    ' Example: curve items X and Y, with only X at 30 in the list, set X to 30 and
                    ' Y to 0.
                    If Not IsNothing(itensValCurv) Then
                        comandosSql.AdicionarComando(MontarUpdateQtdeVinculadaItemAbc(itensCurvaAbcDAL.Num_iabc, If(itensValCurv.Count() > 0, itensValCurv.First().QtdeVinculadaABC, 0)))
                    End If
                    itensCurvaAbcDAL.MoveNext()
                End While

                ' The updates are collected during the loop and run together here; none runs
                ' earlier.
                comandosSql.ExecutarComandos("ItensCurvaABC", True, Nothing)
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontarUpdateQtdeVinculadaItemAbc(numIabc As Integer, quantidade As Double) As String

        Try
            ' Str always writes a period as the decimal separator, whatever the culture, so 2.5
            ' becomes " 2.5" and stays a valid SQL number.
            Return String.Format(" UPDATE ItensCurvaABC
                         SET QuantidadeVinculada_iabc = {0}
                       WHERE Num_iabc = {1} ", Str(quantidade), numIabc)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta os itens Controle físico por lista de empresa/obra e insumo
    ''' </summary>
    Public Function ConsultarItensControleFisicoDetalhePorListaEmpresaObra(listaEmpresasObras, listaInsumos) As ItensControleFisicoOrcamento
        ' listaEmpresasObras is read late-bound as rows of company (column 0) and site (column 1).
        ' Pairs with no control header add nothing.
        Dim retorno As New ItensControleFisicoOrcamento
        Dim codEmpresa As Integer
        Dim codObra As String
        Dim controleInfo As New ControleFisicoOrcamentoInfo
        Dim strSql As New StringBuilder
        Dim clausulaInsumo As String
        Dim listaInsumosEmpresa As String

        Try
            codObra = ""
            listaInsumosEmpresa = ""
            'clausula where para todas empresas/obras e insumos
            clausulaInsumo = ""
            If Not IsNothing(listaEmpresasObras) Then
                For i = 0 To CInt(listaEmpresasObras.Count(1)) - 1
                    codEmpresa = listaEmpresasObras(i, 0)
                    codObra = listaEmpresasObras(i, 1)
                    controleInfo = ConsultarControleFisicoPorEmpresaObra(codEmpresa, codObra)
                    If controleInfo.Num_cfo > 0 Then
                        listaInsumosEmpresa = ObterListaInsumo(codEmpresa, codObra, listaInsumos)
                        ' Each pair adds one parenthesized condition, joined by OR. Example:
                        ' headers 7 and 9 give (NumCfo 7 AND codes) OR (NumCfo 9 AND codes).
                        If clausulaInsumo.Trim = "" Then
                            clausulaInsumo = "(ItensControleFisicoOrcamento.NumCfo_icfo = " & controleInfo.Num_cfo & " AND ItensControleFisicoOrcamento.CodIns_icfo IN (" & listaInsumosEmpresa & "))"
                        Else
                            clausulaInsumo &= " OR (ItensControleFisicoOrcamento.NumCfo_icfo = " & controleInfo.Num_cfo & " AND ItensControleFisicoOrcamento.CodIns_icfo IN (" & listaInsumosEmpresa & "))"
                        End If
                    End If
                Next
            End If

            ' When no pair had a header, the object is returned unloaded and no query runs.
            If clausulaInsumo.Trim <> "" Then
                With strSql
                    ' NULLIF turns a zero planned amount into NULL, so the division yields NULL
                    ' and COALESCE reports 0. Example: 30 linked of 120 gives 0.25.
                    .AppendLine("Select COALESCE(ItensCurvaABC.QuantidadeVinculada_iabc / NULLIF(ItensCurvaABC.QuantValor_iabc,0), 0) As PercConsumido_iabc, ")

                    .AppendLine("       CurvaABC.EmpresaOrc_abc, ")
                    .AppendLine("       CurvaABC.ObraOrc_abc, ")
                    .AppendLine("       ItensControleFisicoOrcamento.CodIns_icfo, ")
                    .AppendLine("       InsumosGeral.Descr_ins, InsumosGeral.Unid_ins, InsumosGeral.Categ_ins, ")
                    .AppendLine("       ItensCurvaABC.QuantidadeVinculada_iabc, ItensCurvaABC.Quantidade_iabc, ")
                    .AppendLine("       ItensCurvaABC.CodigoInsumo_iabc, ig.Descr_ins As DescVinc, ItensCurvaABC.CodUn_iabc, ig.Categ_ins As CategVinc, ")
                    .AppendLine("       ItensControleFisicoOrcamento.QuantidadeEmPedido_icfo, ItensControleFisicoOrcamento.QuantidadeComprasRealizadas_icfo, ")
                    .AppendLine("       categoriaIns.Desc_cger AS  Desc_cgerIns, CatInsOrc.Desc_cger AS Desc_cgerVinc, ItensControleFisicoOrcamento.quantidadeEmContrato_icfo,  ")
                    .AppendLine("       ItensControleFisicoOrcamento.TipoControle_icfo, ItensCurvaABC.QuantValor_iabc  ")
                    .AppendLine("FROM ItensControleFisicoOrcamento")
                    ' The active-status tests sit in the ON clauses, so items whose header or
                    ' curve is inactive are kept, with NULL CurvaABC columns.
                    .AppendLine("   LEFT JOIN ControleFisicoOrcamento On ControleFisicoOrcamento.Num_cfo = ItensControleFisicoOrcamento.NumCfo_icfo AND ControleFisicoOrcamento.AtInat_cfo = 1")
                    .AppendLine("   LEFT JOIN CurvaABC On CurvaABC.Num_abc = ControleFisicoOrcamento.NumAbc_cfo AND CurvaABC.AtInat_abc = 1")
                    .AppendLine("   LEFT JOIN ItensCurvaABC On ItensCurvaABC.Num_iabc = ItensControleFisicoOrcamento.NumIabc_icfo")
                    .AppendLine("   INNER JOIN InsumosGeral On InsumosGeral.Cod_ins = ItensControleFisicoOrcamento.CodIns_icfo")
                    .AppendLine("   LEFT JOIN InsumosGeral ig On ig.Cod_ins = ItensCurvaABC.CodigoInsumo_iabc")
                    .AppendLine("   LEFT JOIN CategoriasdeInsumo AS categoriaIns  ON categoriaIns.Codigo_cger = InsumosGeral.Categ_ins")
                    .AppendLine("   LEFT JOIN CategoriasdeInsumo AS CatInsOrc ON CatInsOrc.Codigo_cger = ig.Categ_ins ")

                    .AppendLine(" WHERE " & clausulaInsumo)
                End With

                retorno.loadDefaultView(strSql.ToString)

            End If

            ' The caller reads the rows through the returned object; it holds no rows when no
            ' clause was built.
            Return retorno

        Catch ex As Exception
            Throw
        End Try


    End Function



#End Region

End Class
