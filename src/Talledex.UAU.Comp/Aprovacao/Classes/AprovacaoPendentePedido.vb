' Builds the list of purchase-order items that are waiting for the logged-in user's approval. It
' returns them as one comma-separated string. CriarListaAprovacaoPendente reads up to five
' approval-case strings from a Hashtable and sends each non-empty one to its own query routine.
' Cases 1 and 2 turn SQL rows straight into "empresa|obra|tipo|pedido|item" entries. Cases 3 to 5
' load the user's approval structure, the approvals already recorded and the unconfirmed items,
' and then MontaListaItemPedidoPendente keeps only the items whose next approval step belongs to
' the user. The user, department, cargo and TipoAprovacao are stored in fields by the main entry
' point and read by every private query builder, so those builders depend on that call having run
' first.
Imports System.Collections
Imports System.Text
Imports Talledex.UAU.Comp.Aprovacao.Interfaces
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text.RegularExpressions
Imports System.Math
Imports UAUADODB
Imports Talledex.UAU.Comp.Aprovacao.Classes


Namespace Aprovacao.Classes

    ''' <summary>
    ''' Hidden from COM. It implements IGerTipoAprovacao for purchase orders, whose TipoAprovacao is
    ''' either PedidoCompra or PedidoExtrapolado. Both constructors set TipoAprovacao, and every
    ''' generated query filters or branches on it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AprovacaoPendentePedido : Implements IGerTipoAprovacao

        ''' <summary>
        ''' This three-argument interface overload returns an empty string for every input. All of
        ''' the pending-list logic lives in the seven-argument overload below.
        ''' </summary>
        Public Function CriarListaAprovacaoPendente(usrLogin As String, casosDeAprovacao As System.Collections.Hashtable, tipoConsulta As EnTipoConsultaAprovacao) As String Implements IGerTipoAprovacao.CriarListaAprovacaoPendente
            Try
                Return String.Empty
            Catch ex As Exception
                Throw
            End Try
        End Function


#Region " Properties "
        ''' <summary>
        ''' Login of the user whose pending approvals are being listed. It is set by
        ''' CriarListaAprovacaoPendente and embedded, with quotes doubled, into the SQL built by the
        ''' private routines.
        ''' </summary>
        Private usuarioLogado As String = String.Empty

        ''' <summary>
        ''' Department filter stored for the case 2, 3 and range queries. When it is Nothing or
        ''' empty, the case 2 query adds no department condition.
        ''' </summary>
        Private departamento As String = String.Empty

        ''' <summary>
        ''' Cargo of the user. Only the range-based structure lookup in
        ''' ConsultarAprovacoesPendentesPorFaixa uses it.
        ''' </summary>
        Private cargo As String = String.Empty

        ''' <summary>
        ''' Backing field of TipoAprovacao. Some code reads the field directly, for example the case
        ''' 2 Where clause, so it and the property always hold the same value.
        ''' </summary>
        Private tipoAprovacaoValue As EnTipoAprovacaoDepto

        ''' <summary>
        ''' Approval type that drives the queries. It becomes Tipo_ApEmp in the SQL filters, decides
        ''' whether the extrapolated-item expression is negated, and selects the item query in the
        ''' range cases.
        ''' </summary>
        Public Property TipoAprovacao() As EnTipoAprovacaoDepto
            Get
                Return tipoAprovacaoValue
            End Get
            Set(ByVal value As EnTipoAprovacaoDepto)
                tipoAprovacaoValue = value
            End Set
        End Property

#End Region

