' Reads and writes the items of purchase quotations (ItensCotacao), their ICMS-difference rows and
' the temporary quotation lines for items and service items (ItensCot_temp, ItensCotServ_temp),
' and works out IPI, ICMS and rate-difference values for an item. Writes go through one-row Insert
' or Alter calls on the data classes, through SQL text run with ExecuteSql, or through the two
' save methods, which first look rows up and then alter or insert them. Reads either set up a data
' object's query builder (result columns, joins, Where values, grouping) and load it, or build SQL
' text and load it into a Recordset or a default view. The two mapping-style queries also read two
' general settings, one choosing the delivery-date column and one the sort order. The class keeps
' no state between calls apart from its dispose flag, so each method creates the data objects it
' needs, and the nested Info classes only carry values in memory.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports UAUADODB.CommandTypeEnum

''' <summary>
''' Exposed to COM through ComClass. No member depends on an earlier call on the same instance, so
''' one instance or several behave alike; this is why GravarItensCotacao and AtualizaEstagioItens
''' can create a fresh GerItensCotacao of their own and call through it.
''' </summary>
<ComClass()>
Public Class GerItensCotacao
    Implements IDisposable

    ''' <summary>
    ''' COM creation needs a public constructor without parameters; nothing is set up here because
    ''' the class holds no data of its own.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Hands the whole record to a fresh ItensCotacao data object for insertion. GravarItensCotacao
    ''' calls this when no row exists for the item's five-part key. Any failure from the data layer
    ''' is rethrown to the caller, so nothing is swallowed here.
    ''' </summary>
    Public Sub InserirItensCotacao(ByVal Info As ItensCotacaoInfo)
        Try
            Dim objContr4 As New ItensCotacao
            objContr4.Insert(Info)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Saves the record through ItensCotacao.Alter on a fresh data object. Both save methods call
    ''' it after loading the existing row and overwriting chosen fields, so the record they pass
    ''' already holds the row's other stored values.
    ''' </summary>
    Public Sub AlterarItensCotacao(ByVal Info As ItensCotacaoInfo)
        Try
            Dim objContr3 As New ItensCotacao
            objContr3.Alter(Info)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds and runs one UPDATE or DELETE on ItensCotacao from optional arguments, each one left
    ''' out by its sentinel: -1 for numbers, an empty string for the insumo code and the unit, the
    ''' text "-1" for the two brand fields, and -999999 for the new supplier. bytTipoClausula 0
    ''' writes an UPDATE with the given new values and 1 a DELETE; both share the same WHERE part,
    ''' which always filters by company. The result is True once ExecuteSql returns and False on any
    ''' exception, which is not passed on.
    ''' </summary>
    Public Function AlterarItensCotacaoEspecifico(ByVal bytTipoClausula As Byte,
                                        ByVal intEmpresa As Integer,
                                        Optional ByVal intNumCot As Integer = -1,
                                        Optional ByVal strCodIns As String = "",
                                        Optional ByVal intCondPag As Integer = -1,
                                        Optional ByVal intCodForn As Integer = -1,
                                        Optional ByVal intStatus As Integer = -1,
                                        Optional ByVal intNovoCodForn As Integer = -999999,
                                        Optional ByVal dblNovoPreco As Double = -1,
                                        Optional ByVal intNovoStatus As Integer = -1,
                                        Optional ByVal dblNovoQtdeSolicit As Double = -1,
                                        Optional ByVal dblNovoQtdeCot As Double = -1,
                                        Optional ByVal strNovoUnid As String = "",
                                        Optional ByVal strDescNovaMarca As String = "-1",
                                        Optional ByVal dblNovoIpi As Double = -1,
                                        Optional ByVal intNForn As Integer = -1,
                                        Optional ByVal intQtdeEnt As Integer = -1,
                                        Optional ByVal intIntervEnt As Integer = -1,
                                        Optional ByVal strCodgNovaMarca As String = "-1",
                                        Optional ByVal dblNovoPorcIPI As Double = -1,
                                        Optional ByVal dblNovoPorcICMS As Double = -1,
                                        Optional ByVal dblNovoValorICMS As Double = -1
                                        ) As Boolean
        Try
            Dim objItensCotacao As New ItensCotacao
            ' The company filter is always present, so every further condition can start with AND.
            ' Example: intEmpresa 3 and intNumCot 120 give " WHERE Empresa_Item = 3 AND
            ' NumCot_Item = 120". With only the company given, a DELETE covers every item row of
            ' that company.
            Dim strClausulaWhere As String = " WHERE Empresa_Item = " & intEmpresa

            If intNumCot <> -1 Then
                strClausulaWhere &= " AND NumCot_Item = " & intNumCot
            End If
            If strCodIns <> "" Then
                ' Single quotes inside the code are doubled so the text can sit inside a quoted
                ' SQL literal; O'X is written as 'O''X'. The unit, brand and other text values
                ' below are handled the same way.
                strClausulaWhere &= " AND CodIns_Item = '" & Replace(strCodIns, "'", "''") & "'"
            End If
            If intCondPag <> -1 Then
                strClausulaWhere &= " AND CondPag_Item = " & intCondPag
            End If
            If intCodForn <> -1 Then
                strClausulaWhere &= " AND CodForn_Item = " & intCodForn
            End If
            If intStatus <> -1 Then
                strClausulaWhere &= " AND Status_Item = " & intStatus
            End If

            ' The SET list is built in a fixed order, and each part after the first is prefixed
            ' with a comma, decided by whether anything has been added yet. Example: dblNovoPreco
            ' 12.5 and intNovoStatus 2 give " Preco_Item =  12.5, Status_Item = 2". Doubles go
            ' through Str, which always writes a period as decimal separator and a leading space
            ' for values that are not negative, so the text does not depend on the current
            ' culture.
            Dim strQuery As String = ""
            Dim strClausulaSet As String = ""
            ' Because -1 means not given, a new value of exactly -1 cannot be written through any
            ' of these numeric arguments.
            If dblNovoPreco <> -1 Then
                strClausulaSet &= " Preco_Item = " & Str(dblNovoPreco)
            End If
            If intNovoStatus <> -1 Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " Status_Item = " & intNovoStatus
            End If
            If dblNovoQtdeSolicit <> -1 Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " QtdeSolicit_Item = " & Str(dblNovoQtdeSolicit)
            End If
            If dblNovoQtdeCot <> -1 Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " QtdeCot_Item = " & Str(dblNovoQtdeCot)
            End If
            ' An empty unit means no change, so the unit cannot be cleared to blank through this
            ' method.
            If strNovoUnid <> "" Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " Unid_Item = '" & Replace(strNovoUnid, "'", "''") & "'"
            End If
            ' For the brand code the text "-1" means no change, a blank or whitespace-only value
            ' writes NULL, and anything else is written as a quoted literal. The brand description
            ' below follows the same rule, which is why these two use "-1" rather than an empty
            ' string as their not-given value.
            If strCodgNovaMarca <> "-1" Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " CodMarca_Item = " & If(Trim(strCodgNovaMarca) <> "", "'" & Replace(strCodgNovaMarca, "'", "''") & "'", "null")
            End If
            If strDescNovaMarca <> "-1" Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " Marca_Item = " & If(Trim(strDescNovaMarca) <> "", "'" & Replace(strDescNovaMarca, "'", "''") & "'", "null")
            End If
            If dblNovoIpi <> -1 Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " Ipi_Item = " & Str(dblNovoIpi)
            End If
            If intNForn <> -1 Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " NForn_Item = " & intNForn
            End If
            If intQtdeEnt <> -1 Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " QtdeEnt_Item = " & intQtdeEnt
            End If
            If intIntervEnt <> -1 Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " IntervEnt_Item = " & intIntervEnt
            End If
            ' The new supplier uses -999999 instead of -1 as its not-given value, so -1 itself can
            ' be written as a supplier code here.
            If intNovoCodForn <> -999999 Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " CodForn_Item = " & intNovoCodForn
            End If
            If dblNovoPorcIPI <> -1 Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " PorcIpi_item = " & Str(dblNovoPorcIPI)
            End If
            If dblNovoPorcICMS <> -1 Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " PorcIcms_Item = " & Str(dblNovoPorcICMS)
            End If
            If dblNovoValorICMS <> -1 Then
                strClausulaSet &= IIf(strClausulaSet.Trim <> "", ",", "") & " ValorIcms_Item = " & Str(dblNovoValorICMS)
            End If

            ' A bytTipoClausula other than 0 or 1 leaves strQuery empty, and that empty text is
            ' still passed to ExecuteSql. With type 0 and no new value given, the SET list is
            ' empty, the statement cannot run and the call returns False.
            Select Case bytTipoClausula
                Case 0
                    strQuery &= " UPDATE ItensCotacao " & " SET " & strClausulaSet & strClausulaWhere
                Case 1
                    strQuery &= " DELETE FROM  ItensCotacao " & strClausulaWhere
            End Select

            objItensCotacao.ExecuteSql(strQuery)
            AlterarItensCotacaoEspecifico = True
        Catch ex As Exception
            ' Errors reach the caller only through the False result; the exception itself is
            ' dropped, so callers must check the return value.
            AlterarItensCotacaoEspecifico = False
        End Try
    End Function

    ''' <summary>
    ''' Saves an ICMS-difference record through DiferencaICMSCotacao.Alter on a fresh data object.
    ''' The matching row can be read first with ConsultarDiferencaIcmsCotPorChave, whose key has
    ''' seven parts.
    ''' </summary>
    Public Sub AlterarDiferencaICMSCotacao(ByVal Info As DiferencaICMSCotacaoInfo)
        Try
            Dim objICMSCot As New DiferencaICMSCotacao
            objICMSCot.Alter(Info)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Inserts an ICMS-difference record. Its value and rate fields can be worked out beforehand by
    ''' CalculaPorcentagemDifAliqItemCot or CalculaValorDifAliqItemCot, which return a new record
    ''' with only those two fields set.
    ''' </summary>
    Public Sub InserirDiferencaICMSCotacao(ByVal Info As DiferencaICMSCotacaoInfo)
        Try
            Dim objICMSCot As New DiferencaICMSCotacao
            objICMSCot.Insert(Info)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Grava o item escolhido para ser cotado detalhado por empresa
    ''' </summary>
    Public Function GravarItensCotacao(ByVal itemInfo As ItensCotacaoInfo) As ResultadoExecucao
        ' Writes one item, updating it if it exists. The row is looked up by its five-part key
        ' (company, quotation, supplier, payment condition, insumo) through a separate
        ' GerItensCotacao instance. When found, only nine fields of itemInfo are copied onto the
        ' loaded row (quoted quantity, price, brand code and name, ICMS value and rate, IPI value
        ' and rate, payment condition), so the requested quantity, status and other stored columns
        ' stay as they were; otherwise itemInfo is inserted as given.
        Try
            Dim itensCot As ItensCotacao = New ItensCotacao()
            Dim itensCotInfo As ItensCotacaoInfo = New ItensCotacaoInfo()
            Dim gerenciadorItensCotacao As GerItensCotacao = New GerItensCotacao()
            Dim resultado As ResultadoExecucao = New ResultadoExecucao() With {
                .Sucesso = False
            }

            itensCot = gerenciadorItensCotacao.ConsultarItemCotPorChave(itemInfo.Empresa_item, itemInfo.NumCot_item, itemInfo.CodForn_item, itemInfo.CondPag_item, itemInfo.CodIns_item)

            ' RowCount above zero means the key matched. A primary-key load yields at most one
            ' row, and GetInfoData reads that row into a record.
            If itensCot.RowCount > 0 Then
                itensCotInfo = itensCot.GetInfoData()
                itensCotInfo.QtdeCot_item = itemInfo.QtdeCot_item
                itensCotInfo.Preco_item = itemInfo.Preco_item
                itensCotInfo.CodMarca_Item = itemInfo.CodMarca_Item
                itensCotInfo.Marca_item = itemInfo.Marca_item
                itensCotInfo.ValorIcms_Item = itemInfo.ValorIcms_Item
                itensCotInfo.PorcIcms_Item = itemInfo.PorcIcms_Item
                itensCotInfo.Ipi_item = itemInfo.Ipi_item
                itensCotInfo.PorcIpi_Item = itemInfo.PorcIpi_Item
                ' The payment condition is part of the lookup key, so this copy writes back the
                ' same value that was matched.
                itensCotInfo.CondPag_item = itemInfo.CondPag_item

                AlterarItensCotacao(itensCotInfo)
            Else
                InserirItensCotacao(itemInfo)
            End If

            ' Sucesso is set only after the write; any failure raises an exception instead, so the
            ' initial False never reaches the caller.
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Spreads the values quoted for a grouped line onto the per-company item rows it stands for.
    ''' The rows are those of the supplier, insumo and payment condition under the general quotation
    ''' whose number is in itemCotacaoAgrupado.NumCot_item, or under that quotation alone when it
    ''' has no general number. Price, brand and tax fields are copied to every row, the quoted
    ''' quantity is split by the rule below, and each row is saved with AlterarItensCotacao.
    ''' </summary>
    Public Function GravarItensCotacaoAgrupada(ByVal itemCotacaoAgrupado As ItensCotacaoInfo, ByVal listaDeInfoItensCotacoes As List(Of ItensCotacaoInfo)) As ResultadoExecucao
        Try
            Dim itensCot As ItensCotacao = New ItensCotacao()
            Dim itensCotInfo As ItensCotacaoInfo = New ItensCotacaoInfo()
            Dim resultado As ResultadoExecucao = New ResultadoExecucao()
            Dim utilizarQtdeNaoAgrupada As Boolean = False

            resultado.Sucesso = False

            itensCot = ConsultarItensCotacoesPorFornecedorCotacaoGeralInsumo(itemCotacaoAgrupado.CodForn_item, itemCotacaoAgrupado.NumCot_item, itemCotacaoAgrupado.CodIns_item, itemCotacaoAgrupado.CondPag_item, False)

            ' A quoted quantity above zero but below the requested one is a partial quote, and
            ' then the per-company quantities must come from listaDeInfoItensCotacoes. Without
            ' that list the method returns Sucesso False with a message; the row query has already
            ' run, but no row is changed.
            If itemCotacaoAgrupado.QtdeCot_item > 0 And (itemCotacaoAgrupado.QtdeCot_item < itemCotacaoAgrupado.QtdeSolicit_item) Then
                If listaDeInfoItensCotacoes Is Nothing OrElse listaDeInfoItensCotacoes.Count <= 0 Then
                    resultado.AddMensagem("A Quantidade informada é menor que a quantidade solicitada, mas não foi informada itens da cotação detalhado por empresa!")
                    Return resultado
                End If

                utilizarQtdeNaoAgrupada = True
            End If

            ' Walks the loaded rows through the default view cursor; each row is read into a
            ' record, changed and saved before the cursor moves on.
            While Not itensCot.DefaultView.EOF
                itensCotInfo = itensCot.GetInfoData()
                itensCotInfo.Preco_item = itemCotacaoAgrupado.Preco_item
                itensCotInfo.CodMarca_Item = itemCotacaoAgrupado.CodMarca_Item
                itensCotInfo.Marca_item = itemCotacaoAgrupado.Marca_item
                itensCotInfo.PorcIcms_Item = itemCotacaoAgrupado.PorcIcms_Item
                itensCotInfo.ValorIcms_Item = itemCotacaoAgrupado.ValorIcms_Item
                itensCotInfo.Ipi_item = itemCotacaoAgrupado.Ipi_item
                itensCotInfo.PorcIpi_Item = itemCotacaoAgrupado.PorcIpi_Item
                itensCotInfo.CondPag_item = itemCotacaoAgrupado.CondPag_item

                ' Partial quote: each row takes the QtdeCot_item of the first list entry with the
                ' same company and insumo, or 0 when none matches. Full quote, quantity at or
                ' above the requested one: each row gets its own requested quantity. Quantity zero
                ' or less: price, quantity and the four tax fields become 0, while brand and
                ' payment condition keep the copied values. Example: requested 100, quoted 60,
                ' list entries company 1 with 40 and company 2 with 20 give those rows 40 and 20;
                ' with 100 quoted, rows requesting 70 and 30 get 70 and 30.
                If itemCotacaoAgrupado.QtdeCot_item > 0 Then
                    If utilizarQtdeNaoAgrupada Then
                        Dim itemCotativa As ItensCotacaoInfo = New ItensCotacaoInfo()
                        Dim quantidadeCotada As Double = 0

                        For Each itemCotativa In listaDeInfoItensCotacoes
                            If itensCotInfo.Empresa_item = itemCotativa.Empresa_item And itensCotInfo.CodIns_item = itemCotativa.CodIns_item Then
                                quantidadeCotada = itemCotativa.QtdeCot_item
                                Exit For
                            End If
                        Next

                        itensCotInfo.QtdeCot_item = quantidadeCotada
                    Else
                        itensCotInfo.QtdeCot_item = itensCotInfo.QtdeSolicit_item
                    End If
                Else
                    itensCotInfo.Preco_item = 0
                    itensCotInfo.QtdeCot_item = 0
                    itensCotInfo.PorcIcms_Item = 0
                    itensCotInfo.ValorIcms_Item = 0
                    itensCotInfo.Ipi_item = 0
                    itensCotInfo.PorcIpi_Item = 0
                End If

                AlterarItensCotacao(itensCotInfo)

                itensCot.DefaultView.MoveNext()
            End While

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Inserts one temporary quotation line. The Using block disposes the ItensCot_temp data object
    ''' whether Insert succeeds or throws, and Throw passes the exception on with its original
    ''' stack.
    ''' </summary>
    Public Sub InserirItensCotTemp(ByVal infoItens As ItensCot_tempInfo)
        Try
            Using objContr4 As New ItensCot_temp
                objContr4.Insert(infoItens)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets Estagio_temp on the temporary lines of one company, insumo, quotation and Cotada_temp
    ''' value. A given Obra is appended right after IN, so it must already be a parenthesized list
    ''' of quoted work codes, as AtualizaEstagioItens builds it. Otherwise the work held in
    ''' infoItens narrows the update, and with neither, every work of that quotation and insumo is
    ''' updated.
    ''' </summary>
    Private Sub AlteraEstagioItensCotTemp(ByVal infoItens As ItensCot_tempInfo, Optional ByVal Obra As String = "")
        Dim itensCotTemp As New ItensCot_temp
        Try
            Dim Sql As String
            Sql = "UPDATE ItensCot_Temp "
            Sql &= "SET Estagio_temp = " & infoItens.Estagio_temp
            Sql &= " WHERE Empresa_temp = " & infoItens.Empresa_temp & " AND " &
                        "Insumo_temp = '" & Replace(infoItens.Insumo_temp, "'", "''") & "' AND " &
                        "Cotacao_temp = " & infoItens.Cotacao_temp & " AND " &
                        "Cotada_temp = " & infoItens.Cotada_temp
            If Obra <> "" Then
                Sql &= " AND Obra_temp IN " & Obra
            ElseIf infoItens.Obra_temp <> "" Then
                Sql &= " AND Obra_temp = '" & Replace(infoItens.Obra_temp, "'", "''") & "'"
            End If

            itensCotTemp.ExecuteSql(Sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets the stage of one temporary service line chosen by company, work, service and quotation.
    ''' String.Format fills the placeholders in the order estagio, empresa, obra, servico, cotacao,
    ''' matching {0} to {4}; only the two text values are quoted, with their single quotes doubled.
    ''' </summary>
    Public Sub AlteraEstagioItensCotServTemp(ByVal empresa As Integer, ByVal obra As String, ByVal cotacao As Integer, ByVal servico As String, ByVal estagio As Byte)
        Dim itensCotServTemp As ItensCotServ_temp = New ItensCotServ_temp

        Try
            itensCotServTemp.ExecuteSql(String.Format(" UPDATE ItensCotServ_temp
                                       SET Estagio_ServTemp = {0}
                                     WHERE Empresa_ServTemp = {1}
                                       AND Obra_ServTemp = '{2}'
                                       AND Serv_ServTemp = '{3}'
                                       AND Cotacao_ServTemp = {4}",
                                   estagio, empresa, Replace(obra, "'", "''"), Replace(servico, "'", "''"), cotacao))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Before the stage update, counts the ItensCotaNet_temp rows paired with a temporary line of
    ''' the same company, quotation and insumo whose Cotada_temp is 2; the pairing uses company,
    ''' work, insumo, order number and order item. When any exist, the Cotada_temp of infoItens
    ''' becomes 2, so the following update, which filters on Cotada_temp, targets lines with that
    ''' value; otherwise the caller's value is used.
    ''' </summary>
    Private Function AtualizaEstagioItensCotTemp(ByVal infoItens As ItensCot_tempInfo, Optional ByVal Obra As String = "") As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim itensCotTemp As New ItensCot_temp

            resultado.Sucesso = False

            Dim strCons As String
            strCons = "SELECT COUNT(1) cont " & " FROM ItensCotaNet_temp " & "  INNER JOIN ItensCot_temp " & "    ON  ItensCotaNet_temp.Empresa_cotn = ItensCot_temp.Empresa_temp " & "    AND ItensCotaNet_temp.Obra_cotn = ItensCot_temp.Obra_temp " &
                "    AND ItensCotaNet_temp.CodIns_cotn = ItensCot_temp.Insumo_temp " & "    AND ItensCotaNet_temp.Pedido_cotn = ItensCot_temp.NumPedido_temp " & "    AND ItensCotaNet_temp.ItemPed_cotn = ItensCot_temp.ItemPed_temp " & " Where " & "ItensCotaNet_temp.Empresa_cotn = " & infoItens.Empresa_temp & " AND Cotacao_temp = " & infoItens.Cotacao_temp & " AND " & "ItensCotaNet_temp.CodIns_cotn = '" & Replace(infoItens.Insumo_temp, "'", "''") & "' AND ItensCot_temp.Cotada_temp = 2"

            'Verifica se o item já foi totalmente cotado
            itensCotTemp.loadDefaultView(strCons)
            ' The COUNT query has no grouping and so always returns exactly one row, which
            ' loadDefaultView places in the view; GetColumn reads its alias cont, and no match
            ' shows as 0.
            If itensCotTemp.GetColumn("cont") > 0 Then
                infoItens.Cotada_temp = 2
            End If
            'Atualiza o estágio do ItensCotTemp (Já foi cotado)
            If Obra <> "" Then
                AlteraEstagioItensCotTemp(infoItens, Obra)
            Else
                AlteraEstagioItensCotTemp(infoItens, "")
            End If

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Public entry point for the stage update. A non-blank Obra without parentheses is taken as
    ''' one work code and made a one-element list, so OB'1 becomes ('OB''1'); text already holding a
    ''' parenthesis is passed on as a ready list. A blank Obra passes an empty string, so the update
    ''' falls back to the work in infoItensCotTemp. The call runs on a new GerItensCotacao instance,
    ''' which behaves the same as this one.
    ''' </summary>
    Public Function AtualizaEstagioItens(ByVal infoItensCotTemp As ItensCot_tempInfo, Optional ByVal Obra As String = "") As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim GerItensCotacao As New GerItensCotacao

            resultado.Sucesso = False
            If Trim(Obra) <> "" Then
                If InStr(Obra, "(") = 0 And InStr(Obra, ")") = 0 Then
                    Obra = "('" & Replace(Obra, "'", "''") & "')"
                End If
                resultado = GerItensCotacao.AtualizaEstagioItensCotTemp(infoItensCotTemp, Obra)
            Else
                resultado = GerItensCotacao.AtualizaEstagioItensCotTemp(infoItensCotTemp, "")
            End If
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads the item row for the full key. LoadByPrimaryKey takes the parts in the order supplier,
    ''' insumo, payment condition, company, quotation, unlike this method's parameters. The returned
    ''' object has RowCount 0 when nothing matches, which GravarItensCotacao uses to choose between
    ''' insert and update.
    ''' </summary>
    Public Function ConsultarItemCotPorChave(ByVal intEmpresa As Int16, ByVal intNumCot As Integer, ByVal intCodForn As Integer, ByVal bytCondPag As Byte, ByVal strCodIns As String) As ItensCotacao
        Try
            Dim objItensCot As New ItensCotacao
            objItensCot.LoadByPrimaryKey(intCodForn, strCodIns, bytCondPag, intEmpresa, intNumCot)

            Return objItensCot

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs the text built by RetornarConsultaItemCot and returns the rows as an ADO Recordset.
    ''' intEmpresa is text because it is read by ListaDeInteiros as a comma-separated list of
    ''' company codes.
    ''' </summary>
    Public Function ConsultarItemCot(ByVal intNumCot As Integer, ByVal intEmpresa As String, Optional ByVal intCondPagto As Integer = -1, Optional ByVal intCodForn As Integer = -1, Optional ByVal dblQtdeEnt As Double = -1, Optional ByVal strCodIns As String = "", Optional ByVal intNumOC As Integer = -1, Optional ByVal strObraOC As String = "") As Recordset
        Dim objItensCot As New ItensCotacao
        Dim strSql As String
        Try
            strSql = RetornarConsultaItemCot(intNumCot, intEmpresa, intCondPagto, intCodForn, dblQtdeEnt, strCodIns, intNumOC, strObraOC)
            Return objItensCot.LoadSqlRecordset(strSql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, without running it, the SELECT for one quotation's items: quantities, price, unit,
    ''' supplier, decimal places, insumo description, quotation status and a delivery date taken
    ''' from the temporary lines. The query builder of objItensCot supplies the select list and
    ''' joins, a StringBuilder adds the delivery-date derived table, the whole WHERE and the ORDER
    ''' BY, and both are joined at the end. Two general settings are read first:
    ''' WDataEntregaMapaCotacao picks the date column and WOrdenaInsumoMapaCotacao the sort.
    ''' </summary>
    Public Function RetornarConsultaItemCot(ByVal intNumCot As Integer, ByVal intEmpresa As String, Optional ByVal intCondPagto As Integer = -1, Optional ByVal intCodForn As Integer = -1, Optional ByVal dblQtdeEnt As Double = -1, Optional ByVal strCodIns As String = "", Optional ByVal intNumOC As Integer = -1, Optional ByVal strObraOC As String = "") As String
        Try
            Dim objItensCot As New ItensCotacao
            Dim configGeraisOrdenaCot As New ConfigGerais
            Dim configGeraisData As New ConfigGerais
            Dim gerConfiguracoesUAU As New GerConfiguracoesUAU
            Dim sqlComplemento As New StringBuilder

            configGeraisOrdenaCot = gerConfiguracoesUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WOrdenaInsumoMapaCotacao")
            configGeraisData = gerConfiguracoesUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WDataEntregaMapaCotacao")

            objItensCot.Query.AddResultColumn("Empresa_item", "Empresa")
            objItensCot.Query.AddResultColumn("codIns_item", "InsServ")
            objItensCot.Query.AddResultColumn("QtdeSolicit_item", "Qtde_Sol")

            ' dblQtdeEnt divides the quoted quantity; -1 or below and 0 are replaced by 1, so no
            ' valid divisor means division by one. Example: dblQtdeEnt 4 and QtdeCot_item 20 give
            ' Qtde 5, and SubTotal is 5 times the price, with a NULL price counted as 0.
            If dblQtdeEnt <= -1 Or dblQtdeEnt = 0 Then
                dblQtdeEnt = 1
            End If

            objItensCot.Query.AddResultColumn("(QtdeCot_item / " & dblQtdeEnt & ")", "Qtde")
            objItensCot.Query.AddResultColumn("Preco_item", "Preco")
            objItensCot.Query.AddResultColumn("Unid_item", "Unid")
            objItensCot.Query.AddResultColumn("CodForn_Item", "CodForn")
            objItensCot.Query.AddResultColumn("NumCot_Item", "Cotacao")
            objItensCot.Query.AddResultColumn("CasaDecQtde_Cot", "CasaDecQtde")
            objItensCot.Query.AddResultColumn("CasaDecPreco_Cot", "CasaDecPreco")
            objItensCot.Query.AddResultColumn("((QtdeCot_item / " & dblQtdeEnt & ") * (COALESCE(Preco_item,0))) ", "SubTotal")

            objItensCot.Joins.Add("InsumosGeral")
            objItensCot.Joins("InsumosGeral").CodIns_item.JoinColumn = "Cod_ins"
            objItensCot.Query.AddResultColumn("Descr_ins", "Descr")

            objItensCot.Joins.Add("Cotacao")
            objItensCot.Joins("Cotacao").Empresa_item.JoinColumn = "Empresa_cot"
            objItensCot.Joins("Cotacao").NumCot_item.JoinColumn = "Num_cot"
            objItensCot.Query.AddResultColumn("Status_cot", "Status")

            ' Setting value 0 selects the earliest date, 1 the latest and 2 the middle one. With
            ' no setting row the earliest is used, and any other value adds no DataEntrega column
            ' at all.
            If Not configGeraisData.DefaultView.EOF Then
                Select Case configGeraisData.Valor_cfg
                    Case 0
                        objItensCot.Query.AddResultColumn("DataEntregaMenor", "DataEntrega")
                    Case 1
                        objItensCot.Query.AddResultColumn("DataEntregaMaior", "DataEntrega")
                    Case 2
                        objItensCot.Query.AddResultColumn("DataEntregaMedia", "DataEntrega")
                End Select
            Else
                objItensCot.Query.AddResultColumn("DataEntregaMenor", "DataEntrega")
            End If

            ' The order join is added only when an order number is given, and the WHERE later
            ' filters on that order's number and work, so with intNumOC the result holds only
            ' items that appear on that order.
            If intNumOC <> -1 Then
                objItensCot.Joins.Add("ItensOrdemCompra", JoinParameter.enumJoinType.LeftJoin)
                objItensCot.Joins("ItensOrdemCompra").Empresa_item.JoinColumn = "Empresa_Ioc"
                objItensCot.Joins("ItensOrdemCompra").NumCot_item.JoinColumn = "Cotacao_Ioc"
                objItensCot.Joins("ItensOrdemCompra").CodIns_item.JoinColumn = "CodInsumo_Ioc"
            End If

            'Tabela auxiliar
            sqlComplemento.Append(" LEFT JOIN(SELECT MIN(DtEntrega_temp)  As DataEntregaMenor, MAX(DtEntrega_temp)  As DataEntregaMaior, 
                                     CASE WHEN MIN(DtEntrega_temp) <> MAX(DtEntrega_temp) 
                                     THEN 
                                         (DATEADD(DAY, (DATEDIFF(dd, MIN(DtEntrega_temp), MAX(DtEntrega_temp)) / 2), MIN(DtEntrega_temp)) + 1 ) 
                                     ELSE 
                                         (DATEADD(DAY, (DATEDIFF(dd, MIN(DtEntrega_temp), MAX(DtEntrega_temp)) / 2), MIN(DtEntrega_temp))) END AS DataEntregaMedia,
                                     Empresa_temp, Cotacao_temp, Insumo_temp
                                     FROM ItensCot_temp
                                     GROUP BY Empresa_temp, Cotacao_temp, Insumo_temp) AS TabAux 
                                     ON Empresa_temp    = Empresa_item
                                     AND Cotacao_temp   = NumCot_item
                                     AND Insumo_temp    = CodIns_item ")

            ' Company codes go through ListaDeInteiros, so a non-numeric entry throws before any
            ' SQL is returned.
            sqlComplemento.Append(" WHERE Empresa_item = " & ListaDeInteiros(intEmpresa))
            sqlComplemento.Append("  And NumCot_item = " & intNumCot)

            If intCondPagto <> -1 Then
                sqlComplemento.Append(" And CondPag_item = " & intCondPagto)
            End If
            If intCodForn <> -1 Then
                sqlComplemento.Append(" And CodForn_item = " & intCodForn)
            End If
            If strCodIns <> "" Then
                sqlComplemento.Append(" And CodIns_item = '" & Replace(strCodIns, "'", "''") & "'")
            End If

            If intNumOC <> -1 Then
                sqlComplemento.Append(" And NumeroOC_Ioc = " & intNumOC)
                sqlComplemento.Append(" And Obra_Ioc = '" & Replace(strObraOC, "'", "''") & "'")
            End If

            ' Sort: setting "2" orders by ItemCot_Item, "1" by insumo description, any other value
            ' or no setting by insumo code; every form then continues with payment condition and
            ' supplier number, so lines of one insumo stay together.
            sqlComplemento.Append(" ORDER BY ")

            If Not configGeraisOrdenaCot.DefaultView.EOF Then

                Select Case configGeraisOrdenaCot.Valor_cfg
                    Case "2"
                        sqlComplemento.Append(" ItemCot_Item ASC, codIns_item ASC, ")
                    Case "1"
                        sqlComplemento.Append(" Descr_ins ASC, CodIns_item ASC, ")
                    Case Else
                        sqlComplemento.Append(" CodIns_item ASC, ")
                End Select
            Else
                sqlComplemento.Append(" CodIns_item ASC, ")
            End If

            sqlComplemento.Append(" CondPag_item ASC, NForn_item ASC ")

            ' The appended text starts with a join, so it relies on the generated text ending with
            ' its FROM clause and joins.
            Return objItensCot.Query.GenerateSQL("AND") + sqlComplemento.ToString()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one line per insumo, description, unit, supplier, payment condition and supplier
    ''' number across all company quotations sharing general quotation intCotGeral, summing
    ''' requested and quoted quantities and taking the highest price. One derived table adds
    ''' ValorDifICMS_dic summed per supplier and insumo over the same general quotation; another
    ''' supplies delivery dates from the temporary lines. The same two general settings as in
    ''' RetornarConsultaItemCot choose the date column and the sort.
    ''' </summary>
    Public Function ConsultarItemCotAgrupado(ByVal intCotGeral As Integer, Optional ByVal intCondPagto As Integer = -1, Optional ByVal intCodForn As Integer = -1, Optional ByVal strCodIns As String = "") As Recordset
        Try
            Dim objItensCot As New ItensCotacao
            Dim strSql As String
            Dim strSqlDifICMS As String
            Dim configGeraisOrdenaCot As New ConfigGerais
            Dim configGeraisData As New ConfigGerais
            Dim gerConfiguracoesUAU As New GerConfiguracoesUAU

            configGeraisOrdenaCot = gerConfiguracoesUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WOrdenaInsumoMapaCotacao")
            configGeraisData = gerConfiguracoesUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WDataEntregaMapaCotacao")
            ' When the sort setting is 2, ItemCot_item has to be grouped to be used in the ORDER
            ' BY; this flag adds it to the select list and to the GROUP BY. The select text always
            ' ends with a comma so the date expression can follow it.
            Dim ordenaPorItemCot As Boolean = Not configGeraisOrdenaCot.DefaultView.EOF AndAlso configGeraisOrdenaCot.Valor_cfg = 2.0

            ' The rate-difference subquery can be narrowed by payment condition but not by
            ' supplier or insumo; the outer left join matches it to each item on supplier and
            ' insumo, and a missing match counts as 0.
            strSqlDifICMS = "Select CodForn_dic, CodIns_dic, SUM(coalesce(ValorDifICMS_dic, 0)) As DifICMS" &
            " FROM DiferencaICMSCotacao" &
            " INNER JOIN Cotacao" &
            " On Empresa_dic = Empresa_cot" &
            " And NumCot_dic = Num_cot" &
            " WHERE NumCotG_cot = " & intCotGeral

            If (intCondPagto <> -1) Then
                strSqlDifICMS &= " And DiferencaICMSCotacao.CondPag_dic = " & intCondPagto
            End If

            strSqlDifICMS &= " GROUP BY CodForn_dic, CodIns_dic"

            strSql = " Select ItensCotacao.CodIns_item As InsServ, InsumosGeral.Descr_ins As Descr, " &
            " ItensCotacao.Unid_item As Unid, ItensCotacao.CodForn_item As CodForn, " &
            " ItensCotacao.CondPag_item As CondPag, SUM(QtdeSolicit_item) As Qtde_Sol, SUM(QtdeCot_item) As Qtde," &
            " MAX(ItensCotacao.Preco_item) As Preco, " &
            " CasaDecQtde_Cot As CasaDecQtde, CasaDecPreco_Cot As CasaDecPreco, SUM(coalesce(DifICMS, 0)) As DifICMS " & If(ordenaPorItemCot, ", ItensCotacao.ItemCot_item,", ",")

            ' Setting 0 takes the earliest of the per-insumo earliest dates, 1 the latest of the
            ' latest, and 2 the middle of those two, worked out as in RetornarConsultaItemCot;
            ' with no setting row the earliest is used.
            If Not configGeraisData.DefaultView.EOF Then
                Select Case configGeraisData.Valor_cfg
                    Case 0
                        strSql &= " MIN(DataEntregaMenor) As DataEntrega "
                    Case 1
                        strSql &= " MAX(DataEntregaMaior) As DataEntrega "
                    Case 2
                        strSql &= " CASE WHEN  MIN(DataEntregaMenor) <> MAX(DataEntregaMaior) 
                                        THEN 
                                            (DATEADD(DAY, (DATEDIFF(dd, MIN(DataEntregaMenor), MAX(DataEntregaMaior)) / 2 ), MIN(DataEntregaMenor) ) + 1 ) 
                                        ELSE 
       	                                    (DATEADD(DAY, (DATEDIFF(dd, MIN(DataEntregaMenor), MAX(DataEntregaMaior)) / 2 ), MIN(DataEntregaMenor)) ) END AS DataEntrega"
                End Select
            Else
                strSql &= " MIN(DataEntregaMenor) As DataEntrega "
            End If

            ' Items are reached from Cotacao rows whose NumCotG_cot equals intCotGeral, so a
            ' quotation without a general number never appears in this result.
            strSql &= " FROM Cotacao " &
            " INNER JOIN ItensCotacao" &
            " On" &
            " ItensCotacao.Empresa_item = Cotacao.Empresa_cot" &
            "     And ItensCotacao.NumCot_item = Cotacao.Num_cot" &
            "  LEFT JOIN(Select" &
            " MIN(DtEntrega_temp) As DataEntregaMenor," &
            " MAX(DtEntrega_temp) As DataEntregaMaior," &
            "                   Empresa_temp, Cotacao_temp, Insumo_temp" &
            "              FROM ItensCot_temp" &
            "          GROUP BY Empresa_temp, Cotacao_temp, Insumo_temp) As TabAux" &
            "  ON Empresa_temp   = Empresa_item" &
            "  AND Cotacao_temp  = NumCot_item" &
            "  AND Insumo_temp   = CodIns_item" &
            "  INNER JOIN InsumosGeral" &
            " On" &
            " InsumosGeral.Cod_ins = ItensCotacao.CodIns_item" &
            "  LEFT JOIN (" & strSqlDifICMS & ") As DifICMS" &
            " On CodForn_dic = CodForn_item" &
            " And CodIns_dic = CodIns_item " &
            "  WHERE Cotacao.NumCotG_cot = " & intCotGeral

            If intCondPagto <> -1 Then
                strSql &= " And ItensCotacao.CondPag_item = " & intCondPagto
            End If
            If intCodForn <> -1 Then
                strSql &= " And ItensCotacao.CodForn_item = " & intCodForn
            End If
            If strCodIns <> "" Then
                strSql &= " And ItensCotacao.CodIns_item = '" & Replace(strCodIns, "'", "''") & "'"
            End If

            ' NForn_item is grouped but not selected, so two lines for the same supplier and
            ' insumo that differ only in it stay separate in the result.
            strSql &= " GROUP BY ItensCotacao.CodIns_item, InsumosGeral.Descr_ins, ItensCotacao.Unid_item,           ItensCotacao.CodForn_item, ItensCotacao.CondPag_item, ItensCotacao.NForn_item,           CasaDecQtde_Cot, CasaDecPreco_Cot " & If(ordenaPorItemCot, ", ItensCotacao.ItemCot_item ", "")

            If Not configGeraisOrdenaCot.DefaultView.EOF Then

                Select Case configGeraisOrdenaCot.Valor_cfg
                    Case "2"
                        strSql &= " ORDER BY ItensCotacao.ItemCot_item ASC, ItensCotacao.CodIns_item ASC, ItensCotacao.CondPag_item ASC, ItensCotacao.NForn_item ASC"
                    Case "1"
                        strSql &= " ORDER BY InsumosGeral.Descr_ins ASC, ItensCotacao.CodIns_item ASC, ItensCotacao.CondPag_item ASC, ItensCotacao.NForn_item ASC"
                    Case Else
                        strSql &= " ORDER BY ItensCotacao.CodIns_item ASC, ItensCotacao.CondPag_item ASC, ItensCotacao.NForn_item ASC"
                End Select
            Else
                strSql &= " ORDER BY ItensCotacao.CodIns_item ASC, ItensCotacao.CondPag_item ASC, ItensCotacao.NForn_item ASC"
            End If

            Return objItensCot.LoadSqlRecordset(strSql)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Groups one supplier's item rows for one payment condition, summing requested and quoted
    ''' quantities over rows sharing insumo, description, unit, brand code, price, tax fields,
    ''' supplier number and quotation type. The quotation filter compares codigoCotacao with the
    ''' general number, or with the quotation's own number when it has none, so one call covers
    ''' every company quotation under a general one as well as a standalone quotation.
    ''' </summary>
    Public Function ConsultarItensCotacoes(ByVal codigoFornecedor As Integer, ByVal codigoCotacao As Integer, ByVal opcaoDePagameto As Integer) As ItensCotacao
        Dim objItensCotacao As New ItensCotacao

        Try
            With objItensCotacao
                .Query.AddResultColumn("CodIns_item")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Unid_item")
                .Query.AddResultColumn("PorcIcms_Item")
                .Query.AddResultColumn("ValorIcms_Item")
                .Query.AddResultColumn("Ipi_item")
                .Query.AddResultColumn("PorcIpi_Item")
                .Query.AddResultColumn("NForn_item")
                .Query.AddResultColumn("Tipo_cot")
                ' The two Aggregate settings make the builder produce SUM columns for the
                ' quantities; every other selected column is also listed in AddGroupBy, as SQL
                ' grouping requires.
                .Aggregate.QtdeSolicit_item.[Function] = AggregateParameter.Func.Sum
                .Aggregate.QtdeCot_item.[Function] = AggregateParameter.Func.Sum
                .Query.AddResultColumn("CodMarca_Item")
                .Query.AddResultColumn("Preco_item")

                .Joins.Add("Cotacao", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cotacao").Empresa_item.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").NumCot_item.JoinColumn = "Num_cot"

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.LeftJoin)
                .Joins("InsumosGeral").CodIns_item.JoinColumn = "Cod_ins"

                .Where.CodForn_item.Value = codigoFornecedor

                .Query.AddWhereParemeter(WhereParameter.Conj.AND, "(Case When  numCotG_cot Is NULL Then NUM_COT Else numCotG_cot End)", SqlDbType.Int, WhereParameter.Operand.Equal, codigoCotacao)

                .Where.CondPag_item.Value = opcaoDePagameto

                .Query.AddGroupBy("CodIns_item")
                .Query.AddGroupBy("Descr_ins")
                .Query.AddGroupBy("Unid_item")
                .Query.AddGroupBy("CodMarca_Item")
                .Query.AddGroupBy("Preco_item")
                .Query.AddGroupBy("PorcIcms_Item")
                .Query.AddGroupBy("ValorIcms_Item")
                .Query.AddGroupBy("Ipi_item")
                .Query.AddGroupBy("PorcIpi_Item")
                .Query.AddGroupBy("NForn_item")
                .Query.AddGroupBy("Tipo_cot")

                .Query.GenerateSQL("AND")
                .Query.Load("AND")
            End With

            Return objItensCotacao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same grouping as ConsultarItensCotacoes, with quotation and company columns added. A
    ''' non-zero codigoEmpresa restricts to that company and treats codigoCotacao as the quotation's
    ''' own number; zero treats it as a general number, so standalone quotations are not matched.
    ''' Brand code and name are taken with MAX and kept out of the grouping, so rows differing only
    ''' in brand merge into one line showing the highest values.
    ''' </summary>
    Public Function ConsultarItensCotacoesPorEmpresaFornecedorCotacaoEOpcaoPagamento(ByVal codigoFornecedor As Integer, ByVal codigoCotacao As Integer, ByVal opcaoDePagameto As Integer, Optional ByVal codigoEmpresa As Int16 = 0) As ItensCotacao
        Dim objItensCotacao As New ItensCotacao

        Try
            With objItensCotacao
                .Query.AddResultColumn("CodIns_item")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Unid_item")
                .Query.AddResultColumn("PorcIcms_Item")
                .Query.AddResultColumn("ValorIcms_Item")
                .Query.AddResultColumn("Ipi_item")
                .Query.AddResultColumn("PorcIpi_Item")
                .Query.AddResultColumn("NForn_item")
                .Query.AddResultColumn("NumCot_item")
                .Query.AddResultColumn("Empresa_item")
                .Query.AddResultColumn("Tipo_cot")
                .Aggregate.QtdeSolicit_item.[Function] = AggregateParameter.Func.Sum
                .Aggregate.QtdeCot_item.[Function] = AggregateParameter.Func.Sum
                .Query.AddResultColumn("MAX(CodMarca_Item)", "CodMarca_Item")
                .Query.AddResultColumn("MAX(Marca_item)", "Marca_item")
                .Query.AddResultColumn("Preco_item")

                .Joins.Add("Cotacao", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cotacao").Empresa_item.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").NumCot_item.JoinColumn = "Num_cot"

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.LeftJoin)
                .Joins("InsumosGeral").CodIns_item.JoinColumn = "Cod_ins"

                If codigoEmpresa <> 0 Then
                    .Where.Empresa_item.Value = codigoEmpresa
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND, "NUM_COT", SqlDbType.Int, WhereParameter.Operand.Equal, codigoCotacao)
                Else
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND, "numCotG_cot", SqlDbType.Int, WhereParameter.Operand.Equal, codigoCotacao)
                End If

                .Where.CodForn_item.Value = codigoFornecedor

                .Where.CondPag_item.Value = opcaoDePagameto

                .Query.AddGroupBy("CodIns_item")
                .Query.AddGroupBy("Descr_ins")
                .Query.AddGroupBy("Unid_item")
                .Query.AddGroupBy("Preco_item")
                .Query.AddGroupBy("PorcIcms_Item")
                .Query.AddGroupBy("ValorIcms_Item")
                .Query.AddGroupBy("Ipi_item")
                .Query.AddGroupBy("PorcIpi_Item")
                .Query.AddGroupBy("NForn_item")
                .Query.AddGroupBy("NumCot_item")
                .Query.AddGroupBy("Empresa_item")
                .Query.AddGroupBy("Tipo_cot")

                .Query.GenerateSQL("AND")
                .Query.Load("AND")
            End With

        Catch ex As Exception
            Throw ex
        End Try

        Return objItensCotacao
    End Function

    ''' <summary>
    ''' Lists each insumo of the selected quotations, once per company and quotation, whose
    ''' simulated entries fall short: the OUTER APPLY counts ItensSimulados rows per simulation
    ''' origin, and a row is kept when the count is under 2 for origin 0 and under 1 for other
    ''' origins. Only quotations with status above 0, linked orders whose type is not 5 and the
    ''' listed companies count. blnCotGeral True matches codigoCotacao against the general number,
    ''' False against the quotations' own numbers.
    ''' </summary>
    Public Function ConsultarItensCotacaoInconsistentes(ByVal empresa As String, ByVal codigoCotacao As String, ByVal blnCotGeral As Boolean) As ItensCotacao
        Dim objItensCotacao As New ItensCotacao
        Dim strSql As New StringBuilder

        Try
            With objItensCotacao
                .Query.Distinct = True
                .Query.AddResultColumn("CodIns_item")
                .Query.AddResultColumn("Empresa_item")
                .Query.AddResultColumn("NumCot_item")
                .Query.AddResultColumn("Descr_ins")

                ' The subquery is correlated with Empresa_item, NumCot_item and CodIns_item of the
                ' outer row. An item with no simulated entries gets no row from the apply, so
                ' itens.qtde is NULL, the comparison is not true and the item is left out.
                strSql.AppendLine("OUTER APPLY (Select COUNT(1) qtde, Simulacoes.origem_sml
                                             FROM ItensSimulados
                                            INNER JOIN Simulacoes 
                                               ON Simulacoes.NumCot_sml = ItensSimulados.cotacao_sim 
                                               AND Simulacoes.Empresa_sml = ItensSimulados.Empresa_sim
                                            WHERE ItensSimulados.Empresa_sim  = Empresa_item 
                                               AND ItensSimulados.cotacao_sim  = NumCot_item
                                               AND ItensSimulados.CodIns_Sim = CodIns_item
                                               AND ItensSimulados.Empresa_sim = Empresa_item
                                               AND ItensSimulados.cotacao_sim = NumCot_item
                                            GROUP BY Simulacoes.origem_sml) itens  ")

                .Joins.Add("Cotacao", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cotacao").Empresa_item.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").NumCot_item.JoinColumn = "Num_cot"

                .Joins.Add("Insumos", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Insumos").CodIns_item.JoinColumn = "Cod_ins"

                .Joins.Add("itenscot_temp", JoinParameter.enumJoinType.LeftJoin)
                ' itenscot_temp is joined through the company and number of the Cotacao join and
                ' the insumo of ItensCotacao, and Pedidos through the company, work and order of
                ' those temporary lines, which makes TIPO_PED available to the filter.
                .Joins("itenscot_temp").AddJoinCondition(.Joins("Cotacao"), Cotacao.Parameters.Empresa_cot, WhereParameter.Operand.Equal).JoinColumn = "Empresa_temp"
                .Joins("itenscot_temp").AddJoinCondition(.Joins("Cotacao"), Cotacao.Parameters.Num_cot, WhereParameter.Operand.Equal).JoinColumn = "Cotacao_temp"
                .Joins("itenscot_temp").AddJoinCondition(.Joins("ItensCotacao"), ItensCotacao.Parameters.CodIns_item, WhereParameter.Operand.Equal).JoinColumn = "Insumo_temp"

                .Joins.Add("Pedidos", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Pedidos").AddJoinCondition(.Joins("itenscot_temp"), ItensCot_temp.Parameters.Empresa_temp, WhereParameter.Operand.Equal).JoinColumn = "Empresa_ped"
                .Joins("Pedidos").AddJoinCondition(.Joins("itenscot_temp"), ItensCot_temp.Parameters.Obra_temp, WhereParameter.Operand.Equal).JoinColumn = "Obra_ped"
                .Joins("Pedidos").AddJoinCondition(.Joins("itenscot_temp"), ItensCot_temp.Parameters.NumPedido_temp, WhereParameter.Operand.Equal).JoinColumn = "Cod_ped"

                ' CInt(True) is -1 in Visual Basic, so Math.Abs gives the literal 1 for a general
                ' quotation and 0 otherwise, and the SQL CASE then picks NUMCOTG_COT or NUM_COT.
                ' Example: blnCotGeral False, empresa "1" and codigoCotacao "5, 7" give
                ' "Empresa_item In (1)" and "Else NUM_COT End In (5,7)"; True with "9" gives "End
                ' =9".
                strSql.AppendLine("WHERE itens.qtde < CASE WHEN itens.origem_sml = 0 THEN 2 ELSE 1 END AND STATUS_COT > 0 And Empresa_item In (" & ListaDeInteiros(empresa) & ")And TIPO_PED <> 5 And Case When " & Math.Abs(CInt(blnCotGeral)) & " = 1 Then NUMCOTG_COT Else NUM_COT End " & If(Not blnCotGeral, "In (" & ListaDeInteiros(codigoCotacao) & ")", "=" & ListaDeInteiros(codigoCotacao) & ""))
                ' Carriage-return and line-feed pairs from AppendLine and from the multi-line
                ' literal are removed before the text is joined to the builder's SQL; the spaces
                ' inside the literal keep the words apart.
                .loadDefaultView(.Query.GenerateSQL("AND") + strSql.ToString.Replace(vbCrLf, ""))
            End With

            Return objItensCotacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated list of whole numbers into normalized SQL text: each part is
    ''' trimmed, parsed as Long with the invariant culture and written back, so " 1, 02 ,3" becomes
    ''' "1,2,3". An empty string, an empty part as in "1,,2", or any part that is not a number or is
    ''' out of range throws, which stops the caller before its query is built.
    ''' </summary>
    Private Function ListaDeInteiros(ByVal valores As String) As String
        Dim partes As String() = valores.Split(","c)
        Dim numeros As New List(Of String)
        For Each parte As String In partes
            numeros.Add(Long.Parse(parte.Trim(), Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Loads complete item rows (ItensCotacao.*) for one supplier, insumo and payment condition,
    ''' with the quotation header, StatusWeb_cotForn from CotacaoForn and the company code and name.
    ''' somenteCotacaoEspecifica True matches codigoCotacao against the quotation's own number;
    ''' False against the general number, or the own number when there is none, giving one row per
    ''' company quotation. GravarItensCotacaoAgrupada uses the False form and walks these rows.
    ''' </summary>
    Public Function ConsultarItensCotacoesPorFornecedorCotacaoGeralInsumo(ByVal codigoFornecedor As Integer, ByVal codigoCotacao As Integer, ByVal codigoInsumo As String, ByVal opcaoPagamento As Integer, ByVal somenteCotacaoEspecifica As Boolean) As ItensCotacao
        Dim objItensCotacao As New ItensCotacao

        Try
            With objItensCotacao
                .Query.AddResultColumn("Empresa_cot")
                .Query.AddResultColumn("Num_cot")
                .Query.AddResultColumn("Data_cot")
                .Query.AddResultColumn("Cotador_cot")
                .Query.AddResultColumn("Status_cot")
                .Query.AddResultColumn("Tipo_cot")
                .Query.AddResultColumn("Anexos_cot")
                .Query.AddResultColumn("Descricao_cot")
                .Query.AddResultColumn("HistLanc_cot")
                .Query.AddResultColumn("CategMovFin_cot")
                .Query.AddResultColumn("NumCotG_cot")
                .Query.AddResultColumn("CasaDecQtde_Cot")
                .Query.AddResultColumn("CasaDecPreco_Cot")
                .Query.AddResultColumn("HistLancPago_cot")
                .Query.AddResultColumn("EmailResposta_cot")
                .Query.AddResultColumn("StatusWeb_cotForn")
                .Query.AddResultExpression("ItensCotacao.*")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")

                .Query.Distinct = True

                .Joins.Add("Cotacao", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cotacao").Empresa_item.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").NumCot_item.JoinColumn = "Num_cot"

                .Joins.Add("CotacaoForn", JoinParameter.enumJoinType.LeftJoin)
                .Joins("CotacaoForn").Empresa_item.JoinColumn = "Empresa_cotForn"
                .Joins("CotacaoForn").NumCot_item.JoinColumn = "NumCot_cotForn"
                .Joins("CotacaoForn").CodForn_item.JoinColumn = "CodForn_cotForn"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Empresas").Empresa_item.JoinColumn = "Codigo_emp"

                .Where.CodForn_item.Value = codigoFornecedor

                If somenteCotacaoEspecifica Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND, "NUM_COT", SqlDbType.Int, WhereParameter.Operand.Equal, codigoCotacao)
                Else
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND, "(Case When  numCotG_cot Is NULL Then NUM_COT Else numCotG_cot End)", SqlDbType.Int, WhereParameter.Operand.Equal, codigoCotacao)
                End If

                .Where.CodIns_item.Value = codigoInsumo

                .Where.CondPag_item.Value = opcaoPagamento

                .Query.Load("AND")
            End With
        Catch ex As Exception
            Throw
        End Try

        Return objItensCotacao
    End Function

    ''' <summary>
    ''' Same columns and joins as the method above, but selects by company and payment condition for
    ''' any supplier and insumo, with codigoCotacao matched against the general number or, when
    ''' there is none, the quotation's own number.
    ''' </summary>
    Public Function ConsultarItensCotacoesPorEmpresaCotacaoGeral(ByVal codigoEmpresa As Integer, ByVal codigoCotacao As Integer, ByVal opcaoPagamento As Integer) As ItensCotacao
        Dim objItensCotacao As New ItensCotacao

        Try
            With objItensCotacao
                .Query.AddResultColumn("Empresa_cot")
                .Query.AddResultColumn("Num_cot")
                .Query.AddResultColumn("Data_cot")
                .Query.AddResultColumn("Cotador_cot")
                .Query.AddResultColumn("Status_cot")
                .Query.AddResultColumn("Tipo_cot")
                .Query.AddResultColumn("Anexos_cot")
                .Query.AddResultColumn("Descricao_cot")
                .Query.AddResultColumn("HistLanc_cot")
                .Query.AddResultColumn("CategMovFin_cot")
                .Query.AddResultColumn("NumCotG_cot")
                .Query.AddResultColumn("CasaDecQtde_Cot")
                .Query.AddResultColumn("CasaDecPreco_Cot")
                .Query.AddResultColumn("HistLancPago_cot")
                .Query.AddResultColumn("EmailResposta_cot")
                .Query.AddResultColumn("StatusWeb_cotForn")
                .Query.AddResultExpression("ItensCotacao.*")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")

                .Query.Distinct = True

                .Joins.Add("Cotacao", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cotacao").Empresa_item.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").NumCot_item.JoinColumn = "Num_cot"

                .Joins.Add("CotacaoForn", JoinParameter.enumJoinType.LeftJoin)
                .Joins("CotacaoForn").Empresa_item.JoinColumn = "Empresa_cotForn"
                .Joins("CotacaoForn").NumCot_item.JoinColumn = "NumCot_cotForn"
                .Joins("CotacaoForn").CodForn_item.JoinColumn = "CodForn_cotForn"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Empresas").Empresa_item.JoinColumn = "Codigo_emp"

                .Where.Empresa_item.Value = codigoEmpresa

                .Query.AddWhereParemeter(WhereParameter.Conj.AND, "(Case When  numCotG_cot Is NULL Then NUM_COT Else numCotG_cot End)", SqlDbType.Int, WhereParameter.Operand.Equal, codigoCotacao)

                .Where.CondPag_item.Value = opcaoPagamento

                .Query.Load("AND")
            End With
        Catch ex As Exception
            Throw ex
        End Try

        Return objItensCotacao
    End Function

    ''' <summary>
    ''' Groups one supplier's rows for a specific quotation number and payment condition. No company
    ''' filter is set, so rows of that number in different companies are kept apart only by the
    ''' Empresa_item grouping.
    ''' </summary>
    Public Function ConsultarItensCotacoesPorCotacaoEspecifica(ByVal codigoFornecedor As Integer, ByVal codigoCotacaoEspecifica As Integer, ByVal opcaoDePagameto As Integer) As ItensCotacao
        Dim objItensCotacao As New ItensCotacao

        Try
            With objItensCotacao
                .Query.AddResultColumn("CodIns_item")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Unid_item")
                .Query.AddResultColumn("PorcIcms_Item")
                .Query.AddResultColumn("ValorIcms_Item")
                .Query.AddResultColumn("Ipi_item")
                .Query.AddResultColumn("PorcIpi_Item")
                .Query.AddResultColumn("Empresa_item")
                .Query.AddResultColumn("NumCot_item")
                .Query.AddResultColumn("CodForn_item")
                .Query.AddResultColumn("CondPag_item")
                .Aggregate.QtdeSolicit_item.[Function] = AggregateParameter.Func.Sum
                .Aggregate.QtdeCot_item.[Function] = AggregateParameter.Func.Sum
                .Query.AddResultColumn("CodMarca_Item")
                .Query.AddResultColumn("Preco_item")

                .Joins.Add("Cotacao", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cotacao").Empresa_item.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").NumCot_item.JoinColumn = "Num_cot"

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.LeftJoin)
                .Joins("InsumosGeral").CodIns_item.JoinColumn = "Cod_ins"

                .Where.CodForn_item.Value = codigoFornecedor

                .Where.NumCot_item.Value = codigoCotacaoEspecifica

                .Where.CondPag_item.Value = opcaoDePagameto

                .Query.AddGroupBy("CodIns_item")
                .Query.AddGroupBy("Descr_ins")
                .Query.AddGroupBy("Unid_item")
                .Query.AddGroupBy("CodMarca_Item")
                .Query.AddGroupBy("Preco_item")
                .Query.AddGroupBy("PorcIcms_Item")
                .Query.AddGroupBy("ValorIcms_Item")
                .Query.AddGroupBy("Ipi_item")
                .Query.AddGroupBy("PorcIpi_Item")
                .Query.AddGroupBy("Empresa_item")
                .Query.AddGroupBy("NumCot_item")
                .Query.AddGroupBy("CodForn_item")
                .Query.AddGroupBy("CondPag_item")

                .Query.GenerateSQL("AND")
                .Query.Load("AND")
            End With
        Catch ex As Exception
            Throw ex
        End Try

        Return objItensCotacao
    End Function

    ''' <summary>
    ''' Company-restricted form of the method above. The price column shows NULL as 0, but the
    ''' grouping uses the raw Preco_item, so rows with a NULL price still form a group of their own.
    ''' </summary>
    Public Function ConsultarItensCotacoesPorCotacaoEspecificaEFornecedor(ByVal empresa As Integer, ByVal codigoFornecedor As Integer, ByVal codigoCotacaoEspecifica As Integer, ByVal opcaoDePagameto As Integer) As ItensCotacao
        Dim objItensCotacao As New ItensCotacao

        Try
            With objItensCotacao
                .Query.AddResultColumn("CodIns_item")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Unid_item")
                .Query.AddResultColumn("PorcIcms_Item")
                .Query.AddResultColumn("ValorIcms_Item")
                .Query.AddResultColumn("Ipi_item")
                .Query.AddResultColumn("PorcIpi_Item")
                .Query.AddResultColumn("Empresa_item")
                .Query.AddResultColumn("NumCot_item")
                .Query.AddResultColumn("CodForn_item")
                .Query.AddResultColumn("CondPag_item")
                .Aggregate.QtdeSolicit_item.[Function] = AggregateParameter.Func.Sum
                .Aggregate.QtdeCot_item.[Function] = AggregateParameter.Func.Sum
                .Query.AddResultColumn("CodMarca_Item")
                .Query.AddResultColumn("ISNULL(Preco_item, 0)", "Preco_item")

                .Joins.Add("Cotacao", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cotacao").Empresa_item.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").NumCot_item.JoinColumn = "Num_cot"

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.LeftJoin)
                .Joins("InsumosGeral").CodIns_item.JoinColumn = "Cod_ins"

                .Where.CodForn_item.Value = codigoFornecedor

                .Where.NumCot_item.Value = codigoCotacaoEspecifica

                .Where.CondPag_item.Value = opcaoDePagameto

                .Where.Empresa_item.Value = empresa

                .Query.AddGroupBy("CodIns_item")
                .Query.AddGroupBy("Descr_ins")
                .Query.AddGroupBy("Unid_item")
                .Query.AddGroupBy("CodMarca_Item")
                .Query.AddGroupBy("Preco_item")
                .Query.AddGroupBy("PorcIcms_Item")
                .Query.AddGroupBy("ValorIcms_Item")
                .Query.AddGroupBy("Ipi_item")
                .Query.AddGroupBy("PorcIpi_Item")
                .Query.AddGroupBy("Empresa_item")
                .Query.AddGroupBy("NumCot_item")
                .Query.AddGroupBy("CodForn_item")
                .Query.AddGroupBy("CondPag_item")

                .Query.GenerateSQL("AND")
                .Query.Load("AND")
            End With
        Catch ex As Exception
            Throw ex
        End Try

        Return objItensCotacao
    End Function

    ''' <summary>
    ''' Service counterpart read with SQL text from ItensCotacaoServ, renaming columns to the
    ''' ItensCotacao names (CodIns_item, Empresa_item, Preco_item, QtdeCot_item and others) so
    ''' callers can read the result like an item. The placeholders are filled in the order supplier,
    ''' quotation, payment condition, company. The unit is grouped but not selected, so one service
    ''' priced with two units yields two lines.
    ''' </summary>
    Public Function ConsultarItensCotacoesServicoPorCotacaoEspecificaEFornecedor(ByVal empresa As Integer, ByVal codigoFornecedor As Integer, ByVal codigoCotacaoEspecifica As Integer, ByVal opcaoDePagameto As Integer) As ItensCotacao
        Dim objItensCotacao As New ItensCotacao

        Try
            With objItensCotacao
                .loadFromSqlRepository(String.Format("SELECT [Serv_itemServ] AS CodIns_item,
                                                           [Empresa_itemServ] AS Empresa_item,
                                                           [NumCot_itemServ] AS NumCot_item,
                                                           [CondPag_itemServ] AS CondPag_item,
                                                           ISNULL(Preco_itemServ, 0) AS [Preco_item],
                                                           SUM([QtdeCot_itemServ]) AS 'QtdeCot_item'
                                                    FROM ItensCotacaoServ
                                                    INNER JOIN [Cotacao] AS [Cotacao] ON ItensCotacaoServ.[Empresa_itemServ] = [Cotacao].[Empresa_cot]
                                                    AND ItensCotacaoServ.[NumCot_itemServ] = [Cotacao].[Num_cot]
                                                    WHERE ItensCotacaoServ.[CodForn_itemServ] = {0}
                                                        AND ItensCotacaoServ.[NumCot_itemServ] = {1}
                                                        AND ItensCotacaoServ.[CondPag_itemServ] = {2}
                                                        AND ItensCotacaoServ.[Empresa_itemServ] = {3}
                                                    GROUP BY [Serv_itemServ],
                                                             [Unid_itemServ],         
                                                             [Preco_itemServ],         
                                                             [Empresa_itemServ],
                                                             [NumCot_itemServ],
                                                             [CodForn_itemServ],
                                                             [CondPag_itemServ]", codigoFornecedor, codigoCotacaoEspecifica, opcaoDePagameto, empresa))
            End With

        Catch ex As Exception
            Throw
        End Try

        Return objItensCotacao
    End Function


    ''' <summary>
    ''' Consulta os itens de uma determinada cotação geral desagrupada.
    ''' </summary>
    Public Function ConsultarItensCotacoesGeralDesagrupada(ByVal intCotGeral As Integer, ByVal intCondPagto As Integer, ByVal intCodFornIns As Integer, ByVal strCodIns As String, ByVal intCotItem As Integer, ByVal codigoEmpresa As Integer) As ItensCotacao
        Dim objItensCot As New ItensCotacao
        Try

            With objItensCot
                .Query.AddResultExpression("ItensCotacao.*")
                .Query.AddResultColumn("UF_emp")
                .Query.Distinct = True

                .Joins.Add("Cotacao", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cotacao").Empresa_item.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").NumCot_item.JoinColumn = "Num_cot"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Empresas").Empresa_item.JoinColumn = "Codigo_emp"

                .Where.CondPag_item.Value = intCondPagto
                .Where.CodForn_item.Value = intCodFornIns
                .Where.CodIns_item.Value = strCodIns

                If intCotItem <> -1 Then
                    .Where.NumCot_item.Value = intCotItem
                    .Where.Empresa_item.Value = codigoEmpresa
                End If

                If intCotGeral <> -1 Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND, "numCotG_cot", SqlDbType.Int, WhereParameter.Operand.Equal, intCotGeral)
                End If

                .Query.Load("AND")
            End With


        Catch ex As Exception
            Throw ex
        End Try

        Return objItensCot
    End Function

    ''' <summary>
    ''' Key parts go to LoadByPrimaryKey in the order supplier, insumo, strNacao, payment condition,
    ''' strDescUF_dic, company, quotation; an empty result means no difference row exists for that
    ''' combination.
    ''' </summary>
    Public Function ConsultarDiferencaIcmsCotPorChave(ByVal intEmpresa As Integer, ByVal intNumCot As Integer, ByVal intCodForn As Integer, ByVal bytCondPag As Byte, ByVal strCodIns As String, ByVal strDescUF_dic As String, ByVal strNacao As String) As DiferencaICMSCotacao
        Try
            Dim objICMSCot As New DiferencaICMSCotacao
            objICMSCot.LoadByPrimaryKey(intCodForn, strCodIns, strNacao, bytCondPag, strDescUF_dic, intEmpresa, intNumCot)

            Return objICMSCot

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Runs the SQL from QueryItensCotacaoPorObra and leaves its rows in the default view of the
    ''' returned object.
    ''' </summary>
    Public Function ConsultarItensCotacaoPorObra(ByVal empresa As Int16, ByVal obra As String, ByVal cotacao As Integer) As ItensCotacao
        Try
            Dim objitenscot As New ItensCotacao
            objitenscot.loadDefaultView(Me.QueryItensCotacaoPorObra(empresa, obra, cotacao))
            Return objitenscot
        Catch ex As Exception
            Throw ' Não foi possivel realizar a simulação' do preço
        End Try
    End Function

    ''' <summary>
    ''' Builds, for one company, work and quotation, the text of a listing of the ItensSimuladosConf
    ''' lines whose SimulacoesConf row has Aprovada_Smlc 0, covering items and service items alike.
    ''' Three sources are merged by UNION before joining: quotation items with service items (these
    ''' bring NULL brand, IPI and ICMS), simulated lines with their service counterparts (payment
    ''' condition fixed to 1), and temporary lines with descriptions from InsumosGeral or
    ''' Composicoes. Quotations of type 4 are left out, a NULL type counting as 0.
    ''' </summary>
    Public Function QueryItensCotacaoPorObra(ByVal empresa As Int16, ByVal obra As String, ByVal cotacao As Integer) As String
        Try
            Dim sql As New System.Text.StringBuilder
            sql.AppendLine("SELECT Empresa_Simc, Desc_emp, Obra_temp, Descr_obr, Cotacao_simc, Descricao_cot, CodIns_Simc, Descr_ins, Unid_item, ")
            sql.AppendLine("   COALESCE(QtdeSimu_Simc, 0) AS QtdeSimu_Simc, COALESCE(Preco_item, 0) AS Preco_item, ")
            ' TotalItem rounds the simulated quantity and the simulated price to the quotation's
            ' decimal places before multiplying, then rounds to 2 places: quantity 3.456 and price
            ' 10.004, both with 2 places, give 3.46 times 10.00, that is 34.60.
            sql.AppendLine("   ROUND(ROUND(COALESCE(QtdeSimu_Simc, 0), COALESCE(CasaDecQtde_Cot, 0)) * ROUND(COALESCE(Preco_Simc, 0), COALESCE(CasaDecPreco_Cot, 0)), 2) As TotalItem, ")
            sql.AppendLine("   Marca_item, CodForn_Simc, Nome_pes, Cpf_pes, ISNULL(Cid_obr, '') AS CidadeObra, ISNULL(Cidade_pend, '') AS CidadeFornecedor, ")
            ' PrecoSemIpi and TotalSemIpi use the quoted price minus the IPI value, while
            ' TotalItem uses the simulated price, so the two totals can differ for the same line.
            sql.AppendLine("   ISNULL(Preco_item, 0) - ISNULL(Ipi_item, 0)	AS PrecoSemIpi, ((COALESCE(Preco_item, 0) - ISNULL(Ipi_item, 0)) * QtdeSimu_Simc) AS TotalSemIpi, ")
            sql.AppendLine("   ISNULL(Ipi_item, 0) AS Ipi_item, ISNULL(ValorIcms_Item, 0) AS ValorIcms_Item, Descricao_Mar, ")
            sql.AppendLine("   ROUND(QtdeSimu_Simc * ISNULL(ValorDifICMS_dic, 0), 2) As ValorDiferencaAliquota, ISNULL(Preco_temp, 0) AS PrecoOrcado ")
            sql.AppendLine("FROM Cotacao ")

            sql.AppendLine("INNER JOIN ( ")
            sql.AppendLine("   SELECT Empresa_item, NumCot_item, CodIns_item, CodForn_item, CondPag_item, Unid_item, Preco_item, CodMarca_Item, Marca_item, Ipi_item, ValorIcms_Item ")
            sql.AppendLine("   FROM ItensCotacao ")
            ' UNION rather than UNION ALL, so rows that are identical in both sources collapse
            ' into one.
            sql.AppendLine("   UNION ")
            sql.AppendLine("   SELECT Empresa_ItemServ, NumCot_ItemServ, Serv_ItemServ, CodForn_ItemServ, CondPag_ItemServ, Unid_ItemServ, Preco_ItemServ, NULL As CodMarca_ItemServ, ")
            sql.AppendLine("      NULL AS Marca_ItemServ, NULL AS IPI_ItemServ, NULL AS ValorIcms_ItemServ ")
            sql.AppendLine("   FROM ItensCotacaoServ ")
            sql.AppendLine(") AS ItensCotacao ")
            sql.AppendLine("   ON ItensCotacao.Empresa_item = Cotacao.Empresa_cot ")
            sql.AppendLine("   AND ItensCotacao.NumCot_item = Cotacao.Num_cot ")

            sql.AppendLine("INNER JOIN ( ")
            sql.AppendLine("   SELECT Empresa_Simc, Cotacao_simc, CodIns_Simc, CodForn_Simc, Condicao_Simc, NumSimu_Simc, Obra_Simc, QtdeSimu_Simc, Preco_Simc ")
            sql.AppendLine("   FROM ItensSimuladosConf ")
            sql.AppendLine("   UNION ")
            sql.AppendLine("   SELECT Empresa_SimcServ, Cotacao_SimcServ, Serv_SimcServ, CodForn_SimcServ, 1 As Condicao_SimcServ, NumSimu_SimcServ, Obra_SimcServ, ")
            sql.AppendLine("      QtdeSimu_SimcServ, Preco_SimcServ ")
            sql.AppendLine("   FROM ItensSimuladosConfServ ")
            sql.AppendLine(") AS ItensSimuladosConf ")
            sql.AppendLine("  	ON ItensSimuladosConf.Empresa_Simc = ItensCotacao.Empresa_item ")
            sql.AppendLine("  	AND ItensSimuladosConf.Cotacao_simc = ItensCotacao.NumCot_item ")
            sql.AppendLine("  	AND ItensSimuladosConf.CodIns_Simc = ItensCotacao.CodIns_item ")
            sql.AppendLine("  	AND ItensSimuladosConf.CodForn_Simc = ItensCotacao.CodForn_item ")
            sql.AppendLine("  	AND ItensSimuladosConf.Condicao_Simc = ItensCotacao.CondPag_item ")

            ' Joining SimulacoesConf through the simulated line's number, quotation, company and
            ' work is what makes Aprovada_Smlc available to the filter.
            sql.AppendLine("INNER JOIN SimulacoesConf ")
            sql.AppendLine("   ON  SimulacoesConf.Numero_Smlc = ItensSimuladosConf.NumSimu_Simc ")
            sql.AppendLine("   AND SimulacoesConf.Numcot_Smlc = ItensSimuladosConf.Cotacao_simc ")
            sql.AppendLine("   AND SimulacoesConf.Empresa_Smlc = ItensSimuladosConf.Empresa_Simc ")
            sql.AppendLine("   AND SimulacoesConf.ObraCot_Smlc = ItensSimuladosConf.Obra_Simc ")

            sql.AppendLine("INNER JOIN ( ")
            sql.AppendLine("   SELECT Empresa_temp, Obra_temp, Cotacao_temp, Insumo_temp, Descr_ins, Preco_temp ")
            sql.AppendLine("   FROM ItensCot_temp ")
            sql.AppendLine("   INNER JOIN InsumosGeral ")
            sql.AppendLine("       ON InsumosGeral.Cod_ins = ItensCot_temp.Insumo_temp ")
            sql.AppendLine("   UNION ")
            sql.AppendLine("   SELECT Empresa_ServTemp, Obra_ServTemp, Cotacao_ServTemp, Serv_ServTemp, Descr_comp, PrecoOrc_ServTemp ")
            sql.AppendLine("   FROM ItensCotServ_temp ")
            sql.AppendLine("   INNER JOIN Composicoes ")
            sql.AppendLine("       ON Composicoes.Cod_comp = ItensCotServ_temp.Serv_ServTemp ")
            sql.AppendLine(") AS ItensCot_temp ")
            sql.AppendLine("   ON ItensCot_temp.Cotacao_temp = ItensSimuladosConf.Cotacao_simc ")
            sql.AppendLine("   AND ItensCot_temp.Empresa_temp = ItensSimuladosConf.Empresa_Simc ")
            sql.AppendLine("   AND ItensCot_temp.Obra_temp = ItensSimuladosConf.Obra_Simc ")
            sql.AppendLine("   AND ItensCot_temp.Insumo_temp = ItensSimuladosConf.CodIns_Simc ")

            sql.AppendLine("LEFT JOIN MarcaInsumo ")
            sql.AppendLine("   ON MarcaInsumo.Codigo_Mar = ItensCotacao.CodMarca_Item ")

            ' Brand and rate difference are left joins, so lines without them stay;
            ' ValorDiferencaAliquota is then 0 through ISNULL.
            sql.AppendLine("LEFT JOIN DiferencaICMSCotacao ")
            sql.AppendLine("   ON DiferencaICMSCotacao.CondPag_dic = ItensCotacao.CondPag_item ")
            sql.AppendLine("   AND DiferencaICMSCotacao.CodIns_dic = ItensCotacao.CodIns_item ")
            sql.AppendLine("   AND DiferencaICMSCotacao.NumCot_dic = ItensCotacao.NumCot_item ")
            sql.AppendLine("   AND DiferencaICMSCotacao.Empresa_dic = ItensCotacao.Empresa_item ")
            sql.AppendLine("   AND DiferencaICMSCotacao.CodForn_dic = ItensCotacao.CodForn_item ")

            ' The supplier must have an address with Tipo_pend 0 and the work must exist in Obras;
            ' lines failing either inner join are dropped from the result.
            sql.AppendLine("INNER JOIN Pessoas ")
            sql.AppendLine("   ON Pessoas.cod_pes = ItensCotacao.codforn_item ")
            sql.AppendLine("INNER JOIN PesEndereco ")
            sql.AppendLine("   ON PesEndereco.CodPes_pend = Pessoas.cod_pes ")
            sql.AppendLine("   AND PesEndereco.Tipo_pend = 0 ")
            sql.AppendLine("INNER JOIN Empresas ")
            sql.AppendLine("   ON Empresas.Codigo_emp = Cotacao.Empresa_cot ")
            sql.AppendLine("INNER JOIN Obras ")
            sql.AppendLine("   ON Obras.Empresa_obr = ItensCot_temp.Empresa_temp ")
            sql.AppendLine("   AND Obras.cod_obr = ItensCot_temp.Obra_temp ")

            ' The filters apply to the simulated lines' company, work and quotation; the numbers
            ' are written directly and the work is quoted with its single quotes doubled.
            sql.AppendLine("WHERE Empresa_Simc =  " & empresa & " ")
            sql.AppendLine("   AND Obra_Simc = '" & Replace(obra, "'", "''") & "' ")
            sql.AppendLine("   AND Cotacao_Simc = " & cotacao & " ")
            sql.AppendLine("   AND ISNULL(Tipo_Cot, 0) <> 4 ")
            sql.AppendLine("   AND Aprovada_Smlc = 0 ")

            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns in one Recordset the lines of simulation number simulacao for one company, work and
    ''' quotation: item lines from ItensSimuladosConf joined to their quotation items, and service
    ''' lines from ItensSimuladosConfServ, whose payment condition is taken from the Simulacoes
    ''' row's NumCond_Sml. Service lines carry 0 for the IPI and ICMS columns and an empty brand so
    ''' both parts line up for the UNION. Total_orcado is Preco_temp, or PrecoOrc_ServTemp for
    ''' services, times the simulated quantity, with NULLs as 0.
    ''' </summary>
    Public Function ConsultarItensCotacaoPorEmpresaObraCotacao(ByVal empresa As Integer, ByVal obra As String, ByVal cotacao As Integer, ByVal simulacao As Integer) As Recordset
        Try
            Dim strSQL As New StringBuilder
            Dim objItensCotacao As New ItensCotacao
            strSQL.Append(String.Format(" SELECT DISTINCT ROUND(
                           ROUND(COALESCE(QtdeSimu_Simc, 0), COALESCE(CasaDecQtde_Cot, 0)) * ROUND(COALESCE(Preco_Simc, 0), COALESCE(CasaDecPreco_Cot, 0)),
                           2
                       )                           AS Total,
                       ItensSimuladosConf.Empresa_Simc,
                       ItensSimuladosConf.Cotacao_simc,
                       CodIns_Simc,
                       Condicao_Simc,
                       Preco_Simc,
                       Marca_item,
                       InsumosGeral.Descr_Ins,
                       Unid_temp                   AS Unid_Ins,
                       CodForn_simc,
                       pessoas.cod_pes,
                       Pessoas.Nome_pes,
                       ItensCotacao.PorcIpi_Item,
                       COALESCE(ItensCotacao.Ipi_item, 0) AS Ipi_item,
                       ItensCotacao.PorcIcms_Item,
                       ItensCotacao.ValorIcms_Item,
                       COALESCE(QtdeSimu_Simc, 0)  AS QtdeSimu_Simc,
                       COALESCE(Preco_item, 0)     AS Preco_item,
                       (COALESCE(Preco_item, 0) - COALESCE(Ipi_item, 0)) AS PrecoUnSemIpi,
                       (
                           (COALESCE(Preco_item, 0) - COALESCE(Ipi_item, 0)) * QtdeSimu_Simc
                       )                           AS TotalSemIpi,
                       ISNULL(ItensCot_temp.Preco_temp, 0) Preco_orcado,
                       ISNULL(ItensCot_temp.Preco_temp, 0) * ISNULL(QtdeSimu_Simc, 0) Total_orcado
                FROM   ItensSimuladosConf
                       INNER JOIN ItensCotacao
                            ON  ItensSimuladosConf.Empresa_simc = ItensCotacao.Empresa_item
                            AND ItensSimuladosConf.Cotacao_simc = ItensCotacao.NumCot_item
                            AND ItensSimuladosConf.CodIns_simc = ItensCotacao.CodIns_item
                            AND ItensSimuladosConf.CodForn_simc = ItensCotacao.CodForn_item
                            AND ItensSimuladosConf.Condicao_simc = ItensCotacao.CondPag_item
                       INNER JOIN pessoas
                            ON  pessoas.cod_pes = ItensCotacao.codforn_item
                       INNER JOIN Cotacao
                            ON  Empresa_item = Empresa_cot
                            AND NumCot_item = Num_cot
                       INNER JOIN InsumosGeral
                            ON  (ItensSimuladosConf.CodIns_Simc = InsumosGeral.Cod_ins)
                       INNER JOIN ItensCot_temp
                            ON  Cotacao_temp = cotacao_simc
                            AND itenscot_temp.Empresa_temp = ItensSimuladosConf.empresa_simc
                            AND itenscot_temp.obra_temp = ItensSimuladosConf.obra_simc
                            AND itenscot_temp.Insumo_temp = ItensSimuladosConf.CodIns_Simc
                WHERE  Empresa_Simc = {0}
                       AND Cotacao_Simc = {1}
                       AND NumSimu_Simc = {2}
                       AND Obra_Simc = '{3}'", empresa, cotacao, simulacao, Replace(obra, "'", "''")))

            ' The second part starts with a space and UNION, so it can follow the first text
            ' directly; UNION also drops rows repeated across the two parts.
            strSQL.AppendLine(String.Format(" UNION 
                         SELECT DISTINCT ROUND(
                                ROUND(COALESCE(QtdeSimu_SimcServ, 0), COALESCE(CasaDecQtde_Cot, 0)) * ROUND(COALESCE(Preco_SimcServ, 0), COALESCE(CasaDecPreco_Cot, 0)),2)  AS Total,
                                iscs.Empresa_SimcServ AS Empresa_Simc,
                                iscs.Cotacao_SimcServ AS Cotacao_simc,
                                iscs.Serv_SimcServ AS CodIns_Simc,
                                ics.CondPag_ItemServ Condicao_Simc,
                                iscs.Preco_SimcServ AS Preco_Simc,
                                '' AS Marca_item,
                                Composicoes.Descr_comp AS Descr_Ins,
                                ItensCotServ_temp.Unid_ServTemp AS Unid_Ins,
                                iscs.CodForn_SimcServ AS  CodForn_simc,
                                pessoas.cod_pes,
                                Pessoas.Nome_pes,
                                0 AS PorcIpi_Item,
                                0 AS Ipi_item,
                                0 AS PorcIcms_Item,
                                0 AS ValorIcms_Item,
                                COALESCE(QtdeSimu_SimcServ, 0)  AS QtdeSimu_Simc,
                                COALESCE(ics.Preco_ItemServ, 0)     AS Preco_item,
                                COALESCE(ics.Preco_ItemServ, 0) AS PrecoUnSemIpi,
                                    COALESCE(ics.Preco_ItemServ, 0) * QtdeSimu_SimcServ  AS TotalSemIpi,
                                ISNULL(ItensCotServ_temp.PrecoOrc_ServTemp, 0) Preco_orcado,
                                ISNULL(ItensCotServ_temp.PrecoOrc_ServTemp, 0) * ISNULL(iscs.QtdeSimu_SimcServ, 0) Total_orcado
                                FROM ItensSimuladosConfServ AS iscs
                                INNER JOIN Simulacoes
                                ON iscs.Empresa_SimcServ = Simulacoes.Empresa_sml
                                AND iscs.NumSimu_SimcServ = Simulacoes.Numero_Sml
                                AND iscs.Cotacao_SimcServ = Simulacoes.NumCot_sml
                                INNER JOIN ItensCotacaoServ AS ics
                                    ON  iscs.Empresa_SimcServ = ics.Empresa_ItemServ
                                    AND iscs.Cotacao_SimcServ = ics.NumCot_ItemServ
                                    AND iscs.Serv_SimcServ = ics.Serv_ItemServ
                                    AND iscs.CodForn_SimcServ = ics.CodForn_ItemServ
                                    AND ics.CondPag_ItemServ = Simulacoes.NumCond_Sml
                                INNER JOIN pessoas
                                    ON  pessoas.cod_pes = iscs.CodForn_SimcServ
                                INNER JOIN Cotacao
                                    ON  Empresa_ItemServ = Empresa_cot
                                    AND NumCot_ItemServ = Num_cot
                                INNER JOIN Composicoes
                                    ON  (iscs.Serv_SimcServ = Composicoes.Cod_comp)
                                INNER JOIN ItensCotServ_temp
                                    ON  ItensCotServ_temp.Cotacao_ServTemp = iscs.Cotacao_SimcServ
                                    AND ItensCotServ_temp.Empresa_ServTemp = iscs.Empresa_SimcServ
                                    AND ItensCotServ_temp.Obra_ServTemp = iscs.Obra_SimcServ
                                    AND ItensCotServ_temp.Serv_ServTemp = iscs.Serv_SimcServ
                        WHERE  Empresa_SimcServ = {0}
                                AND Cotacao_SimcServ = {1}
                                AND NumSimu_SimcServ = {2}
                                AND Obra_SimcServ = '{3}' ", empresa, cotacao, simulacao, Replace(obra, "'", "''")))
            Return objItensCotacao.LoadSqlRecordset(strSQL.ToString, , CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the temporary lines matching company, work, order number, insumo and order item
    ''' together; all five filters are always applied, so empty values are matched literally.
    ''' </summary>
    Public Function ConsultarItensCot_Temp(ByVal Empresa_temp As Int16,
        ByVal Obra_temp As String,
        ByVal NumPedido_temp As Integer,
        ByVal insumo_temp As String,
        ByVal itemPed_temp As Integer) As ItensCot_temp

        Try

            Dim objItensCotTemp As New ItensCot_temp

            With objItensCotTemp
                .Where.Empresa_temp.Value = Empresa_temp
                .Where.Obra_temp.Value = Obra_temp
                .Where.NumPedido_temp.Value = NumPedido_temp
                .Where.Insumo_temp.Value = insumo_temp
                .Where.ItemPed_Temp.Value = itemPed_temp

                .Query.Load("AND")
            End With

            Return objItensCotTemp

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads the temporary lines of one company, quotation and insumo. The work is added only when
    ''' infoItens holds a non-empty one, and Cotada_temp only when blnCotada is True, so by default
    ''' every work and every Cotada value is included.
    ''' </summary>
    Public Function ConsultarItensCot_Temp(ByVal infoItens As ItensCot_tempInfo, Optional ByVal blnCotada As Boolean = False) As ItensCot_temp
        Try
            Dim objItensCotTemp As New ItensCot_temp
            With objItensCotTemp
                .Where.Empresa_temp.Value = infoItens.Empresa_temp
                .Where.Cotacao_temp.Value = infoItens.Cotacao_temp
                .Where.Insumo_temp.Value = infoItens.Insumo_temp
                If infoItens.Obra_temp <> "" Then
                    .Where.Obra_temp.Value = infoItens.Obra_temp
                End If
                If blnCotada Then
                    .Where.Cotada_temp.Value = infoItens.Cotada_temp
                End If
                .Query.Load("AND")
            End With

            Return objItensCotTemp

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds QtdeCot_temp over all rows from the overload above with blnCotada False, so lines of
    ''' every Cotada value count; no rows give 0. Example: lines of 10 and 2.5 give 12.5.
    ''' </summary>
    Public Function RetornaSomaQtdeItensCotTemp(ByVal infoItens As ItensCot_tempInfo) As Double
        Try
            Dim itensCotTemp As ItensCot_temp
            Dim qtdeCot As Double
            itensCotTemp = Me.ConsultarItensCot_Temp(infoItens)
            qtdeCot = 0
            While Not itensCotTemp.DefaultView.EOF
                qtdeCot = qtdeCot + itensCotTemp.QtdeCot_temp
                itensCotTemp.DefaultView.MoveNext()
            End While
            Return qtdeCot
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' One row per work with the summed quoted quantity of the temporary lines of one company and
    ''' quotation, ordered by work code; COALESCE turns a sum over only NULL quantities into 0.
    ''' Insumos is compared with = as a single code.
    ''' </summary>
    Public Function ConsultarItensCotTempPorEmpresaCotacao(ByVal Empresa As Integer, ByVal Cotacao As Integer, Optional ByVal Insumos As String = "") As Recordset
        Try
            Dim strSql As String
            Dim objItensCotTemp As New ItensCot_temp

            strSql = " Select Empresa_temp, Cotacao_temp, Obra_temp, " & " COALESCE(Sum(ItensCot_Temp.Qtdecot_temp), 0) As SomaQtde FROM ItensCot_Temp"
            strSql &= " WHERE Cotacao_temp = " & Cotacao & " And Empresa_temp = " & Empresa
            If Insumos <> "" Then
                strSql &= " And Insumo_temp = '" & Replace(Insumos, "'", "''") & "'"
            End If
            strSql &= " GROUP BY Empresa_temp, Cotacao_temp, Obra_temp"
            strSql &= " ORDER BY Obra_temp"

            Return objItensCotTemp.LoadSqlRecordset(strSql)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the order links in ItemPedSI behind the temporary lines of one work that match month,
    ''' item, service, product, contract and linked insumo, leaving out lines with Excluido_Temp
    ''' other than 0 or Estagio_Temp 5. The RequisicaoCompra join is optional, so TIPO_PEDIDO is
    ''' REQUISICAO when a requisition exists for that work and order and PEDIDO otherwise; rows come
    ''' ordered by month.
    ''' </summary>
    Public Function VerificarInsumosEmItensCotTemp(ByVal Empresa As Integer, ByVal Obra As String, ByVal Contrato As Integer, ByVal Produto As Integer, ByVal Item As String, ByVal Servico As String, ByVal Insumo As String, ByVal Mes As String) As Recordset
        Try
            Dim strSql As New System.Text.StringBuilder
            Dim objItensCotTemp As New ItensCot_temp

            'Verifica se já existem insumos cotados com vínculo específico, 
            'por enquanto será verificado apenas em caso de INSUMOS GERAIS
            With strSql
                .Append("SELECT PlMes_PedSi, ")
                .Append("Insumo_PedSi, ")
                .Append("InsVinc_PedSi, ")
                .Append("Servico_PedSi, ")
                .Append("Item_PedSi, ")
                .Append("Contrato_PedSi, ")
                .Append("Produto_PedSi, ")
                .Append("NumPedido_pedsi, ")
                .Append("Num_ReqComp, ")
                .Append("CASE  ")
                .Append("WHEN Num_ReqComp IS NOT NULL THEN 'REQUISICAO' ")
                .Append("Else 'PEDIDO' ")
                .Append("End TIPO_PEDIDO ")
                .Append("FROM   ItensCot_temp ")
                .Append("       INNER JOIN ItemPedSI ")
                .Append("            ON  ItensCot_Temp.Empresa_temp = ItemPedSI.Empresa_PedSi ")
                .Append("            AND ItensCot_Temp.Obra_temp = ItemPedSI.Obra_PedSi ")
                .Append("            AND ItensCot_Temp.Insumo_temp = ItemPedSI.Insumo_PedSi ")
                .Append("            AND ItensCot_Temp.ItemPed_temp = ItemPedSI.ItemPed_PedSi ")
                .Append("            AND ItensCot_Temp.NumPedido_temp = ItemPedSI.NumPedido_PedSi ")
                .Append("       LEFT JOIN RequisicaoCompra ")
                .Append("            ON  ItensCot_temp.Empresa_temp = Empresa_ReqComp ")
                .Append("            AND ItensCot_temp.Obra_temp = Obra_ReqComp ")
                .Append("            AND ItensCot_temp.NumPedido_temp = NumPed_ReqComp")
                .Append(" WHERE  Empresa_temp =  " & Empresa)
                .Append("AND Obra_temp = '" & Replace(Obra, "'", "''") & "'")
                .Append("AND PLMes_pedsi = '" & Replace(Mes, "'", "''") & "'")
                .Append("AND Item_pedsi = '" & Replace(Item, "'", "''") & "'")
                .Append(" And Servico_pedsi = '" & Replace(Servico, "'", "''") & "'")
                .Append("AND Produto_pedsi = " & Produto)
                .Append("AND Contrato_pedsi = " & Contrato)
                .Append("AND InsVinc_pedsi = '" & Replace(Insumo, "'", "''") & "'")
                .Append("AND Excluido_Temp = 0")
                .Append("AND Estagio_Temp <> 5")
                .Append("ORDER BY PLMes_pedsi")
                Return objItensCotTemp.LoadSqlRecordset(strSql.ToString)
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the specification text of temporary lines, items and service items alike, for the
    ''' keys listed in parametroConsulta, as a DataTable with the columns Cotacao, Insumo, Pedido
    ''' and Especificacao. The database function fn_ListForTableThreeFields splits the list with ','
    ''' as separator, and each of its rows is matched on company (Campo1), quotation (Campo2) and
    ''' insumo or service (Campo3). Only lines with a specification come back, and UNION ALL keeps
    ''' duplicates.
    ''' </summary>
    Public Function RetornaEspecificacaoItemCotacao(ByVal parametroConsulta As String) As DataTable
        Dim strSql As String
        Dim itensTemp As New ItensCot_temp
        Dim rsItensTemp As New Recordset
        Dim tblEspecificacoes As New DataTable
        Dim linhaEspecificacoes As DataRow

        Try

            With tblEspecificacoes.Columns
                .Add("Cotacao", GetType(Int32))
                .Add("Insumo", GetType(String))
                .Add("Pedido", GetType(String))
                .Add("Especificacao", GetType(String))
            End With

            strSql =
             " SELECT i.Cotacao_temp As Cotacao," &
             "i.Insumo_temp As Insumo, " &
             "        i.NumPedido_temp As Pedido," &
             " i.Especificacao_temp As Especificacao " &
             " FROM ItensCot_Temp i   " &
             String.Format("      INNER JOIN fn_ListForTableThreeFields('{0}', ',') item  ", Replace(parametroConsulta, "'", "''")) &
             "      ON item.Campo1 = i.Empresa_temp" &
             "        AND item.Campo2 = i.Cotacao_temp" &
             "        AND item.Campo3 = i.Insumo_temp   " &
             "WHERE i.Especificacao_temp IS NOT NULL  " &
             "UNION ALL " &
             " SELECT s.Cotacao_ServTemp,s.Serv_ServTemp,s.NumPedido_ServTemp,s.Especificacao_ServTemp " &
             " FROM ItensCotServ_temp S  " &
             String.Format("      INNER JOIN fn_ListForTableThreeFields('{0}', ',') item  ", Replace(parametroConsulta, "'", "''")) &
             "      ON item.Campo1 = s.Empresa_ServTemp" &
             "       AND item.Campo2 = s.Cotacao_ServTemp	" &
             "       AND item.Campo3 = s.Serv_ServTemp" &
             "  WHERE s.Especificacao_ServTemp IS NOT NULL "

            rsItensTemp = itensTemp.LoadSqlRecordset(strSql)

            ' Copies each Recordset row into a new DataRow until EOF; an empty result gives a
            ' table with the four columns and no rows.
            While Not rsItensTemp.EOF
                linhaEspecificacoes = tblEspecificacoes.NewRow()

                linhaEspecificacoes("Cotacao") = rsItensTemp.Fields("Cotacao").Value
                linhaEspecificacoes("Insumo") = rsItensTemp.Fields("Insumo").Value
                linhaEspecificacoes("Pedido") = rsItensTemp.Fields("Pedido").Value
                linhaEspecificacoes("Especificacao") = rsItensTemp.Fields("Especificacao").Value

                tblEspecificacoes.Rows.Add(linhaEspecificacoes)

                rsItensTemp.MoveNext()
            End While

            Return tblEspecificacoes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the ItensCotaNet_temp rows of one company, quotation, insumo and item, adding
    ''' Unid_temp from the temporary line joined on company, work, insumo, order and order item; the
    ''' left join leaves Unid_temp NULL when no such line exists.
    ''' </summary>
    Public Function ConsultarItemCotaNet(ByVal empresa As Int16, ByVal cotacao As Integer, ByVal insumo As String, ByVal item As Int16) As ItensCotaNet_temp
        Dim objItensCotaNet As New ItensCotaNet_temp

        Try
            With objItensCotaNet
                .Query.AddResultExpression("ItensCotaNet_temp.*")
                .Query.AddResultColumn("Unid_temp")

                .Joins.Add("ItensCot_temp", JoinParameter.enumJoinType.LeftJoin)
                .Joins("ItensCot_temp").Empresa_cotn.JoinColumn = "Empresa_temp"
                .Joins("ItensCot_temp").Obra_cotn.JoinColumn = "Obra_temp"
                .Joins("ItensCot_temp").CodIns_cotn.JoinColumn = "Insumo_temp"
                .Joins("ItensCot_temp").Pedido_cotn.JoinColumn = "NumPedido_temp"
                .Joins("ItensCot_temp").ItemPed_cotn.JoinColumn = "ItemPed_Temp"

                .Where.Empresa_cotn.Value = empresa
                .Where.NumCot_cotn.Value = cotacao
                .Where.CodIns_cotn.Value = insumo
                .Where.Item_cotn.Value = item
                .Query.Load("AND")
            End With

        Catch ex As Exception
            Throw
        End Try

        Return objItensCotaNet
    End Function

    ''' <summary>
    ''' Applies an IPI rate to the item. The base is the price, formatted with FrmtPRECOCota and
    ''' parsed back, minus the stored IPI; the new price is the base plus the rate percent,
    ''' formatted the same way, and the new IPI is the base times the rate percent, unrounded.
    ''' Example: price 110, IPI 10, rate 5, format "0.00" give base 100, price 105.00 and IPI 5.
    ''' Format and CDbl both use the current culture, so the round trip matches within one process.
    ''' </summary>
    Public Function CalculaValorIpiItemCot(ByVal info As ItensCotacaoInfo, ByVal PorcIPI As Double, ByVal FrmtPRECOCota As String) As ItensCotacaoInfo
        Try
            Dim PrecoSemIpi As Double

            PrecoSemIpi = CDbl(Strings.Format(info.Preco_item, FrmtPRECOCota)) - info.Ipi_item

            info.Preco_item = CDbl(Strings.Format(PrecoSemIpi + PrecoSemIpi * (PorcIPI / 100), FrmtPRECOCota))
            info.PorcIpi_Item = PorcIPI
            info.Ipi_item = PrecoSemIpi * (PorcIPI / 100)

            Return info

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Takes the IPI as a value and derives its rate. The base is the formatted price minus the
    ''' stored IPI, but the new price is the unformatted price minus the old IPI plus ValorIPI, and
    ''' the rate is ValorIPI over the base times 100, formatted with FrmtTOTAL. Example: price 105,
    ''' IPI 5, ValorIPI 8, FrmtTOTAL "0.00" give base 100, price 108, IPI 8, rate 8.00. A base of 0
    ''' makes the division non-finite.
    ''' </summary>
    Public Function CalculaPorcentagemIpiItemCot(ByVal info As ItensCotacaoInfo, ByVal ValorIPI As Double, ByVal FrmtPRECOCota As String, ByVal FrmtTOTAL As String) As ItensCotacaoInfo
        Try
            Dim PrecoSemIpi As Double
            PrecoSemIpi = CDbl(Strings.Format(info.Preco_item, FrmtPRECOCota)) - info.Ipi_item
            info.Preco_item = info.Preco_item - info.Ipi_item + ValorIPI
            info.Ipi_item = ValorIPI
            info.PorcIpi_Item = Strings.Format(((ValorIPI / PrecoSemIpi) * 100), FrmtTOTAL)

            Return info

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Stores the ICMS value and derives its rate from the price without IPI; price and IPI stay
    ''' unchanged. Example: price 118, IPI 18 and ValorICMS 18 give base 100 and a rate of 18,
    ''' formatted with FrmtTOTAL.
    ''' </summary>
    Public Function CalculaPorcentagemICMSItemCot(ByVal info As ItensCotacaoInfo, ByVal ValorICMS As Double, ByVal FrmtPRECOCota As String, ByVal FrmtTOTAL As String) As ItensCotacaoInfo
        Try
            Dim PrecoSemIpi As Double
            PrecoSemIpi = CDbl(Strings.Format(info.Preco_item, FrmtPRECOCota)) - info.Ipi_item
            info.ValorIcms_Item = ValorICMS
            info.PorcIcms_Item = Strings.Format(((ValorICMS / PrecoSemIpi) * 100), FrmtTOTAL)

            Return info

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Stores the ICMS rate and computes the value as the price without IPI times the rate percent,
    ''' unrounded: base 100 and rate 12 give 12. CalculaPorcentagemICMSItemCot goes the other way.
    ''' </summary>
    Public Function CalculaValorIcmsItemCot(ByVal info As ItensCotacaoInfo, ByVal PorcICMS As Double, ByVal FrmtPRECOCota As String) As ItensCotacaoInfo
        Try
            Dim PrecoSemIpi As Double
            PrecoSemIpi = CDbl(Strings.Format(info.Preco_item, FrmtPRECOCota)) - info.Ipi_item
            info.PorcIcms_Item = PorcICMS
            info.ValorIcms_Item = PrecoSemIpi * (PorcICMS / 100)

            Return info

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Works on plain numbers and returns a new DiferencaICMSCotacaoInfo in which only the
    ''' rate-difference value and rate are set; all other fields keep their defaults. Example: price
    ''' 100, IPI 0 and value 6 give a rate of 6, formatted with FrmtTOTAL.
    ''' </summary>
    Public Function CalculaPorcentagemDifAliqItemCot(ByVal Preco_Item As Double, ByVal Ipi_Item As Double, ByVal ValorDifIcms As Double, ByVal FrmtPRECOCota As String, ByVal FrmtTOTAL As String) As DiferencaICMSCotacaoInfo
        Try
            Dim info As New DiferencaICMSCotacaoInfo
            Dim PrecoSemIpi As Double
            PrecoSemIpi = CDbl(Strings.Format(Preco_Item, FrmtPRECOCota)) - Ipi_Item

            info.ValorDifICMS_dic = ValorDifIcms
            info.PorcDifICMS_dic = Strings.Format((ValorDifIcms / PrecoSemIpi * 100), FrmtTOTAL)

            Return info

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Counterpart of the method above: the value is the price without IPI times the given rate
    ''' percent, unrounded; price 220, IPI 20 and rate 4 give a value of 8.
    ''' </summary>
    Public Function CalculaValorDifAliqItemCot(ByVal Preco_Item As Double, ByVal Ipi_Item As Double, ByVal PorcDifIcms As Double, ByVal FrmtPRECOCota As String) As DiferencaICMSCotacaoInfo
        Try
            Dim info As New DiferencaICMSCotacaoInfo

            Dim PrecoSemIpi As Double
            PrecoSemIpi = CDbl(Strings.Format(Preco_Item, FrmtPRECOCota)) - Ipi_Item
            info.PorcDifICMS_dic = PorcDifIcms
            info.ValorDifICMS_dic = PrecoSemIpi * (PorcDifIcms / 100)

            Return info
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Classe para guardar informações do itens da tabela ItensCot_temp
    ''' </summary>
    Public Class InfoItensCot_temp
        ''' <summary>
        ''' Carries one temporary line with values used alongside it; no member reads or writes the
        ''' database. _ItensCotTemp starts as an empty record, so ItensCotTemp is not Nothing unless
        ''' set so, while InfoPedido and InfoPrecosComparativos stay Nothing until assigned.
        ''' </summary>
        Private _ItensCotTemp As New ItensCot_tempInfo
        Private _tipoPedido As Byte
        Private _numAcordoCorporativo As Integer
        Private _fornecedorAcordoCorporativo As Integer
        Private _tipoFreteInsumo As Byte
        Private _infoPrecosComparativos As ItensCotComparativos_tempInfo
        Private _infoPedido As GerPedidos.InfoPedido

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Wraps the given item.
        ''' </summary>
        Public Sub New(ByVal itensCotTemp As ItensCot_tempInfo)
            ' Only ItensCotTemp is set here; every other member keeps its default.
            _ItensCotTemp = itensCotTemp
        End Sub

        Public Property ItensCotTemp() As ItensCot_tempInfo
            Get
                Return _ItensCotTemp
            End Get
            Set(ByVal Value As ItensCot_tempInfo)
                _ItensCotTemp = Value
            End Set
        End Property
        ''' <summary>
        ''' The order the item is written to.
        ''' </summary>
        Public Property InfoPedido() As GerPedidos.InfoPedido
            Get
                Return _infoPedido
            End Get
            Set(ByVal Value As GerPedidos.InfoPedido)
                _infoPedido = Value
            End Set
        End Property
        Public Property tipoPedido() As Byte
            Get
                Return _tipoPedido
            End Get
            Set(ByVal Value As Byte)
                _tipoPedido = Value
            End Set
        End Property
        ''' <summary>
        ''' The requisition the item belongs to, matched against NumReq_pedsi of its links, and the
        ''' action on the item (Acao of ItensCot_tempInfo); held in memory only.
        ''' </summary>
        Public Property NumReq_temp() As Integer
        ''' <summary>
        ''' The order item the item's edited links (ItemPedSI Item_pedsi) are matched by; held in
        ''' memory only.
        ''' </summary>
        Public Property NumItemPedido() As Integer
        ''' <summary>
        ''' Acao, NumReq_temp and NumItemPedido are auto-implemented and start at 0.
        ''' </summary>
        Public Property Acao() As Byte
        Public Property numAcordoCorporativo() As Integer
            Get
                Return _numAcordoCorporativo
            End Get
            Set(ByVal Value As Integer)
                _numAcordoCorporativo = Value
                _numAcordoCorporativo = Value
            End Set
        End Property
        Public Property fornecedorAcordoCorporativo() As Integer
            Get
                Return _fornecedorAcordoCorporativo
            End Get
            Set(ByVal Value As Integer)
                _fornecedorAcordoCorporativo = Value
            End Set
        End Property
        Public Property tipoFreteInsumo() As Byte
            Get
                Return _tipoFreteInsumo
            End Get
            Set(ByVal Value As Byte)
                _tipoFreteInsumo = Value
            End Set
        End Property
        Public Property InfoPrecosComparativos() As ItensCotComparativos_tempInfo
            Get
                Return _infoPrecosComparativos
            End Get
            Set(ByVal value As ItensCotComparativos_tempInfo)
                _infoPrecosComparativos = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Classe para guardar informações do itens das tabelas ItensCotServ_temp
    ''' </summary>
    Public Class InfoItensCotServ_temp
        ''' <summary>
        ''' Service counterpart of InfoItensCot_temp, without the order field and without
        ''' constructors of its own. _ItensCotServTemp starts as an empty record, while
        ''' _idUnicoPedidoItem and _infoPrecosComparativos stay Nothing until assigned.
        ''' </summary>
        Private _ItensCotServTemp As New ItensCotServ_tempInfo
        Private _tipoPedido As Byte
        Private _numAcordoCorporativo As Integer
        Private _fornecedorAcordoCorporativo As Integer
        Private _tipoFreteInsumo As Byte
        Private _infoPrecosComparativos As ItensCotComparativos_tempInfo
        Private _idUnicoPedidoItem As String

        Public Property ItensCotServTemp() As ItensCotServ_tempInfo
            Get
                Return _ItensCotServTemp
            End Get
            Set(ByVal Value As ItensCotServ_tempInfo)
                _ItensCotServTemp = Value
            End Set
        End Property
        ''' <summary>
        ''' Identifies the order item, so its links in ListaInfoVinculosItem are found by it.
        ''' </summary>
        Public Property IdUnicoPedidoItem() As String
            Get
                Return _idUnicoPedidoItem
            End Get
            Set(ByVal Value As String)
                _idUnicoPedidoItem = Value
            End Set
        End Property
        Public Property tipoPedido() As Byte
            Get
                Return _tipoPedido
            End Get
            Set(ByVal Value As Byte)
                _tipoPedido = Value
            End Set
        End Property
        Public Property numAcordoCorporativo() As Integer
            Get
                Return _numAcordoCorporativo
            End Get
            Set(ByVal Value As Integer)
                _numAcordoCorporativo = Value
                _numAcordoCorporativo = Value
            End Set
        End Property
        Public Property fornecedorAcordoCorporativo() As Integer
            Get
                Return _fornecedorAcordoCorporativo
            End Get
            Set(ByVal Value As Integer)
                _fornecedorAcordoCorporativo = Value
            End Set
        End Property
        Public Property tipoFreteInsumo() As Byte
            Get
                Return _tipoFreteInsumo
            End Get
            Set(ByVal Value As Byte)
                _tipoFreteInsumo = Value
            End Set
        End Property
        Public Property InfoPrecosComparativos() As ItensCotComparativos_tempInfo
            Get
                Return _infoPrecosComparativos
            End Get
            Set(ByVal value As ItensCotComparativos_tempInfo)
                _infoPrecosComparativos = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Classe para guardar informações do item de pedido das tabelas ItemPedSI e RequisccoesCompra
    ''' </summary>
    Public Class InfoVinculoItensCot_temp
        ''' <summary>
        ''' Holds one order-item link (ItemPedSIInfo) with values kept next to it. Empresa, Obra,
        ''' Servico, NumPedido and ItemPed read straight from InfoItemPedSI, so they follow whatever
        ''' record is assigned there. tipoFreteInsumo is an Integer here, while the two classes
        ''' above use Byte.
        ''' </summary>
        Private _InfoItemPedSI As New ItemPedSIInfo
        Private _numAcordoCorporativo As Integer
        Private _tipoFreteInsumo As Integer
        Private _valorInsumoPedido As Double
        Private _idUnicoPedidoItem As String

        Public Property InfoItemPedSI() As ItemPedSIInfo
            Get
                Return _InfoItemPedSI
            End Get
            Set(ByVal Value As ItemPedSIInfo)
                _InfoItemPedSI = Value
            End Set
        End Property
        ''' <summary>
        ''' Identifies the order item the link belongs to (IdUnicoPedidoItem of InfoItensCotServ_temp).
        ''' </summary>
        Public Property IdUnicoPedidoItem() As String
            Get
                Return _idUnicoPedidoItem
            End Get
            Set(ByVal Value As String)
                _idUnicoPedidoItem = Value
            End Set
        End Property
        ''' <summary>
        ''' The key of the order item the link belongs to, read from InfoItemPedSI.
        ''' </summary>
        Public ReadOnly Property Empresa() As Short
            Get
                Return _InfoItemPedSI.Empresa_pedsi
            End Get
        End Property
        Public ReadOnly Property Obra() As String
            Get
                Return _InfoItemPedSI.Obra_pedsi
            End Get
        End Property
        Public ReadOnly Property Servico() As String
            Get
                Return _InfoItemPedSI.Servico_pedsi
            End Get
        End Property
        Public ReadOnly Property NumPedido() As Integer
            Get
                Return _InfoItemPedSI.NumPedido_pedsi
            End Get
        End Property
        Public ReadOnly Property ItemPed() As Short
            Get
                Return _InfoItemPedSI.ItemPed_pedsi
            End Get
        End Property
        Public Property numAcordoCorporativo() As Integer
            Get
                Return _numAcordoCorporativo
            End Get
            Set(ByVal Value As Integer)
                _numAcordoCorporativo = Value
            End Set
        End Property
        Public Property tipoFreteInsumo() As Integer
            Get
                Return _tipoFreteInsumo
            End Get
            Set(ByVal Value As Integer)
                _tipoFreteInsumo = Value
            End Set
        End Property
        Public Property valorInsumoPedido() As Double
            Get
                Return _valorInsumoPedido
            End Get
            Set(ByVal Value As Double)
                _valorInsumoPedido = Value
            End Set
        End Property
    End Class

#Region "IDisposable Support"
    ''' <summary>
    ''' Set by the first Dispose call, after which later calls do nothing further; the class holds
    ''' no resources, so the flag is all that changes.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Lets callers wrap the class in Using; Dispose(True) only records the call, and
    ''' GC.SuppressFinalize tells the runtime no finalization is needed for this instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