#Region " Metodos Sobrecarregados "

        ''' <summary>
        ''' Main entry point. It stores the user context in fields and then runs cases 1 to 5 in
        ''' order, each guarded by a non-empty case string. It joins the partial results with
        ''' commas, adding a comma only when something is already in the result. listaFiltros is
        ''' passed to every case routine, where the SQL builders treat it as the order-type filter.
        ''' listaEmpresasObras is not read here; each case receives its own list from the Hashtable.
        ''' </summary>
        Public Function CriarListaAprovacaoPendente(ByVal usrLogin As String, _
                                                    ByVal casosDeAprovacao As System.Collections.Hashtable, _
                                                    listaEmpresasObras As String, _
                                                    listaFiltros As String, _
                                                    ByVal departamento As String, ByVal cargo As String, _
                                                    ByVal tipoConsulta As EnTipoConsultaAprovacao) As String Implements Talledex.UAU.Comp.Aprovacao.Interfaces.IGerTipoAprovacao.CriarListaAprovacaoPendente
            Try
                Dim estruturaAprovEmpresa As New EstruturaAprovEmpresa()
                Dim caso1 As String = String.Empty
                Dim caso2 As String = String.Empty
                Dim caso3 As String = String.Empty
                Dim caso4 As String = String.Empty
                Dim caso5 As String = String.Empty

                Dim listaEmpresas As String = String.Empty
                Dim insumo As String = String.Empty
                Dim strFiltro As String = String.Empty


                ' Any approval type other than the two purchase-order types is forced back to
                ' PedidoCompra. This happens before any query is built, so later SQL never sees
                ' another type.
                If Not Me.TipoAprovacao = EnTipoAprovacaoDepto.PedidoCompra And Not Me.TipoAprovacao = EnTipoAprovacaoDepto.PedidoExtrapolado Then
                    Me.TipoAprovacao = EnTipoAprovacaoDepto.PedidoCompra
                End If


                Dim listaRetorno As String

                ' These fields must be filled before any Consultar… call, because the query
                ' builders read usuarioLogado, departamento and cargo rather than taking them as
                ' parameters.
                Me.usuarioLogado = usrLogin

                listaRetorno = ""

                Me.usuarioLogado = usrLogin

                Me.departamento = departamento

                Me.cargo = cargo

                listaRetorno = ""


                ' Each case entry in the Hashtable is keyed by a CasoAprovacaoPendente value.
                ' casoAprovacaoToString turns it into a string, and an empty result means the case
                ' has nothing to query.
                If Not IsDBNull(casosDeAprovacao) Then
                    caso1 = estruturaAprovEmpresa.casoAprovacaoToString(casosDeAprovacao(CasoAprovacaoPendente.Caso1), "")
                    If Not caso1 = "" Then
                        listaRetorno = listaRetorno & ConsultarAprovacoesPendentesCaso1(caso1, listaFiltros)
                    End If
                End If

                ' Case 2 first resolves the company/site pairs reachable through the user's
                ' department, then reuses the case 1 query for them.
                caso2 = estruturaAprovEmpresa.casoAprovacaoToString(casosDeAprovacao(CasoAprovacaoPendente.Caso2), "")
                If Not caso2 = "" Then
                    If Not listaRetorno = "" Then
                        listaRetorno = listaRetorno & ","
                    End If
                    listaRetorno = listaRetorno & ConsultarAprovacoesPendentesCaso2(caso2, listaFiltros)
                End If

                ' Case 3 matches items against the user's approval sequence per company and site.
                ' The empty insumo string fills the middle parameter, which the routine does not
                ' read.
                caso3 = estruturaAprovEmpresa.casoAprovacaoToString(casosDeAprovacao(CasoAprovacaoPendente.Caso3), "")
                If Not caso3 = "" Then
                    If Not listaRetorno = "" Then
                        listaRetorno = listaRetorno & ","
                    End If
                    listaRetorno = listaRetorno & ConsultarAprovacoesPendentesCaso3(caso3, insumo, listaFiltros)
                End If

                ' Cases 4 and 5 share one routine. The last argument tells
                ' MontaListaItemPedidoPendente how to match approval ranges: case 4 accepts any
                ' range entry, while case 5 also requires the next sequence position.
                caso4 = estruturaAprovEmpresa.casoAprovacaoToString(casosDeAprovacao(CasoAprovacaoPendente.Caso4), "")
                If Not caso4 = "" Then
                    If Not listaRetorno = "" Then
                        listaRetorno = listaRetorno & ","
                    End If
                    listaRetorno = listaRetorno & ConsultarAprovacoesPendentesPorFaixa(caso4, listaFiltros, 4)
                End If

                caso5 = estruturaAprovEmpresa.casoAprovacaoToString(casosDeAprovacao(CasoAprovacaoPendente.Caso5), "")
                If Not caso5 = "" Then
                    If Not listaRetorno = "" Then
                        listaRetorno = listaRetorno & ","
                    End If
                    listaRetorno = listaRetorno & ConsultarAprovacoesPendentesPorFaixa(caso5, listaFiltros, 5)
                End If

                ' The result is a flat comma-separated list. For example, case 1 returning
                ' "1|OB01|0|57|CIM" and case 4 returning "2|OB02|0|60|AREIA" gives
                ' "1|OB01|0|57|CIM,2|OB02|0|60|AREIA".
                Return listaRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Case 1 runs one SQL statement for the given "empresa|obra" list and formats the rows
        ''' with MontarListaAprovPendenteString. Case 2 also ends up here once it has resolved its
        ''' own company/site list.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso1(ByVal listaEmpresasObras As String, ByVal filtro As String) As String
            Try
                Dim strSql As String = String.Empty

                Dim rsAprovPendente As New Recordset
                Dim repAprovPendente As New Repositorio.AprovEmpresa

                Dim consultaCaso1 As Object = String.Empty
                ' The filter string goes to MonataConsultaCaso1 as the order type. Its numeric
                ' value there picks the material or service tables and the optional Tipo_ped
                ' condition.
                consultaCaso1 = MonataConsultaCaso1(listaEmpresasObras, filtro)

                rsAprovPendente = repAprovPendente.LoadSqlRecordset(consultaCaso1, Nothing, CommandTypeEnum.adCmdText)

                Dim listaAprovPendente As String = MontarListaAprovPendenteString(rsAprovPendente)
                ' The recordset is closed only after the string has been built, because
                ' MontarListaAprovPendenteString reads it row by row.
                rsAprovPendente.Close()
                Return listaAprovPendente
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Case 2 uses the repository query builder to find the distinct company/site pairs for the
        ''' user's department and the current approval type. It formats them as "empresa|obra" and
        ''' delegates to case 1. It returns an empty string when no pair qualifies.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso2(ByVal listaEmpresasObras As String, ByVal filtro As String) As String
            Try
                Dim strSql As String = String.Empty
                Dim estruturaAprovDepartamento As New EstruturaAprovEmpresa()
                Dim repAprovEmp As New Repositorio.AprovEmpresa
                Dim repApEmpDep As New Repositorio.AprovEmpDepartamento
                Dim repUsrLot As New Repositorio.UsrLot
                Dim listaEmpresas As String = String.Empty
                Dim caso1 As String = String.Empty
                Dim repAprovEmpresa As New Repositorio.AprovEmpresa
                Dim estruturaAprovEmpresa As New EstruturaAprovEmpresa()
                Dim colunaNumAprovObra As String = String.Empty

                ' Result columns: the company of the approval configuration and the company and
                ' site produced by fn_ListEmpObr. These three are also the GROUP BY columns
                ' appended below.
                With repAprovEmp

                    .Query.AddResultColumn("Empresa_ApEmp")
                    .Query.AddResultColumn("Empresa")
                    .Query.AddResultColumn("Obra")

                    ' AprovEmpresa is joined to its department rows through Num_ApEmpDep, and
                    ' those rows to UsrLot through the department code. This ties each approval
                    ' configuration to the departments the user is assigned to.
                    .Joins.Add("AprovEmpDepartamento", JoinParameter.enumJoinType.Inner)
                    .Joins("AprovEmpDepartamento").Num_ApEmp.JoinColumn = "Num_ApEmpDep"

                    .Joins.Add("UsrLot", JoinParameter.enumJoinType.Inner)
                    .Joins("UsrLot").AddJoinCondition(.Joins("AprovEmpDepartamento"), _
                                                      AprovEmpDepartamento.Parameters.CodDep_ApEmpDep, WhereParameter.Operand.Equal).JoinColumn = _
                                                      "Depto_ul"

                    ' The site list is expanded by the database function fn_ListEmpObr into rows
                    ' of company and site. It is joined on the configuration company, so only
                    ' configurations of the listed companies remain.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(listaEmpresasObras, "'", "''") & "',',')", _
                               "EmpObras", JoinParameter.enumJoinType.Inner, True)
                    .Joins("EmpObras").Empresa_ApEmp.JoinColumn = "Empresa"

                    ' UseParameter False makes the builder write the approval type value inline in
                    ' the generated WHERE instead of as a command parameter.
                    .Where.Tipo_ApEmp.Value = Me.tipoAprovacaoValue
                    .Where.Tipo_ApEmp.UseParameter = False

                    ' The login is embedded as a quoted literal because parameters are disabled,
                    ' so single quotes are doubled. The condition is added to the AprovEmpresa
                    ' query even though it belongs to the UsrLot repository.
                    repUsrLot.Where.User_ul.Value = "'" & Replace(usuarioLogado, "'", "''") & "'"
                    repUsrLot.Where.User_ul.UseParameter = False
                    .Query.AddWhereParemeter(repUsrLot.Where.User_ul)

                    ' GenerateSQL joins the accumulated conditions with AND. Extra clauses are
                    ' then appended as raw text, so they must each begin with AND.
                    strSql = .Query.GenerateSQL("AND")

                    ' In VB a String compared with Nothing is equal when it is null or empty, so
                    ' both cases leave the department unrestricted.
                    If departamento <> Nothing Then
                        strSql = strSql & " AND Depto_ul = '" & Replace(departamento, "'", "''") & "'"
                    End If

                    ' A configuration applies when it names the site. A company-wide configuration
                    ' (site NULL) applies only when the site has no site-specific configuration of
                    ' the same type and ObraAprovacoes has no row with a non-negative value in the
                    ' column that retornaColunaNumAprovObra returns for this type.
                    strSql = strSql & " " & vbCrLf & _
                        "                      AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra" & vbCrLf & _
                        "                       OR (AprovEmpresa.Obra_ApEmp Is NULL " & vbCrLf & _
                        "                      AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)" & vbCrLf & _
                        "                      AND NOT EXISTS(Select NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = empresa And oa.Obra_oa = obra And " & _
                        estruturaAprovEmpresa.retornaColunaNumAprovObra(Me.tipoAprovacaoValue) & " >= 0)))) " & vbCrLf & _
                        "                     GROUP BY Empresa_ApEmp, Empresa, Obra "


                    ' Runs the finished SQL text and loads it into DefaultView, which the loop
                    ' below walks with EOF and MoveNext.
                    .loadDefaultView(strSql)

                End With

                Dim temp2 As String
                ' Each row adds "empresa|obra," to the list. For example, rows (1, OB01) and (2,
                ' OB02) give "1|OB01,2|OB02," before the trailing comma is cut.
                While Not repAprovEmp.DefaultView.EOF
                    temp2 = repAprovEmp.GetColumn("empresa") & "|" & repAprovEmp.GetColumn("obra")
                    listaEmpresas = listaEmpresas & temp2 & ","

                    repAprovEmp.DefaultView.MoveNext()
                End While

                If listaEmpresas <> "" Then
                    ' Mid keeps every character except the last, which removes the trailing comma
                    ' left by the loop.
                    listaEmpresas = Mid(listaEmpresas, 1, Len(listaEmpresas) - 1)

                    ' The pair list has the same shape case 1 expects, so case 2 returns exactly
                    ' what case 1 would return for those sites.
                    caso1 = ConsultarAprovacoesPendentesCaso1(listaEmpresas, filtro)
                End If

                Return caso1
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Case 3 takes the user's per-department approval structure and the approvals already
        ''' recorded on each item. It returns the items where the user holds the next sequence
        ''' position. Only listaEmpresas and filtro are read; the second parameter is not used.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso3(ByVal listaEmpresas As String, _
                                                           ByVal listaEmpresasObras As String, ByVal filtro As String) As String
            ' The recordsets are declared outside the Try so that the Finally block can release
            ' all three on success and on exception.
            Dim rsEstAprovUsr As New Recordset
            Dim rsAprovPed As New Recordset
            Dim rsItensPed As New Recordset
            Try
                Dim estruturaAprovEmpresa As New EstruturaAprovEmpresa()
                Dim strSql As String = String.Empty
                Dim consultaCaso3 As Object = String.Empty
                Dim consultaItens As Object = String.Empty
                Dim caso As Object = String.Empty
                Dim repAprovEmp As New Repositorio.AprovEmpresa
                Dim repAprovPedMat As New Repositorio.AprovacaoPedMat
                Dim repItensCot As New Repositorio.ItensCot_temp

                Dim listaEstruturaAprovUsuario As Hashtable
                Dim listaAprovacaoEmpresa As Hashtable
                Dim listaItemPedidoPendente As Hashtable

                Dim insumo As String = String.Empty
                Dim strFiltro As String = String.Empty


                ' Loads the structure rows for this user, approval type and department. The list
                ' of sites queried afterwards comes from this result, not from the caller's list.
                rsEstAprovUsr = estruturaAprovEmpresa.ConsultaEstruturaAprovacaoPorDepartamentoEmpObra(Me.usuarioLogado, listaEmpresas, Me.TipoAprovacao, _
                                                                                                       Me.departamento)

                If rsEstAprovUsr.RecordCount > 0 Then
                    listaEstruturaAprovUsuario = estruturaAprovEmpresa.MontaListaEstruturaAprovacaoPorDepartamentoEmpObra(rsEstAprovUsr)

                    If Not IsNothing(listaEstruturaAprovUsuario) Then
                        ' The structure Hashtable is turned back into a site list with
                        ' casoAprovacaoToString. The next queries therefore cover only sites where
                        ' the user has an approval structure.
                        listaEmpresas = estruturaAprovEmpresa.casoAprovacaoToString(listaEstruturaAprovUsuario, "")

                        ' This query returns one row per approval already recorded on an
                        ' unconfirmed item, with approver user, department and cargo. The next
                        ' query returns the unconfirmed items themselves.
                        consultaCaso3 = MonataConsultaAprovacaoCaso3(listaEmpresas, filtro)
                        rsAprovPed = repAprovPedMat.LoadSqlRecordset(consultaCaso3, Nothing, CommandTypeEnum.adCmdText)

                        consultaItens = MonataConsultaItensCaso3(listaEmpresas, filtro)
                        rsItensPed = repItensCot.LoadSqlRecordset(consultaItens, Nothing, CommandTypeEnum.adCmdText)

                        ' Empty tables are assigned first so that, when no approval rows exist,
                        ' MontaListaItemPedidoPendente still gets a Hashtable. In that case its
                        ' lookups find nothing and every item is checked at sequence position 1.
                        listaAprovacaoEmpresa = New Hashtable
                        listaItemPedidoPendente = New Hashtable

                        If Not rsAprovPed.EOF Then
                            listaAprovacaoEmpresa = MontaListaAprovacaoItemPedido(rsAprovPed)
                        End If

                        rsAprovPed.Close()

                        ' The 3 selects the sequence-only matching branch. Items here carry no
                        ' structure or range codes.
                        listaItemPedidoPendente = MontaListaItemPedidoPendente(rsItensPed, listaEstruturaAprovUsuario, listaAprovacaoEmpresa, 3)

                        ' The resulting Hashtable's keys are "empresa|obra|tipo|pedido|item"
                        ' strings. casoAprovacaoToString turns them into the string this case
                        ' returns.
                        caso = estruturaAprovEmpresa.casoAprovacaoToString(listaItemPedidoPendente, "")
                    Else
                        caso = ""
                    End If
                Else
                    caso = ""
                End If

                Return CStr(caso)
            Catch ex As Exception
                Throw
            Finally
                ' FecharRecordset releases each recordset whether the method returned normally or
                ' threw.
                MetodosGerais.FecharRecordset(rsAprovPed)
                MetodosGerais.FecharRecordset(rsItensPed)
                MetodosGerais.FecharRecordset(rsEstAprovUsr)
            End Try
        End Function

        ''' <summary>
        ''' Decides which item rows are pending for the logged-in user. For each item it walks the
        ''' nested approval table built by MontaListaAprovacaoItemPedido and counts the approvers
        ''' already recorded. An item the user has already approved is skipped. Otherwise the next
        ''' sequence position is count + 1, and the item is kept when the user's structure covers
        ''' that position (case 3 and 5) or the item's structure and range (case 4). Keys in the
        ''' returned Hashtable equal their values.
        ''' </summary>
        Private Function MontaListaItemPedidoPendente(ByRef rsItemPedido As Recordset, _
                                             ByRef listaEstruturaAprovUsuario As Hashtable, _
                                             ByRef listaAprovacaoEmpresa As Hashtable, _
                                             ByVal tipoCaso As Byte) As Hashtable
            Try

                Dim strChaveItemPedido As String = String.Empty
                Dim codigoEstruturaAprov As Integer
                Dim codigoFaixaAprov As Integer
                Dim existeUsuario As Byte = Nothing
                Dim codigoSequencial As Short

                Dim empresa As Short = Nothing
                Dim obra As String = Nothing
                Dim tipoPedido As Short = Nothing
                Dim numPedido As Integer = Nothing
                Dim codItem As String = Nothing

                Dim nivelUsuario As Hashtable
                Dim faixaUsuario As Hashtable
                Dim estruturaAprov As Hashtable
                Dim usuarioAprov As Hashtable
                Dim tempUsrAprovacao As Hashtable
                Dim empresaObraAprov As Hashtable
                Dim obraAprov As Hashtable
                Dim tipoPedidoAprov As Hashtable
                Dim pedidoAprov As Hashtable

                Dim chaveEmpresaObra As String = Nothing

                Dim listaItemPedidoPendentePorTipoCaso As Hashtable = New Hashtable

                ' MoveFirst rewinds the recordset so that every item row is examined, even if the
                ' cursor was moved before.
                If Not (IsNothing(rsItemPedido) = True) And rsItemPedido.RecordCount > 0 Then

                    rsItemPedido.MoveFirst()

                    While Not (rsItemPedido.EOF)
                        codigoSequencial = 0

                        ' Null database values become 0 or empty strings so the key parts and
                        ' lookups never hold DBNull.
                        empresa = IIf(IsDBNull(rsItemPedido.Fields("Empresa").Value) = True, 0, rsItemPedido.Fields("Empresa").Value)
                        obra = IIf(IsDBNull(rsItemPedido.Fields("Obra").Value) = True, "", rsItemPedido.Fields("Obra").Value)
                        tipoPedido = IIf(IsDBNull(rsItemPedido.Fields("TipoPedido").Value) = True, 0, rsItemPedido.Fields("TipoPedido").Value)
                        numPedido = IIf(IsDBNull(rsItemPedido.Fields("NumPedido").Value) = True, 0, rsItemPedido.Fields("NumPedido").Value)
                        codItem = IIf(IsDBNull(rsItemPedido.Fields("CodItem").Value) = True, "", rsItemPedido.Fields("CodItem").Value)

                        ' Only the range queries return ValorTotalItem, NumeroEstruturaAprov and
                        ' NumeroFaixaAprov, so those fields are read only for cases 4 and 5.
                        ' ValorTotalItem is read but does not affect the decision below.
                        If tipoCaso = 4 Or tipoCaso = 5 Then
                            Dim valorTotalItem As Double = IIf(IsDBNull(rsItemPedido.Fields("ValorTotalItem").Value) = True, 0, rsItemPedido.Fields("ValorTotalItem").Value)
                            codigoEstruturaAprov = IIf(IsDBNull(rsItemPedido.Fields("NumeroEstruturaAprov").Value) = True, 0, rsItemPedido.Fields("NumeroEstruturaAprov").Value)
                            codigoFaixaAprov = IIf(IsDBNull(rsItemPedido.Fields("NumeroFaixaAprov").Value) = True, 0, rsItemPedido.Fields("NumeroFaixaAprov").Value)
                        Else
                            ' Assigning Nothing to an Integer gives 0. Case 3 never looks at these
                            ' codes.
                            codigoEstruturaAprov = Nothing
                            codigoFaixaAprov = Nothing
                        End If

                        ' Output key of the item. For example, company 1, site "OB01", order type
                        ' 0, order 57 and item "CIM" give "1|OB01|0|57|CIM".
                        strChaveItemPedido = empresa & "|" & obra & "|" & tipoPedido & "|" & numPedido & "|" & codItem
                        ' This key must match the first-level key of both the approval table and
                        ' the structure table. A null site becomes 0 here, whereas the obra
                        ' variable uses an empty string.
                        chaveEmpresaObra = IIf(IsDBNull(rsItemPedido.Fields("Empresa").Value) = True, 0, rsItemPedido.Fields("Empresa").Value) & "|" & _
                                                 IIf(IsDBNull(rsItemPedido.Fields("Obra").Value) = True, 0, rsItemPedido.Fields("Obra").Value)
                        existeUsuario = 0

                        ' Position 1 is the default for items with no recorded approvals. It
                        ' changes only when approvals exist and none is the current user's.
                        codigoSequencial = 1
                        tempUsrAprovacao = New Hashtable

                        ' The lookup follows the same nesting MontaListaAprovacaoItemPedido uses:
                        ' company|site, site, order type, order number, item, then department,
                        ' cargo and user. Hashtable matches boxed keys by type and value, so the
                        ' Short and Integer keys used here must match the types stored when the
                        ' table was built.
                        If listaAprovacaoEmpresa.ContainsKey(chaveEmpresaObra) Then
                            empresaObraAprov = listaAprovacaoEmpresa.Item(chaveEmpresaObra)
                            If empresaObraAprov.ContainsKey(obra) Then
                                obraAprov = empresaObraAprov.Item(obra)
                                If obraAprov.ContainsKey(tipoPedido) Then
                                    tipoPedidoAprov = obraAprov.Item(tipoPedido)
                                    If tipoPedidoAprov.ContainsKey(numPedido) Then
                                        pedidoAprov = tipoPedidoAprov.Item(numPedido)
                                        If pedidoAprov.ContainsKey(codItem) Then
                                            usuarioAprov = pedidoAprov.Item(codItem)

                                            ' The outer loop runs over departments, the middle one
                                            ' over cargos inside a department, and the inner one
                                            ' over the approving users under that cargo.
                                            For Each chaveItemPedido As DictionaryEntry In usuarioAprov
                                                Dim temp As Hashtable
                                                temp = usuarioAprov.Item(chaveItemPedido.Key)
                                                For Each chaveItem As DictionaryEntry In temp

                                                    For Each chaveAprov As DictionaryEntry In CType(temp.Item(chaveItem.Key), Hashtable)
                                                        ' Login comparison ignores case. A single match
                                                        ' anywhere marks the item as already approved by
                                                        ' this user.
                                                        If chaveAprov.Key.ToString.ToUpper = usuarioLogado.ToUpper Then
                                                            existeUsuario = 1
                                                        End If
                                                        ' Adds one entry per recorded approver, using the
                                                        ' running count as key so each Add gets a new key.
                                                        ' The final Count is the number of approvers of the
                                                        ' item.
                                                        tempUsrAprovacao.Add(tempUsrAprovacao.Count, tempUsrAprovacao.Count)
                                                    Next
                                                Next
                                            Next

                                            ' Example: two other users already approved the item,
                                            ' so Count is 2 and the user would be the approver at
                                            ' position 3.
                                            If existeUsuario = 0 Then
                                                codigoSequencial = tempUsrAprovacao.Count + 1
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' Items the user has already approved are never returned, whatever the
                        ' case.
                        If existeUsuario = 0 Then

                            Select Case tipoCaso
                                Case 3
                                    ' In case 3 the structure for a company|site is keyed directly
                                    ' by sequence position. The item is kept only if the user's
                                    ' structure contains the computed position.
                                    If listaEstruturaAprovUsuario.ContainsKey(chaveEmpresaObra) Then
                                        estruturaAprov = listaEstruturaAprovUsuario.Item(chaveEmpresaObra)
                                        If estruturaAprov.ContainsKey(codigoSequencial) Then
                                            listaItemPedidoPendentePorTipoCaso.Add(strChaveItemPedido, strChaveItemPedido)
                                        End If
                                    End If

                                ' For the range cases the structure table nests company|site, then
                                ' structure number, then range number, matched against the
                                ' structure and range codes of the item row.
                                Case 4, 5
                                    If listaEstruturaAprovUsuario.ContainsKey(chaveEmpresaObra) Then
                                        nivelUsuario = listaEstruturaAprovUsuario.Item(chaveEmpresaObra)
                                        If nivelUsuario.ContainsKey(codigoEstruturaAprov) Then
                                            faixaUsuario = nivelUsuario.Item(codigoEstruturaAprov)
                                            If faixaUsuario.ContainsKey(codigoFaixaAprov) Then
                                                estruturaAprov = faixaUsuario.Item(codigoFaixaAprov)

                                                ' Case 4 accepts the item as soon as the user has
                                                ' any entry for its structure and range. Case 5 also
                                                ' requires the entry for the computed sequence
                                                ' position.
                                                If tipoCaso = 4 Then
                                                    If estruturaAprov.Count > 0 Then
                                                        ' Hashtable.Add throws on an existing key, so the
                                                        ' key is checked before it is added.
                                                        If Not listaItemPedidoPendentePorTipoCaso.Contains(strChaveItemPedido) Then
                                                            listaItemPedidoPendentePorTipoCaso.Add(strChaveItemPedido, strChaveItemPedido)
                                                        End If
                                                    End If
                                                Else
                                                    If estruturaAprov.ContainsKey(codigoSequencial) Then
                                                        If Not listaItemPedidoPendentePorTipoCaso.Contains(strChaveItemPedido) Then
                                                            listaItemPedidoPendentePorTipoCaso.Add(strChaveItemPedido, strChaveItemPedido)
                                                        End If
                                                    End If
                                                End If

                                            End If
                                        End If
                                    End If

                            End Select
                        End If

                        ' The move is the last step of every iteration, including items that were
                        ' skipped, so the loop always advances.
                        rsItemPedido.MoveNext()

                    End While

                End If

                ' Returns an empty Hashtable when the recordset has no rows.
                Return listaItemPedidoPendentePorTipoCaso
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a nested Hashtable of recorded approvals with the levels company|site, site,
        ''' order type, order number, item, department, cargo and user, ending in an
        ''' AprovacaoItemPedidoLog. Each level is created the first time a row needs it.
        ''' MontaListaItemPedidoPendente counts and searches these levels.
        ''' </summary>
        Private Function MontaListaAprovacaoItemPedido(ByRef rsAprovacaoItemPedido As Recordset) As Hashtable
            Try
                Dim listaAprovacaoItemPedido As New Hashtable
                Dim listaAprovEmpresaObra As Hashtable
                Dim listaAprovEmpresa As Hashtable
                Dim listaAprovObra As Hashtable
                Dim listaAprovTipoPedido As Hashtable
                Dim listaAprovNumPedido As Hashtable
                Dim listaAprovItem As Hashtable
                Dim listaCargo As Hashtable


                ' With no rows the method returns an empty Hashtable, so callers can run lookups
                ' on it.
                If rsAprovacaoItemPedido.RecordCount > 0 Then
                    rsAprovacaoItemPedido.MoveFirst()
                    While Not rsAprovacaoItemPedido.EOF

                        ' A new log object is created per row, so each user entry keeps the data
                        ' of the row that produced it.
                        Dim objAprovItemPedidoLog As AprovacaoItemPedidoLog = New AprovacaoItemPedidoLog()
                        With objAprovItemPedidoLog
                            .CodigoEmpresa = _
                                IIf(IsDBNull(rsAprovacaoItemPedido.Fields("Empresa").Value) = True, 0, rsAprovacaoItemPedido.Fields("Empresa").Value)

                            .CodigoObra = _
                                IIf(IsDBNull(rsAprovacaoItemPedido.Fields("Obra").Value) = True, "", rsAprovacaoItemPedido.Fields("Obra").Value)

                            .TipoPedido = _
                                IIf(IsDBNull(rsAprovacaoItemPedido.Fields("TipoPedido").Value) = True, 0, rsAprovacaoItemPedido.Fields("TipoPedido").Value)

                            .CodigoPedido = _
                                IIf(IsDBNull(rsAprovacaoItemPedido.Fields("NumPedido").Value) = True, 0, rsAprovacaoItemPedido.Fields("NumPedido").Value)

                            .CodigoItem = _
                                IIf(IsDBNull(rsAprovacaoItemPedido.Fields("CodItem").Value) = True, "", rsAprovacaoItemPedido.Fields("CodItem").Value)

                            .UsuarioDepAprovacao = _
                                IIf(IsDBNull(rsAprovacaoItemPedido.Fields("UsrAprov").Value) = True, "", rsAprovacaoItemPedido.Fields("UsrAprov").Value)

                            ' A null department or cargo becomes a single space. Approvals without
                            ' one are therefore grouped under the key " " instead of failing as a
                            ' DBNull key.
                            .DepartamentoAprovacao = _
                                IIf(IsDBNull(rsAprovacaoItemPedido.Fields("DepAprov").Value) = True, " ", rsAprovacaoItemPedido.Fields("DepAprov").Value)

                            .CargoAprovacao = _
                               IIf(IsDBNull(rsAprovacaoItemPedido.Fields("CargoAprov").Value) = True, " ", rsAprovacaoItemPedido.Fields("CargoAprov").Value)

                            ' Same company|site form as the key built in
                            ' MontaListaItemPedidoPendente, with 0 for a null site, so the
                            ' first-level lookups there can match.
                            .CodigoEmpresaObra = _
                                IIf(IsDBNull(rsAprovacaoItemPedido.Fields("empresa").Value) = True, 0, rsAprovacaoItemPedido.Fields("empresa").Value) _
                                & "|" & _
                                IIf(IsDBNull(rsAprovacaoItemPedido.Fields("obra").Value) = True, 0, rsAprovacaoItemPedido.Fields("obra").Value)

                            ' Each level follows the pattern "add an empty table if the key is
                            ' missing, then fetch it". After this the level always exists.
                            If Not listaAprovacaoItemPedido.ContainsKey(.CodigoEmpresaObra) Then
                                listaAprovEmpresaObra = New Hashtable()
                                listaAprovacaoItemPedido.Add(.CodigoEmpresaObra, listaAprovEmpresaObra)
                            End If
                            listaAprovEmpresaObra = listaAprovacaoItemPedido.Item(.CodigoEmpresaObra)

                            If Not listaAprovEmpresaObra.ContainsKey(.CodigoObra) Then
                                listaAprovEmpresa = New Hashtable()
                                listaAprovEmpresaObra.Add(.CodigoObra, listaAprovEmpresa)
                            End If
                            listaAprovEmpresa = listaAprovEmpresaObra.Item(.CodigoObra)

                            If Not listaAprovEmpresa.ContainsKey(.TipoPedido) Then
                                listaAprovObra = New Hashtable()
                                listaAprovEmpresa.Add(.TipoPedido, listaAprovObra)
                            End If
                            listaAprovObra = listaAprovEmpresa.Item(.TipoPedido)

                            If Not listaAprovObra.ContainsKey(.CodigoPedido) Then
                                listaAprovTipoPedido = New Hashtable()
                                listaAprovObra.Add(.CodigoPedido, listaAprovTipoPedido)
                            End If
                            listaAprovTipoPedido = listaAprovObra.Item(.CodigoPedido)

                            If Not listaAprovTipoPedido.ContainsKey(.CodigoItem) Then
                                listaAprovNumPedido = New Hashtable()
                                listaAprovTipoPedido.Add(.CodigoItem, listaAprovNumPedido)
                            End If
                            listaAprovNumPedido = listaAprovTipoPedido.Item(.CodigoItem)

                            ' Under the item, department and then cargo separate the approvers.
                            ' The pending check iterates over these two levels to reach the users.
                            If Not listaAprovNumPedido.ContainsKey(.DepartamentoAprovacao) Then
                                listaAprovItem = New Hashtable()
                                listaAprovNumPedido.Add(.DepartamentoAprovacao, listaAprovItem)
                            End If
                            listaAprovItem = listaAprovNumPedido.Item(.DepartamentoAprovacao)

                            If Not listaAprovItem.ContainsKey(.CargoAprovacao) Then
                                listaCargo = New Hashtable()
                                listaAprovItem.Add(.CargoAprovacao, listaCargo)
                            End If
                            listaCargo = listaAprovItem.Item(.CargoAprovacao)

                            ' If the same user appears twice for one item, department and cargo,
                            ' the first row is kept and later ones are ignored.
                            If Not listaCargo.ContainsKey(.UsuarioDepAprovacao) Then
                                listaCargo.Add(.UsuarioDepAprovacao, objAprovItemPedidoLog)
                            End If
                        End With

                        rsAprovacaoItemPedido.MoveNext()

                    End While
                End If

                Return listaAprovacaoItemPedido
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Cases 4 and 5 match the user's value-range structures, filtered by department and cargo,
        ''' against each unconfirmed item. The item's structure and range come from its value, or
        ''' from its extrapolated value or percentage for PedidoExtrapolado. tipoCaso is passed on
        ''' to select the matching rule.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesPorFaixa(ByVal listaEmpresasObras As String, ByVal filtro As String, ByVal tipoCaso As Byte) As String
            Dim rsEstAprovUsr As New Recordset
            Dim rsAprovPed As New Recordset
            Dim rsItensPed As New Recordset
            Try
                Dim caso As String = String.Empty
                Dim strSql As String = String.Empty
                Dim consultaCaso3 As Object = String.Empty
                Dim consultaItens As Object = String.Empty
                Dim estruturaAprovEmpresa As New EstruturaAprovEmpresa()
                Dim repAprovEmp As New Repositorio.AprovEmpresa
                Dim repAprovPedMat As New Repositorio.AprovacaoPedMat
                Dim repItensCot As New Repositorio.ItensCot_temp

                Dim listaEstruturaAprovUsuario As Hashtable
                Dim listaAprovacaoEmpresa As Hashtable
                Dim listaItemPedidoPendente As Hashtable


                ' This lookup takes the cargo as well as the department, unlike case 3. An empty
                ' result ends the case with an empty string.
                rsEstAprovUsr = estruturaAprovEmpresa.ConsultaEstruturaAprovacaoFaixaDeValoresEmpObra(Me.usuarioLogado, listaEmpresasObras, Me.TipoAprovacao, Me.departamento, Me.cargo)

                If rsEstAprovUsr.RecordCount > 0 Then
                    listaEstruturaAprovUsuario = estruturaAprovEmpresa.MontaListaEstruturaAprovacaoFaixaDeValoresEmpObra(rsEstAprovUsr)

                    If Not IsNothing(listaEstruturaAprovUsuario) Then

                        ' The site list is replaced with the sites found in the user's range
                        ' structures. Both item and approval queries are then limited to them.
                        listaEmpresasObras = estruturaAprovEmpresa.casoAprovacaoToString(listaEstruturaAprovUsuario, "")

                        ' Recorded approvals come from the same query used by case 3, so both
                        ' cases count prior approvers in the same way.
                        consultaCaso3 = MonataConsultaAprovacaoCaso3(listaEmpresasObras, filtro)
                        rsAprovPed = repAprovPedMat.LoadSqlRecordset(consultaCaso3, Nothing, CommandTypeEnum.adCmdText)

                        ' Extrapolated approvals match ranges against the extrapolated value or
                        ' percentage. Ordinary purchase approvals match against the item total.
                        If Me.TipoAprovacao = EnTipoAprovacaoDepto.PedidoExtrapolado Then
                            consultaItens = MontaConsultaItensFaixaPedidoExtrapolado(listaEmpresasObras, filtro)
                        Else
                            consultaItens = MonataConsultaItensFaixaAprovacaoCaso5(listaEmpresasObras, filtro)
                        End If

                        rsItensPed = repItensCot.LoadSqlRecordset(consultaItens, Nothing, CommandTypeEnum.adCmdText)

                        listaAprovacaoEmpresa = New Hashtable
                        listaItemPedidoPendente = New Hashtable

                        ' If no approvals are recorded, the empty Hashtable assigned above is
                        ' kept, and every item is checked at sequence position 1.
                        If Not rsAprovPed.EOF Then
                            listaAprovacaoEmpresa = MontaListaAprovacaoItemPedido(rsAprovPed)
                        End If

                        rsAprovPed.Close()

                        ' The same item rows feed both range cases. Only tipoCaso changes whether
                        ' the sequence position is also required.
                        listaItemPedidoPendente = MontaListaItemPedidoPendente(rsItensPed, listaEstruturaAprovUsuario, listaAprovacaoEmpresa, tipoCaso)

                        caso = estruturaAprovEmpresa.casoAprovacaoToString(listaItemPedidoPendente, "")
                    Else
                        caso = ""
                    End If
                Else
                    caso = ""
                End If

                Return CStr(caso)
            Catch ex As Exception
                Throw
            Finally
                MetodosGerais.FecharRecordset(rsAprovPed)
                MetodosGerais.FecharRecordset(rsItensPed)
                MetodosGerais.FecharRecordset(rsEstAprovUsr)
            End Try
        End Function

        ''' <summary>
        ''' Formats case 1 rows as "empresa|obra|Tipo_ped|pedido|item" separated by commas. Nulls
        ''' become 0 or empty strings, and an empty recordset gives an empty string.
        ''' </summary>
        Private Function MontarListaAprovPendenteString(ByVal repAprovPendente As Recordset) As String
            Try
                Dim empresa = String.Empty
                Dim obra = String.Empty
                Dim tipoPedido = String.Empty
                Dim numPedido = String.Empty
                Dim codItem = String.Empty

                Dim listaRetorno As String = ""

                ' The loop starts at the recordset's current position, with no MoveFirst, so it
                ' relies on the recordset arriving unread.
                If repAprovPendente.RecordCount > 0 Then

                    While Not repAprovPendente.EOF

                        empresa = IIf(IsDBNull(repAprovPendente.Fields("Empresa").Value) = True, 0, repAprovPendente.Fields("Empresa").Value)
                        obra = IIf(IsDBNull(repAprovPendente.Fields("Obra").Value) = True, "", repAprovPendente.Fields("Obra").Value)
                        ' The case 1 query returns PED.Tipo_ped unaliased, so this column name
                        ' differs from the TipoPedido alias used in the other item queries.
                        tipoPedido = IIf(IsDBNull(repAprovPendente.Fields("Tipo_ped").Value) = True, 0, repAprovPendente.Fields("Tipo_ped").Value)
                        numPedido = IIf(IsDBNull(repAprovPendente.Fields("NumPedido").Value) = True, 0, repAprovPendente.Fields("NumPedido").Value)
                        codItem = IIf(IsDBNull(repAprovPendente.Fields("CodItem").Value) = True, "", repAprovPendente.Fields("CodItem").Value)

                        ' Example: a row (1, OB01, 0, 57, CIM) appends "1|OB01|0|57|CIM,". The
                        ' comma is removed after the loop.
                        listaRetorno += (empresa & "|" & obra & "|" & tipoPedido & "|" & numPedido & "|" & codItem & ",")

                        repAprovPendente.MoveNext()
                    End While

                End If

                If listaRetorno <> "" Then
                    listaRetorno = Mid(listaRetorno, 1, Len(listaRetorno) - 1)
                End If

                Return listaRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the case 1 SQL. It returns unconfirmed items of the listed sites whose key is not
        ''' among the approvals already recorded by the logged-in user, joined to Pedidos and
        ''' ordered by company, site, type, order and item. The second parameter is the caller's
        ''' filter string, used as the order type.
        ''' </summary>
        Private Function MonataConsultaCaso1(ByVal listaEmpresasObras As String, ByVal tipoPedido As String) As String
            Try
                ' Quotes are doubled once at the start because the list is written into SQL
                ' literals twice below.
                listaEmpresasObras = Replace(listaEmpresasObras, "'", "''")
                Dim nmTabelaItens = String.Empty
                Dim nmTabelaAprov = String.Empty
                Dim nmColunaEmpresa = String.Empty
                Dim nmColunaObra = String.Empty
                Dim nmColunaNumPedido = String.Empty
                Dim nmColunaInsumo = String.Empty
                Dim nmColunaEmpresaAprov = String.Empty
                Dim nmColunaObraAprov = String.Empty
                Dim nmColunaNumPedidoAprov = String.Empty
                Dim nmColunaInsumoAprov = String.Empty
                Dim nmColunaItemConfirmado = String.Empty
                Dim nmColunaUsrAprov = String.Empty
                Dim strSql = String.Empty
                Dim expressaoItensCot = String.Empty
                Dim expressaoAprov = String.Empty
                Dim expressaoClausulaWhereExtrapolado = String.Empty

                ' Val reads the leading number of the filter, and an empty filter gives 0. The
                ' listed values switch every table and column to the service variants. Anything
                ' else, including 0, uses the material tables.
                Select Case Val(tipoPedido)
                    Case 2, 13, 11, 12, 15, 16

                        nmTabelaItens = "ItensCotServ_temp"
                        nmTabelaAprov = "AprovacaoPedServ"
                        nmColunaEmpresa = "Empresa_ServTemp"
                        nmColunaObra = "Obra_ServTemp"
                        nmColunaNumPedido = "NumPedido_ServTemp"
                        nmColunaInsumo = "Serv_ServTemp"
                        nmColunaEmpresaAprov = "Empresa_ApPedS"
                        nmColunaObraAprov = "Obra_ApPedS"
                        nmColunaNumPedidoAprov = "NumPedido_ApPedS"
                        nmColunaInsumoAprov = "Serv_ApPedS"
                        nmColunaItemConfirmado = "Confirmado_Servtemp"
                        nmColunaUsrAprov = "UsrAprov_ApPedS"
                        ' In the service branch the filter is written into the SQL as it is. For
                        ' example, "13" becomes " = 13", giving "WHERE PED.Tipo_ped = 13".
                        tipoPedido = " = " & tipoPedido

                    Case Else

                        nmTabelaItens = "ItensCot_temp"
                        nmTabelaAprov = "AprovacaoPedMat"
                        nmColunaEmpresa = "Empresa_temp"
                        nmColunaObra = "Obra_temp"
                        nmColunaNumPedido = "NumPedido_temp"
                        nmColunaInsumo = "Insumo_temp"
                        nmColunaEmpresaAprov = "Empresa_ApPedM"
                        nmColunaObraAprov = "Obra_ApPedM"
                        nmColunaNumPedidoAprov = "NumPedido_ApPedM"
                        nmColunaInsumoAprov = "Insumo_ApPedM"
                        nmColunaItemConfirmado = "Confirmado_Temp"
                        nmColunaUsrAprov = "UsrAprov_ApPedM"

                        ' In the material branch a non-empty filter is mapped through
                        ' ObterCodigoTipoPedido before it becomes the Tipo_ped condition. An empty
                        ' filter adds no type condition.
                        If tipoPedido.Trim() <> String.Empty Then
                            tipoPedido = " = " & Convert.ToString(Me.ObterCodigoTipoPedido(tipoPedido))
                        End If

                        ' Only the material branch gets the extrapolated-item condition, because
                        ' that expression refers to ItensCot_temp columns and would not resolve
                        ' against the service tables.
                        expressaoClausulaWhereExtrapolado = RetornaExpressaoExtrapolado()

                End Select

                ' Both sides of the NOT IN comparison build the same composite text key. For
                ' example, company 1, site OB01, order 57 and item CIM give "1_OB01_57_CIM" for
                ' the item and for its approval row.
                expressaoItensCot = String.Format("CONVERT(VARCHAR(5), {0}) + '_' + {1} + '_' + CONVERT(VARCHAR(10), {2}) + '_' + {3}", _
                                                  nmColunaEmpresa, nmColunaObra, nmColunaNumPedido, nmColunaInsumo)

                expressaoAprov = String.Format("CONVERT(VARCHAR(5), {0}) + '_' + {1} + '_' + CONVERT(VARCHAR(10), {2}) + '_' + {3}", _
                                 nmColunaEmpresaAprov, nmColunaObraAprov, nmColunaNumPedidoAprov, nmColunaInsumoAprov)

                ' The outer SELECT reads Pedidos for the order type and exposes the item
                ' subquery's columns under the names MontarListaAprovPendenteString expects.
                strSql += String.Format("SELECT IPED.Empresa, IPED.Obra, PED.Tipo_ped, IPED.NumPedido, IPED.CodItem")
                strSql += String.Format(" FROM Pedidos PED")
                strSql += String.Format(" INNER JOIN (")
                strSql += String.Format(" SELECT " & nmColunaEmpresa & " AS Empresa," & nmColunaObra & " AS Obra," & nmColunaNumPedido & " AS NumPedido," & nmColunaInsumo & " AS CodItem")

                strSql += String.Format(" FROM " & nmTabelaItens)
                strSql += String.Format(" INNER JOIN (")
                strSql += String.Format(" SELECT * FROM fn_listempobr('" & listaEmpresasObras & "', ',' )")
                strSql += String.Format(" ) AS EpresaObra")
                strSql += String.Format(" ON " & nmColunaEmpresa & " = EpresaObra.Empresa AND " & nmColunaObra & " = EpresaObra.obra")
                ' Confirmado = 0 keeps only unconfirmed items. The NOT IN subquery, limited to the
                ' same sites, removes the items this user has already approved.
                strSql += String.Format(" WHERE " & nmColunaItemConfirmado & " = 0 AND " & expressaoItensCot & " NOT IN (")
                strSql += String.Format(" SELECT " & expressaoAprov & " FROM " & nmTabelaAprov)
                strSql += String.Format(" INNER JOIN (")
                strSql += String.Format(" SELECT * FROM fn_listempobr('" & listaEmpresasObras & "', ',' )")
                strSql += String.Format(" ) AS EpresaObra")
                strSql += String.Format(" ON " & nmColunaEmpresaAprov & " = EpresaObra.Empresa AND " & nmColunaObraAprov & " = EpresaObra.obra")
                ' The login is embedded as a literal with quotes doubled. The closing parenthesis
                ' ends the NOT IN subquery, so the extrapolated condition added next applies to
                ' the item rows.
                strSql += String.Format(" WHERE " & nmColunaUsrAprov & " =  '" & Replace(Me.usuarioLogado, "'", "''") & "')")

                ' For PedidoCompra the expression is negated, which drops extrapolated items. For
                ' PedidoExtrapolado only extrapolated items remain.
                If Not String.IsNullOrEmpty(expressaoClausulaWhereExtrapolado) Then
                    strSql += String.Format(" AND " & expressaoClausulaWhereExtrapolado)
                End If

                strSql += String.Format(" ) AS IPED")
                strSql += String.Format(" ON PED.Empresa_ped = IPED.Empresa AND PED.Obra_ped = IPED.Obra AND PED.cod_ped = IPED.NumPedido")

                ' The type condition is applied to the joined Pedidos row. Without a filter, items
                ' of every order type are returned.
                If tipoPedido.Trim() <> String.Empty Then
                    strSql += String.Format(" WHERE PED.Tipo_ped " + tipoPedido + " ")
                End If

                strSql += String.Format(" ORDER BY IPED.Empresa, IPED.Obra, PED.Tipo_ped, IPED.NumPedido, IPED.CodItem")

                Return CStr(strSql)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the query of approvals already recorded on unconfirmed items of the listed sites.
        ''' It returns company, site, type, order, item, approver user, department and cargo, which
        ''' MontaListaAprovacaoItemPedido reads by these aliases. Table choice and the type filter
        ''' follow the same rules as MonataConsultaCaso1.
        ''' </summary>
        Private Function MonataConsultaAprovacaoCaso3(ByVal listaEmpresasObras As String, ByVal tipoPedido As String) As String
            Try
                listaEmpresasObras = Replace(listaEmpresasObras, "'", "''")
                Dim nmTabelaItens = String.Empty
                Dim nmTabelaAprov = String.Empty
                Dim nmColunaEmpresa = String.Empty
                Dim nmColunaObra = String.Empty
                Dim nmColunaNumPedido = String.Empty
                Dim nmColunaInsumo = String.Empty
                Dim nmColunaEmpresaAprov = String.Empty
                Dim nmColunaObraAprov = String.Empty
                Dim nmColunaNumPedidoAprov = String.Empty
                Dim nmColunaInsumoAprov = String.Empty
                Dim nmColunaItemConfirmado = String.Empty
                Dim nmColunaUsrAprov = String.Empty
                Dim strSql = String.Empty
                Dim tipoPed = String.Empty
                Dim nmColunaCodDepApPed = String.Empty
                Dim nmColunaCodCargoApPed = String.Empty
                Dim validacaoNumeroEstruturaFaixa = String.Empty
                Dim expressaoClausulaWhereExtrapolado As String = String.Empty

                ' Same Val-based switch as the other builders. The service branch also names the
                ' department and cargo columns of AprovacaoPedServ, and the material branch those
                ' of AprovacaoPedMat.
                Select Case Val(tipoPedido)
                    Case 2, 13, 11, 12, 15, 16

                        nmTabelaItens = "ItensCotServ_temp"
                        nmTabelaAprov = "AprovacaoPedServ"
                        nmColunaEmpresa = "Empresa_ServTemp"
                        nmColunaObra = "Obra_ServTemp"
                        nmColunaNumPedido = "NumPedido_ServTemp"
                        nmColunaInsumo = "Serv_ServTemp"
                        nmColunaEmpresaAprov = "Empresa_ApPedS"
                        nmColunaObraAprov = "Obra_ApPedS"
                        nmColunaNumPedidoAprov = "NumPedido_ApPedS"
                        nmColunaInsumoAprov = "Serv_ApPedS"
                        nmColunaItemConfirmado = "Confirmado_Servtemp"
                        nmColunaUsrAprov = "UsrAprov_ApPedS"
                        tipoPedido = " = " & tipoPedido
                        nmColunaCodDepApPed = "CodDep_ApPedS"
                        nmColunaCodCargoApPed = "CodCargo_ApPedS"

                    Case Else

                        nmTabelaItens = "ItensCot_temp"
                        nmTabelaAprov = "AprovacaoPedMat"
                        nmColunaEmpresa = "Empresa_temp"
                        nmColunaObra = "Obra_temp"
                        nmColunaNumPedido = "NumPedido_temp"
                        nmColunaInsumo = "Insumo_temp"
                        nmColunaEmpresaAprov = "Empresa_ApPedM"
                        nmColunaObraAprov = "Obra_ApPedM"
                        nmColunaNumPedidoAprov = "NumPedido_ApPedM"
                        nmColunaInsumoAprov = "Insumo_ApPedM"
                        nmColunaItemConfirmado = "Confirmado_Temp"
                        nmColunaUsrAprov = "UsrAprov_ApPedM"
                        nmColunaCodDepApPed = "CodDep_ApPedM"
                        nmColunaCodCargoApPed = "CodCargo_ApPedM"

                        If tipoPedido.Trim() <> String.Empty Then
                            tipoPedido = " = " & Convert.ToString(Me.ObterCodigoTipoPedido(tipoPedido))
                        End If

                        expressaoClausulaWhereExtrapolado = RetornaExpressaoExtrapolado()

                End Select

                ' The aliases Empresa, Obra, TipoPedido, NumPedido, CodItem, UsrAprov, DepAprov
                ' and CargoAprov are exactly the field names MontaListaAprovacaoItemPedido reads.
                strSql += String.Format("SELECT Empresa_ped AS Empresa, Obra_ped AS Obra, Tipo_ped AS TipoPedido, cod_ped AS NumPedido, " & nmColunaInsumo & " AS CodItem, " & nmColunaUsrAprov & " AS UsrAprov, " & nmColunaCodDepApPed & " AS DepAprov , " & nmColunaCodCargoApPed & " AS CargoAprov ")

                strSql += String.Format(" FROM Pedidos PED")

                strSql += String.Format(" INNER JOIN (")
                strSql += String.Format(" SELECT * FROM fn_listempobr('" & listaEmpresasObras & "', ',' )")
                strSql += String.Format(" ) AS EpresaObra")
                strSql += String.Format(" ON Empresa_ped = EpresaObra.Empresa AND Obra_ped = EpresaObra.obra")

                ' Pedidos is joined to its items by company, site and order number, so each order
                ' produces one row per item.
                strSql += String.Format(" INNER JOIN " & nmTabelaItens)
                strSql += String.Format(" ON Empresa_ped = " & nmColunaEmpresa & " AND Obra_ped = " & nmColunaObra & " AND " & _
                                        " cod_ped = " & nmColunaNumPedido)

                ' The inner join to the approval table keeps only items that already have at least
                ' one recorded approval, with one row per approver.
                strSql += String.Format(" INNER JOIN " & nmTabelaAprov)
                strSql += String.Format(" ON " & nmColunaEmpresa & " = " & nmColunaEmpresaAprov & " AND " & nmColunaObra _
                                        & " = " & nmColunaObraAprov & " AND " & nmColunaNumPedido & " = " & nmColunaNumPedidoAprov _
                                        & " AND  " & nmColunaInsumo & " = " & nmColunaInsumoAprov)

                ' With a type filter the confirmed-flag condition is combined with it. Otherwise
                ' the WHERE starts with the confirmed flag alone, so the extrapolated clause can
                ' always be appended with AND.
                If tipoPedido.Trim() <> String.Empty Then

                    strSql += String.Format(" WHERE PED.Tipo_ped " + tipoPedido + " AND " & nmColunaItemConfirmado & " = 0")

                Else

                    strSql += String.Format(" WHERE " & nmColunaItemConfirmado & " = 0")

                End If

                ' The approvals counted for an item are restricted in the same way as the item
                ' list, so both sides see the same extrapolated or non-extrapolated items.
                If Not String.IsNullOrEmpty(expressaoClausulaWhereExtrapolado) Then
                    strSql += String.Format(" AND " & expressaoClausulaWhereExtrapolado)
                End If

                strSql += String.Format(" ORDER BY Empresa, Obra, TipoPedido, NumPedido, CodItem")

                Return CStr(strSql)

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Builds the case 3 item query: unconfirmed items of the listed sites with their total
        ''' value. It includes no structure or range columns, which is why
        ''' MontaListaItemPedidoPendente reads those only for cases 4 and 5.
        ''' </summary>
        Private Function MonataConsultaItensCaso3(ByVal listaEmpresasObras As String, ByVal tipoPedido As String) As String
            Try
                listaEmpresasObras = Replace(listaEmpresasObras, "'", "''")
                Dim nmTabelaItens = String.Empty
                Dim nmColunaEmpresaAprov = String.Empty
                Dim nmColunaObraAprov = String.Empty
                Dim nmColunaNumPedidoAprov = String.Empty
                Dim nmColunaInsumoAprov = String.Empty
                Dim nmColunaItemConfirmado = String.Empty
                Dim strSql = String.Empty
                Dim tipoPed = String.Empty
                Dim strCampoItem = String.Empty
                Dim strCampoTotal = String.Empty
                Dim nmColunaSequencia = String.Empty
                Dim validacaoNumeroEstruturaFaixa = String.Empty
                Dim from As String = String.Empty
                Dim leftJoin As String = String.Empty
                Dim nmColunaQtde As String = String.Empty
                Dim nmColunaValorUnitario As String = String.Empty
                Dim where As String = String.Empty
                Dim expressaoClausulaWhereExtrapolado = String.Empty

                Select Case Val(tipoPedido)
                    Case 2, 13, 11, 12, 15, 16

                        nmTabelaItens = "ItensCotServ_temp"
                        nmColunaEmpresaAprov = "Empresa_ServTemp"
                        nmColunaObraAprov = "Obra_ServTemp"
                        nmColunaNumPedidoAprov = "NumPedido_ServTemp"
                        nmColunaInsumoAprov = "Serv_ServTemp"
                        ' This builder reads the Qtde columns, while the range builder reads the
                        ' QtdeCot columns, so the totals of the two queries come from different
                        ' quantity fields.
                        nmColunaQtde = "Qtde_ServTemp"
                        nmColunaValorUnitario = "PrecoOrc_ServTemp"
                        nmColunaItemConfirmado = "Confirmado_Servtemp"
                        tipoPedido = " = " & tipoPedido

                    Case Else
                        nmTabelaItens = "ItensCot_temp"
                        nmColunaEmpresaAprov = "Empresa_temp"
                        nmColunaObraAprov = "Obra_temp"
                        nmColunaNumPedidoAprov = "NumPedido_temp"
                        nmColunaInsumoAprov = "Insumo_temp"
                        nmColunaQtde = "Qtde_temp"
                        nmColunaValorUnitario = "PrecoOrc_temp"
                        nmColunaItemConfirmado = "Confirmado_Temp"

                        If tipoPedido.Trim() <> String.Empty Then
                            tipoPedido = " = " & Convert.ToString(Me.ObterCodigoTipoPedido(tipoPedido))
                        End If

                        expressaoClausulaWhereExtrapolado = RetornaExpressaoExtrapolado()

                End Select


                ' A zero unit price turns the total into 0.01 instead of quantity × price, so the
                ' value is never zero. For example, 10 × 2.50 gives 25, and 10 × 0 gives 0.01.
                strSql += String.Format("SELECT Empresa_ped AS Empresa, Obra_ped AS Obra, Tipo_ped AS TipoPedido, cod_ped AS NumPedido, " & nmColunaInsumoAprov & " AS CodItem, CASE WHEN " & nmColunaValorUnitario & " = 0 Then 0.01 ELSE (" & nmColunaQtde & " * " & nmColunaValorUnitario & ") END AS ValorTotalItem")


                strSql += String.Format(" FROM Pedidos PED")



                strSql += String.Format(" INNER JOIN (")
                strSql += String.Format(" SELECT * FROM fn_listempobr('" & listaEmpresasObras & "', ',' )")
                strSql += String.Format(" ) AS EpresaObra")
                strSql += String.Format(" ON Empresa_ped = EpresaObra.Empresa AND Obra_ped = EpresaObra.obra")

                strSql += String.Format(" INNER JOIN " & nmTabelaItens)

                strSql += String.Format(" ON Empresa_ped = " & nmColunaEmpresaAprov & " AND Obra_ped = " & nmColunaObraAprov & " AND " & _
                                        " cod_ped = " & nmColunaNumPedidoAprov)


                ' Same WHERE layout as the approval query, so the optional extrapolated condition
                ' can always follow with AND.
                If tipoPedido.Trim() <> String.Empty Then

                    strSql += String.Format(" WHERE PED.Tipo_ped " + tipoPedido + " AND " & nmColunaItemConfirmado & " = 0")

                Else
                    strSql += String.Format(" WHERE " & nmColunaItemConfirmado & " = 0")
                End If

                If Not String.IsNullOrEmpty(expressaoClausulaWhereExtrapolado) Then
                    strSql += String.Format(" AND " & expressaoClausulaWhereExtrapolado)
                End If

                strSql += String.Format(" ORDER BY Empresa, Obra, TipoPedido, NumPedido, CodItem")

                Return CStr(strSql)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the case 4 and 5 item query for ordinary purchase approval. Each unconfirmed item
        ''' is placed in every value range whose bounds include its total, under the approval
        ''' configuration of its company and current type, and the query returns the structure and
        ''' range numbers with it. The sites and the type filter follow the same rules as the other
        ''' builders.
        ''' </summary>
        Private Function MonataConsultaItensFaixaAprovacaoCaso5(ByVal listaEmpresasObras As String, _
                                                                ByVal tipoPedido As String) As String

            Try
                Dim nmTabelaItens = String.Empty
                Dim nmColunaEmpresaAprov = String.Empty
                Dim nmColunaObraAprov = String.Empty
                Dim nmColunaNumPedidoAprov = String.Empty
                Dim nmColunaInsumoAprov = String.Empty
                Dim nmColunaItemConfirmado = String.Empty
                Dim strSql = String.Empty
                Dim validacaoNumeroEstruturaFaixa = String.Empty
                Dim nmColunaQtde As String = String.Empty
                Dim nmColunaPreco As String = String.Empty
                Dim expressaoClausulaWhereExtrapolado = String.Empty

                Select Case Val(tipoPedido)
                    Case 2, 13, 11, 12, 15, 16

                        nmTabelaItens = "ItensCotServ_temp"
                        nmColunaEmpresaAprov = "Empresa_ServTemp"
                        nmColunaObraAprov = "Obra_ServTemp"
                        nmColunaNumPedidoAprov = "NumPedido_ServTemp"
                        nmColunaInsumoAprov = "Serv_ServTemp"
                        ' This total uses the quoted quantity (QtdeCot) times the budget price,
                        ' with the same 0.01 substitute for a zero price.
                        nmColunaQtde = "QtdeCot_ServTemp"
                        nmColunaPreco = "PrecoOrc_ServTemp"
                        nmColunaItemConfirmado = "Confirmado_Servtemp"
                        tipoPedido = " = " & tipoPedido

                    Case Else
                        nmTabelaItens = "ItensCot_temp"
                        nmColunaEmpresaAprov = "Empresa_temp"
                        nmColunaObraAprov = "Obra_temp"
                        nmColunaNumPedidoAprov = "NumPedido_temp"
                        nmColunaInsumoAprov = "Insumo_temp"
                        nmColunaQtde = "QtdeCot_temp"
                        nmColunaPreco = "PrecoOrc_temp"
                        nmColunaItemConfirmado = "Confirmado_Temp"

                        If tipoPedido.Trim() <> String.Empty Then
                            tipoPedido = " = " & Convert.ToString(Me.ObterCodigoTipoPedido(tipoPedido))
                        End If

                        expressaoClausulaWhereExtrapolado = RetornaExpressaoExtrapolado()
                End Select

                ' The outer columns come from the ITEM_PED subquery, plus the structure and range
                ' numbers that MontaListaItemPedidoPendente reads as NumeroEstruturaAprov and
                ' NumeroFaixaAprov.
                strSql += String.Format(
                    "SELECT Empresa, " & _
                    "Obra, " & _
                    "TipoPedido, " & _
                    "NumPedido, " & _
                    "CodItem, " & _
                    "ValorTotalItem, " & _
                    "FaixaAprovacao.NumEstAp_faixaAp AS NumeroEstruturaAprov, " & _
                    "FaixaAprovacao.Num_FaixaAp AS NumeroFaixaAprov")

                ' Approval configuration, structure and range are chained so that each item can be
                ' matched to the ranges of the structure its company or site uses.
                strSql += String.Format(" FROM   AprovEmpresa")
                strSql += String.Format(" INNER JOIN EstruturaAprovacao")
                strSql += String.Format(" ON AprovEmpresa.NumEstruturaAprovacao_ApEmp = EstruturaAprovacao.Num_EstAp")
                strSql += String.Format(" INNER JOIN FaixaAprovacao")
                strSql += String.Format(" ON  EstruturaAprovacao.Num_EstAp = FaixaAprovacao.NumEstAp_faixaAp")


                strSql += String.Format(" INNER JOIN (")

                ' Inner item subquery aliased ITEM_PED. Its total is what the range bounds below
                ' are compared with.
                strSql += String.Format(" SELECT Empresa_ped AS Empresa, Obra_ped AS Obra, Tipo_ped AS TipoPedido, cod_ped AS NumPedido, " & nmColunaInsumoAprov & " AS CodItem, CASE WHEN " & nmColunaPreco & " = 0 Then 0.01 ELSE (" & nmColunaQtde & " * " & nmColunaPreco & ") END AS ValorTotalItem")

                strSql += String.Format(" FROM Pedidos PED")

                strSql += String.Format(" INNER JOIN (")
                strSql += String.Format(" SELECT * FROM fn_listempobr('" & Replace(listaEmpresasObras, "'", "''") & "', ',' )")
                strSql += String.Format(" ) AS EpresaObra")
                strSql += String.Format(" ON Empresa_ped = EpresaObra.Empresa AND Obra_ped = EpresaObra.obra")

                strSql += String.Format(" INNER JOIN " & nmTabelaItens)

                strSql += String.Format(" ON Empresa_ped = " & nmColunaEmpresaAprov & " AND Obra_ped = " & nmColunaObraAprov & " AND " & _
                                        " cod_ped = " & nmColunaNumPedidoAprov)

                If tipoPedido.Trim() <> String.Empty Then

                    strSql += String.Format(" WHERE PED.Tipo_ped " + tipoPedido + " AND " & nmColunaItemConfirmado & " = 0")
                Else
                    strSql += String.Format(" WHERE " & nmColunaItemConfirmado & " = 0")
                End If

                If Not String.IsNullOrEmpty(expressaoClausulaWhereExtrapolado) Then
                    strSql += String.Format(" AND " & expressaoClausulaWhereExtrapolado)
                End If

                strSql += String.Format(" ) AS ITEM_PED")

                ' Both bounds are inclusive. For example, a total of 1500 matches a 1000–5000
                ' range, and a total of exactly 5000 matches both 1000–5000 and 5000–9000 if both
                ' exist.
                strSql += String.Format(" ON  FaixaAprovacao.ValorInicial_faixaAp <= ITEM_PED.ValorTotalItem")
                strSql += String.Format(" AND FaixaAprovacao.ValorFinal_faixaAp >= ITEM_PED.ValorTotalItem")
                strSql += String.Format(" AND Empresa_ApEmp = ITEM_PED.Empresa")

                ' The approval type is written inline as its numeric enum value.
                strSql += String.Format(" WHERE  AprovEmpresa.Tipo_ApEmp = " & Me.TipoAprovacao)
                ' Same site-or-company-wide rule as case 2, here tested against the fixed
                ' ObraAprovacoes column NumAprovItemPedido_oa.
                strSql += String.Format("   AND ((AprovEmpresa.Obra_ApEmp = obra) ")
                strSql += String.Format("    OR (AprovEmpresa.Obra_ApEmp Is NULL ")
                strSql += String.Format("   AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)")
                strSql += String.Format("   AND NOT EXISTS(Select NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = empresa And oa.Obra_oa = obra And oa.NumAprovItemPedido_oa >= 0)))")

                ' Requires the range to belong to the structure of that configuration. The earlier
                ' join condition on the range structure alone does not guarantee this once several
                ' configurations qualify.
                strSql += String.Format(" AND AprovEmpresa.NumEstruturaAprovacao_ApEmp = NumEstAp_faixaAp")

                ' GROUP BY removes duplicate rows that come from more than one qualifying
                ' configuration with the same item, structure and range.
                strSql += String.Format(" GROUP BY Empresa, Obra, TipoPedido, NumPedido, CodItem, ValorTotalItem, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp")

                Return CStr(strSql)
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Builds the range item query for PedidoExtrapolado, always on the material tables.
        ''' Structures with ValidaPor_EstAp 0 compare range bounds with the extrapolated value, and
        ''' those with 1 compare them with the extrapolated percentage. The placeholders take the
        ''' quote-doubled site list, the optional type condition and the extrapolated expression.
        ''' </summary>
        Private Function MontaConsultaItensFaixaPedidoExtrapolado(ByVal listaEmpresasObras As String, ByVal tipoPedido As String) As String

            Try

                Dim sbsql As New Text.StringBuilder

                ' A zero or null extrapolated value becomes 0.01. For example, with
                ' ValidaPor_EstAp 1 and a percentage of 12, the item lands in a 10–20 range. The
                ' outer filter fixes Tipo_ApEmp at 6 and excludes company-wide rules when
                ' ObraAprovacoes has a positive NumAprovItemExtrapolado_oa for the site.
                sbsql.Append(
                    String.Format(
                            "  SELECT Empresa,
                                       Obra,
                                       TipoPedido,
                                       NumPedido,
                                       CodItem,
                                       ValorTotalItem,
                                       FaixaAprovacao.NumEstAp_faixaAp  AS NumeroEstruturaAprov,
                                       FaixaAprovacao.Num_FaixaAp       AS NumeroFaixaAprov
                                FROM   AprovEmpresa
                                       INNER JOIN EstruturaAprovacao
                                            ON  AprovEmpresa.NumEstruturaAprovacao_ApEmp = EstruturaAprovacao.Num_EstAp
                                       INNER JOIN FaixaAprovacao
                                            ON  EstruturaAprovacao.Num_EstAp = FaixaAprovacao.NumEstAp_faixaAp
                                       INNER JOIN (
                                                SELECT Empresa_ped  AS Empresa,
                                                       Obra_ped     AS Obra,
                                                       Tipo_ped     AS TipoPedido,
                                                       cod_ped      AS NumPedido,
                                                       Insumo_temp  AS CodItem,
                                                       CASE 
                                                            WHEN PrecoOrc_temp = 0 THEN 0.01
                                                            ELSE (QtdeCot_temp * PrecoOrc_temp)
                                                       END          AS ValorTotalItem,
                                                       CASE 
                                                            WHEN  ISNULL(ItensCot_temp.ValorExtrapolado_temp,0) = 0 THEN 0.01
                                                            ELSE ValorExtrapolado_temp
                                                       END          AS ValorExtrapolado_temp,
                                                       ItensCot_temp.PercExtrapolado_temp
                                                FROM   Pedidos PED
                                                       INNER JOIN (
                                                                SELECT *
                                                                FROM   fn_listempobr('{0}', ',')
                                                            )       AS EpresaObra
                                                            ON  Empresa_ped = EpresaObra.Empresa
                                                            AND Obra_ped = EpresaObra.obra
                                                       INNER JOIN ItensCot_temp
                                                            ON  Empresa_ped = Empresa_temp
                                                            AND Obra_ped = Obra_temp
                                                            AND cod_ped = NumPedido_temp
                                                WHERE  Confirmado_Temp = 0
                                                       {1}
                                                       AND {2}
                                            )   AS ITEM_PED
                                             ON  ((EstruturaAprovacao.ValidaPor_EstAp = 0 AND (FaixaAprovacao.ValorInicial_faixaAp <= ITEM_PED.ValorExtrapolado_temp
                                            AND FaixaAprovacao.ValorFinal_faixaAp >= ITEM_PED.ValorExtrapolado_temp))
                                            OR (EstruturaAprovacao.ValidaPor_EstAp = 1 AND (FaixaAprovacao.ValorInicial_faixaAp <= ITEM_PED.PercExtrapolado_temp
                                            AND FaixaAprovacao.ValorFinal_faixaAp >= ITEM_PED.PercExtrapolado_temp)))
                                            AND Empresa_ApEmp = ITEM_PED.Empresa
                                WHERE  AprovEmpresa.Tipo_ApEmp = 6
                                  AND AprovEmpresa.NumEstruturaAprovacao_ApEmp = NumEstAp_faixaAp
                                  AND ((AprovEmpresa.Obra_ApEmp = Obra) 
                                   OR (AprovEmpresa.Obra_ApEmp IS NULL 
                                  AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)
                                  AND NOT EXISTS(Select NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = Empresa And oa.Obra_oa = Obra And oa.NumAprovItemExtrapolado_oa > 0)))
                                GROUP BY
                                       Empresa,
                                       Obra,
                                       TipoPedido,
                                       NumPedido,
                                       CodItem,
                                       ValorTotalItem,
                                       FaixaAprovacao.NumEstAp_faixaAp,
                                       FaixaAprovacao.Num_FaixaAp", _
                            Replace(listaEmpresasObras, "'", "''"), If(tipoPedido.Trim() = String.Empty, String.Empty, "AND PED.Tipo_ped = " & Convert.ToString(Me.ObterCodigoTipoPedido(tipoPedido))), RetornaExpressaoExtrapolado()))

                ' The StringBuilder holds only the formatted statement, so the result equals the
                ' String.Format output.
                Return sbsql.ToString()

            Catch ex As Exception

                Throw

            End Try

        End Function

        ''' <summary>
        ''' Returns a SQL condition that is true when an item has a positive extrapolated percentage
        ''' and at least one of three things holds. The site is marked in ObraAprovacoes, the
        ''' company has the WAprovacaoPedidoExtrapolado configuration above zero, or an approval
        ''' configuration of type 6 exists for the company or site.
        ''' </summary>
        Private Function RetornaExpressaoExtrapolado() As String

            Dim expCla As String = String.Empty

            ' For PedidoCompra the condition is prefixed with NOT, so extrapolated items are
            ' excluded from ordinary approval. For PedidoExtrapolado only they remain. Because it
            ' refers to ItensCot_temp, it is used only in queries that join ItensCot_temp.
            expCla += If(Me.TipoAprovacao = EnTipoAprovacaoDepto.PedidoCompra, "NOT ", "") &
                       "(EXISTS(SELECT NULL 
                                  FROM ObraAprovacoes AS oa
                                 WHERE oa.Empresa_oa = Empresa_temp
                                   AND oa.Obra_oa = Obra_temp
                                   AND oa.NumAprovItemExtrapolado_oa > 0
                                   AND ItensCot_temp.PercExtrapolado_temp > 0)
                    OR EXISTS(SELECT NULL 
                                   FROM ConfigEmpresas AS ce
                                   WHERE ce.Configuracao_cfg = 'WAprovacaoPedidoExtrapolado'
                                   AND ce.CodEmp_cfg = ItensCot_temp.Empresa_temp
                                   AND ISNULL(CE.Valor_cfg,0) > 0
                                   AND ItensCot_temp.PercExtrapolado_temp > 0)
                    OR EXISTS(SELECT NULL 
                                   FROM AprovEmpresa AS ae
                                   WHERE ae.Empresa_ApEmp = Empresa_temp
                                   AND (ae.Obra_ApEmp = Obra_temp
                                   OR ae.Obra_ApEmp IS NULL) 
                                   AND ae.Tipo_ApEmp = 6
                                   AND ItensCot_temp.PercExtrapolado_temp > 0)) "

            ' The text has no leading AND, so callers prepend it.
            Return expCla

        End Function

        ''' <summary>
        ''' Maps a TipoPedidoCot value to the numeric Tipo_ped code written into the SQL. For
        ''' example, Regularizacao gives 9. The callers pass the filter string, which VB converts to
        ''' the enum before the Select runs.
        ''' </summary>
        Private Function ObterCodigoTipoPedido(ByVal tipo As TipoPedidoCot) As Integer
            Try
                Select Case tipo
                    Case TipoPedidoCot.Material
                        Return 0

                    Case TipoPedidoCot.Emergencial
                        Return 6

                    Case TipoPedidoCot.Regularizacao
                        Return 9

                    Case TipoPedidoCot.Complemento
                        Return 10

                    Case TipoPedidoCot.Adiantamento
                        Return 1

                    Case TipoPedidoCot.ManutençaoPatrimonio
                        Return 7

                    Case TipoPedidoCot.ContrMaterial
                        Return 4

                    ' Every enum value not listed above, including new ones, maps to 3.
                    Case Else
                        Return 3
                End Select
            Catch ex As Exception
                Throw
            End Try

        End Function
#End Region


        ''' <summary>
        ''' The parameterless constructor defaults to ordinary purchase approval, so queries built
        ''' without a later TipoAprovacao change use PedidoCompra.
        ''' </summary>
        Public Sub New()
            TipoAprovacao = EnTipoAprovacaoDepto.PedidoCompra
        End Sub

        ''' <summary>
        ''' The TipoAprovacaoPendente value is converted to EnTipoAprovacaoDepto by its numeric
        ''' value. A value other than the two purchase-order types is reset to PedidoCompra when
        ''' CriarListaAprovacaoPendente runs.
        ''' </summary>
        Public Sub New(ByVal tipo As TipoAprovacaoPendente)
            TipoAprovacao = CType(tipo, EnTipoAprovacaoDepto)
        End Sub
    End Class
End Namespace
