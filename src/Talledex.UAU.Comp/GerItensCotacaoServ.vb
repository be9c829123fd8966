' Handles service-quotation items for a COM-visible component: it writes to ItensCotacaoServ and
' to the temporary ItensCotServ_temp and ItensCot_temp tables, and runs read queries for the
' quotation map, for linked contracts and for items that have no order link. Writes go either
' through repository objects (Insert, Alter, or Load with Where values) or through SQL strings
' built by concatenation and sent with ExecuteSql or LoadSqlRecordset, with text values
' quote-doubled by Replace. Several public methods chain into private ones: AtualizaEstagioItens
' goes through AtualizaEstagioItensCotServTemp to AlteraEstagioItensCotServTemp and
' MontarListaObras. GravarItensCotacaoAgrupada loads the grouped rows and saves each one through
' AlterarCotacaoServ, and the Alterar...Temp methods reload rows through the Consultar...
' overloads before rewriting them. The only instance state is the disposal flag.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Dal.Interfaces

''' <summary>
''' ComClass exposes the public members to COM callers, and COM creation needs the public
''' parameterless constructor declared below.
''' </summary>
<ComClass()>
Public Class GerItensCotacaoServ
    Implements IDisposable

    ''' <summary>
    ''' Set once by Dispose(Boolean) so that later calls do nothing; no other member reads it.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' Parameterless so that COM clients can create the class; it only runs the base constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#Region " Inspeção De Execução "
    ''' <summary>
    ''' Inclui um Item da Cotação
    ''' </summary>
    Public Sub InserirCotacaoServ(ByVal Info As ItensCotacaoServInfo)
        ' The Catch only rethrows with Throw, which keeps the original stack trace, so errors from
        ' the repository's Insert reach the caller unchanged.
        Try
            Dim Pro As New ItensCotacaoServ
            Pro.Insert(Info)
            Pro = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera um Item da Cotação
    ''' </summary>
    Public Sub AlterarCotacaoServ(ByVal Info As ItensCotacaoServInfo)
        ' Alter writes the row described by Info. GravarItensCotacaoAgrupada calls this once per
        ' grouped row, and errors propagate as in InserirCotacaoServ.
        Try
            Dim Pro As New ItensCotacaoServ
            Pro.Alter(Info)
            Pro = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Alterar Itens Cotação
    ''' </summary>
    Public Function AlterarItensCotacaoServEspecifico(ByVal bytTipoClausula As Byte, ByVal intEmpresa As Integer, Optional ByVal intNumCot As Integer = -1, Optional ByVal strCodServ As String = "", Optional ByVal intCondPag As Integer = -1, Optional ByVal intCodForn As Integer = -1, Optional ByVal intStatus As Integer = -1, Optional ByVal intNovoCodForn As Integer = -999999, Optional ByVal dblNovoPreco As Double = -1, Optional ByVal intNovoStatus As Integer = -1, Optional ByVal dblNovoQtdeSolicit As Double = -1, Optional ByVal dblNovoQtdeCot As Double = -1, Optional ByVal strNovoUnid As String = "", Optional ByVal intNForn As Integer = -1) As Boolean
        ' Builds one SQL statement from two pieces: a WHERE clause from the filter arguments and a
        ' SET list from the Novo arguments. Each argument is used only when it differs from its
        ' sentinel (-1 for numbers, "" for text, -999999 for the new supplier). So -1 can never be
        ' a filter value or a written value, except as the new supplier code.
        Try
            Dim Pro As New ItensCotacao
            Dim StrSql, StrClausulaTipo, StrClausulaEsp As String

            StrClausulaTipo = ""
            StrClausulaEsp = ""

            ' The company filter is always present and the others are ANDed after it, so a call
            ' with only intEmpresa targets every item of that company.
            StrClausulaTipo = " WHERE Empresa_ItemServ = " & intEmpresa


            If intNumCot <> -1 Then
                StrClausulaTipo = StrClausulaTipo & " AND NumCot_ItemServ = " & intNumCot
            End If

            If strCodServ <> "" Then
                ' Replace doubles each single quote so the service code stays inside the SQL
                ' literal.
                StrClausulaTipo = StrClausulaTipo & " AND Serv_ItemServ = '" & Replace(strCodServ, "'", "''") & "'"
            End If

            If intCondPag <> -1 Then
                StrClausulaTipo = StrClausulaTipo & " AND CondPag_ItemServ = " & intCondPag
            End If

            If intCodForn <> -1 Then
                StrClausulaTipo = StrClausulaTipo & " AND CodForn_ItemServ = " & intCodForn
            End If

            If intStatus <> -1 Then
                StrClausulaTipo = StrClausulaTipo & " AND Status_ItemServ = " & intStatus
            End If

            If dblNovoPreco <> -1 Then
                ' Str always uses a period as decimal separator and puts a leading space before
                ' non-negative numbers, so 12.5 becomes " 12.5". The price piece is the only one
                ' without a leading comma, so it must stay first in this sequence.
                StrClausulaEsp = StrClausulaEsp & " Preco_ItemServ = " & Str(dblNovoPreco)
            End If

            If intNovoStatus <> -1 Then
                ' Every piece after the price starts with a comma. When no price is given, the
                ' first piece begins with ", " and the TrimStart in the UPDATE branch removes that
                ' comma.
                StrClausulaEsp = StrClausulaEsp & ", Status_ItemServ = " & intNovoStatus
            End If

            If dblNovoQtdeSolicit <> -1 Then
                StrClausulaEsp = StrClausulaEsp & ", QtdeSolicit_ItemServ = " & Str(dblNovoQtdeSolicit)
            End If

            If dblNovoQtdeCot <> -1 Then
                StrClausulaEsp = StrClausulaEsp & ", QtdeCot_ItemServ = " & Str(dblNovoQtdeCot)
            End If

            If strNovoUnid <> "" Then
                StrClausulaEsp = StrClausulaEsp & ", Unid_ItemServ = '" & Replace(strNovoUnid, "'", "''") & "'"
            End If

            If intNForn <> -1 Then
                StrClausulaEsp = StrClausulaEsp & ", NForn_ItemServ = " & intNForn
            End If

            ' Compared with -999999 rather than -1, so a new supplier code of -1 is written.
            If intNovoCodForn <> -999999 Then
                StrClausulaEsp = StrClausulaEsp & ", CodForn_ItemServ = " & intNovoCodForn
            End If

            StrSql = ""

            ' 0 builds an UPDATE from the SET pieces; 1 builds a DELETE that ignores them and uses
            ' only the WHERE clause.
            Select Case bytTipoClausula

                Case 0
                    StrSql = " UPDATE ItensCotacaoServ " & _
                    " SET " & StrClausulaEsp.TrimStart(","c) & StrClausulaTipo
                Case 1
                    StrSql = " DELETE FROM  ItensCotacaoServ " & StrClausulaTipo

            End Select

            Pro.ExecuteSql(StrSql)
            Pro = Nothing
            AlterarItensCotacaoServEspecifico = True
        Catch
            AlterarItensCotacaoServEspecifico = False
        End Try
    End Function

    ''' <summary>
    ''' Insere um registro de itens de cotação para serviço na base temporária
    ''' </summary>
    Public Sub InserirItensCotServTemp(ByVal infoItens As ItensCotServ_tempInfo)
        Try
            ' Using disposes the repository when Insert returns or throws.
            Using cotS As New ItensCotServ_temp
                cotS.Insert(infoItens)
            End Using
        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Altera o estágio para quando um item de cotação é vinculado a um item de contrato 
    ''' </summary>
    Private Sub AlteraEstagioItensCotServTemp(ByVal infoItens As ItensCotServ_tempInfo, Optional ByVal Obra As String = "")
        ' Sends a raw UPDATE that sets the stage on every temp row matching company, service,
        ' quotation and Cotada flag, narrowed by works as decided below.
        Dim objItens As New ItensCotServ_temp
        Try
            Dim strSQL As String
            strSQL = "UPDATE ItensCotServ_Temp "
            strSQL = strSQL & "SET Estagio_Servtemp = " & infoItens.Estagio_ServTemp & _
                    " WHERE Empresa_Servtemp = " & infoItens.Empresa_ServTemp & _
                    " AND Serv_Servtemp = '" & Replace(infoItens.Serv_ServTemp, "'", "''") & "'" & _
                    " AND Cotacao_Servtemp = " & infoItens.Cotacao_ServTemp & _
                    " AND Cotada_Servtemp = " & infoItens.Cotada_ServTemp
            ' Single-line nested If. A non-empty Obra list wins and becomes an IN clause;
            ' otherwise a non-empty Obra_ServTemp in infoItens gives an equality filter. With both
            ' empty, no works filter is added and the rows of every works for that service are
            ' updated.
            If Obra <> "" Then strSQL = strSQL & " AND Obra_Servtemp IN " & MontarListaObras(Obra) Else If infoItens.Obra_ServTemp <> "" Then strSQL = strSQL & " AND Obra_Servtemp = '" & Replace(infoItens.Obra_ServTemp, "'", "''") & "'"
            objItens.ExecuteSql(strSQL)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Monta a lista de obras para a cláusula IN, com cada código entre aspas
    ''' </summary>
    Private Function MontarListaObras(ByVal Obra As String) As String
        ' Turns a comma-separated works list into a quoted IN list. Example: "(A01, 'B''02')"
        ' loses its outer parentheses and splits into A01 and 'B''02'. The second item is unquoted
        ' and unescaped to B'02, then both are escaped and quoted again, giving ('A01', 'B''02').
        Dim itens As New List(Of String)
        ' The outer trims run before Split, and the split happens at every comma with no escape,
        ' so each comma always separates two items. Items that are already quoted are accepted, so
        ' callers may pass either form.
        For Each item As String In Obra.Trim().TrimStart("("c).TrimEnd(")"c).Split(","c)
            Dim valor As String = item.Trim()
            ' Only an item wrapped in single quotes at both ends, with length at least 2, is
            ' unwrapped. A lone quote or a half-quoted item is kept as text and escaped whole.
            If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                valor = valor.Substring(1, valor.Length - 2).Replace("''", "'")
            End If
            ' Replace doubles every quote, so unwrapped values and raw values end up escaped the
            ' same way.
            itens.Add("'" & valor.Replace("'", "''") & "'")
        Next
        Return "(" & String.Join(", ", itens) & ")"
    End Function

    ''' <summary>
    ''' Altera o estágio para quando um item de cotação é vinculado a um item de contrato 
    ''' </summary>
    Public Function AtualizaEstagioItens(ByVal infoItens As ItensCotServ_tempInfo, Optional ByVal Obra As String = "") As ResultadoExecucao
        ' Public entry point. A works list that is blank after trimming counts as absent, so
        ' whitespace-only input runs without a works list and falls back to
        ' infoItens.Obra_ServTemp.
        Try

            Dim res As New ResultadoExecucao
            Dim obj As New GerItensCotacaoServ

            res.Sucesso = False
            If Trim(Obra) <> "" Then
                ' MontarListaObras takes the list with or without outer parentheses, so A01 is
                ' quoted as ('A01').
                res = AtualizaEstagioItensCotServTemp(infoItens, Obra)

            Else

                res = AtualizaEstagioItensCotServTemp(infoItens)

            End If

            ' res comes from the private helper, which either returns Sucesso = True or throws.
            Return res


        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Altera o estágio para quando um item de cotação é vinculado a um item de contrato
    ''' </summary>
    Private Function AtualizaEstagioItensCotServTemp(ByVal infoItens As ItensCotServ_tempInfo, Optional ByVal Obra As String = "") As ResultadoExecucao
        ' Sucesso is set to True only after the update returns, and every exception is rethrown,
        ' so callers get True or an exception and never a False result.
        Try
            Dim res As New ResultadoExecucao
            res.Sucesso = False
            ' Obra is compared here without trimming; AtualizaEstagioItens trims it before
            ' calling.
            If Obra <> "" Then
                AlteraEstagioItensCotServTemp(infoItens, Obra)
            Else
                AlteraEstagioItensCotServTemp(infoItens)
            End If
            res.Sucesso = True
            Return res
        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Alterar os itens Cot Servtemp 
    ''' </summary>
    Public Function AlterarItensCotServTemp(ByVal codEmpresa As Integer, ByVal codContrato As Integer) As ResultadoExecucao
        ' Detaches temp service items from a contract. It reloads the rows of codContrato that are
        ' at additive 0 and stage 0, sets contract and additive to 0 on each, and saves it. Rows
        ' in a later stage or additive stay linked.
        Dim Res As New ResultadoExecucao
        Try
            Dim itenscotServtemp As New ItensCotServ_temp
            Dim Info As New ItensCotServ_tempInfo
            itenscotServtemp = ConsultarItensCotServ_Temp(codEmpresa, codContrato)
            If itenscotServtemp.RowCount > 0 Then
                While Not itenscotServtemp.DefaultView.EOF
                    ' The fields are set on the current row before GetInfoData, so the snapshot
                    ' passed to Alter carries the zeros.
                    itenscotServtemp.Contrato_ServTemp = 0
                    itenscotServtemp.NumAditivo_ServTemp = 0
                    Info = itenscotServtemp.GetInfoData

                    itenscotServtemp.Alter(Info)

                    ' Advances after each Alter. When no row matches, the loop is skipped and
                    ' Sucesso is still True.
                    itenscotServtemp.MoveNext()
                End While

            End If
            Res.Sucesso = True
            Return Res

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Alterar os Itens Cot temp 
    ''' </summary>
    Public Function AlterarItensCotTemp(ByVal codEmpresa As Integer, ByVal codContrato As Integer) As ResultadoExecucao
        ' Same detachment as AlterarItensCotServTemp, but on ItensCot_temp, whose contract column
        ' is NumContServico_temp.
        Dim Res As New ResultadoExecucao
        Try
            Dim itensCotTemp As New ItensCot_temp
            Dim Info As New ItensCot_tempInfo
            itensCotTemp = ConsultarItensCot(codEmpresa, codContrato)
            If itensCotTemp.RowCount > 0 Then
                While Not itensCotTemp.DefaultView.EOF
                    itensCotTemp.NumContServico_temp = 0
                    itensCotTemp.NumAditivo_Temp = 0
                    Info = itensCotTemp.GetInfoData

                    itensCotTemp.Alter(Info)

                    itensCotTemp.MoveNext()
                End While

            End If
            Res.Sucesso = True
            Return Res

        Catch
            Throw
        End Try

    End Function

#End Region

#Region " Inspeção de Consulta "
    ''' <summary>
    ''' Consulta o número do contrato negociado Fat. Direto, baseado nos itens da cotação
    ''' </summary>
    Public Function ConsultarNumContratoFatDiretoEmCotacaoServico(ByVal empresa As Short, ByVal cotacao As Integer) As Repositorio.ItensCotServ_temp
        ' Returns one row per distinct pair of quotation type and linked contract, with NULL
        ' contracts shown as 0. Example: items linked to contract 7 and to none give the rows
        ' (type, 7) and (type, 0). A quotation with no temp service rows returns nothing because
        ' of the INNER JOIN.
        Dim strSQL As String = String.Empty
        Dim objCotacao As New Repositorio.ItensCotServ_temp
        Try
            strSQL = String.Format("SELECT Tipo_cot, COALESCE(Contrato_ServTemp, 0) AS Contrato_ServTemp
                    FROM Cotacao 
                    INNER JOIN ItensCotServ_temp ON Empresa_ServTemp = Empresa_cot AND Cotacao_ServTemp = Num_cot
                    WHERE Empresa_cot = {0} AND Num_cot = {1}
                    GROUP BY Contrato_ServTemp, Tipo_cot", empresa, cotacao)
            objCotacao.LoadFromSqlRepository(strSQL)
            Return objCotacao
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Criado para carregar as informações do mapa de cotação
    ''' </summary>
    Public Function ConsultarServCotAgrupado(ByVal intCotGeral As Integer, Optional ByVal intCondPagto As Integer = -1, Optional ByVal intCodForn As Integer = -1, Optional ByVal strCodServ As String = "") As Recordset

        ' Builds the quotation map by hand. Items of all quotations with NumCotG_cot = intCotGeral
        ' are summed per service, unit, supplier, payment term, status, NForn and decimal
        ' settings, and the highest price is kept.
        Dim itenscotserv As New ItensCotacaoServ
        Dim StrSQL As String
        Dim cfgOrdenaInsumoMapaCotacao As New ConfigGerais
        Dim cfDataEntrega As New ConfigGerais
        Dim gerConfig As New GerConfiguracoesUAU
        Dim strTipoDataEntrega As String

        Try
            ' Two settings shape the SQL. WOrdenaInsumoMapaCotacao picks the sort order, and at 2
            ' it also adds ItemCot_ItemServ to the SELECT and the GROUP BY.
            ' WDataEntregaMapaCotacao picks how the delivery date is derived.
            cfgOrdenaInsumoMapaCotacao = gerConfig.ConsultarConfigGeraisPorChave("ConfGeral", "WOrdenaInsumoMapaCotacao")
            cfDataEntrega = gerConfig.ConsultarConfigGeraisPorChave("ConfGeral", "WDataEntregaMapaCotacao")

            StrSQL = " SELECT ItensCotacaoServ.Serv_ItemServ AS InsServ, Composicoes.Descr_comp AS Descr, " & _
                     " " & vbTab & "ItensCotacaoServ.Unid_itemServ AS Unid, ItensCotacaoServ.CodForn_itemServ AS CodForn,  " & _
                     " " & vbTab & "ItensCotacaoServ.CondPag_itemServ AS CondPag, SUM(ItensCotacaoServ.QtdeSolicit_itemServ) AS Qtde_Sol, SUM(QtdeCot_ItemServ) AS Qtde,   " & _
                     " " & vbTab & "MAX(ItensCotacaoServ.Preco_itemServ) AS Preco, Cotacao.Status_Cot AS Status, " & _
                     "    CasaDecQtde_Cot AS CasaDecQtde, CasaDecPreco_Cot AS CasaDecPreco " & If(CDbl(cfgOrdenaInsumoMapaCotacao.Valor_cfg) = 2, ", ItensCotacaoServ.ItemCot_ItemServ,", ",")

            If Not cfDataEntrega.DefaultView.EOF Then

                strTipoDataEntrega = cfDataEntrega.Valor_cfg

                If strTipoDataEntrega = CStr(0) Then

                    StrSQL = StrSQL & " MIN(TabAux.DataEntregaMenor) AS DataEntrega "

                ElseIf strTipoDataEntrega = CStr(1) Then

                    StrSQL = StrSQL & " MAX(tabaux.DataEntregaMaior) AS DataEntrega "

                ElseIf strTipoDataEntrega = CStr(2) Then

                    ' Value 2 gives the midpoint between the earliest and the latest start date:
                    ' DATEDIFF is halved by integer division, and one day is added when the dates
                    ' differ. Example: for the 1st and the 10th, 9/2 = 4, the 1st + 4 is the 5th,
                    ' and +1 gives the 6th. Equal dates give that date.
                    StrSQL = StrSQL & " CASE WHEN  MIN(DataEntregaMenor) <> MAX(DataEntregaMaior) 
                                        THEN 
                                            (DATEADD(DAY, (DATEDIFF(dd, MIN(DataEntregaMenor), MAX(DataEntregaMaior)) / 2 ), MIN(DataEntregaMenor) ) + 1 ) 
                                        ELSE 
       " & vbTab & "                                    (DATEADD(DAY, (DATEDIFF(dd, MIN(DataEntregaMenor), MAX(DataEntregaMaior)) / 2 ), MIN(DataEntregaMenor)) ) END AS DataEntrega"

                End If

            Else
                ' A missing setting row falls back to the earliest start date, the same as value
                ' 0.
                StrSQL = StrSQL & " MIN(TabAux.DataEntregaMenor) AS DataEntrega "

            End If

            ' TabAux gives the earliest and the latest DtInicio_ServTemp per company, quotation
            ' and service, across all works. The LEFT JOIN keeps items with no temp rows, whose
            ' date is then NULL. Composicoes is an INNER JOIN, so items without a composition are
            ' dropped.
            StrSQL = StrSQL & " FROM Cotacao  " & _
          " INNER JOIN ItensCotacaoServ On ItensCotacaoServ.Empresa_itemServ = Cotacao.Empresa_cot " & _
          " " & vbTab & "And ItensCotacaoServ.NumCot_ItemServ = Cotacao.Num_cot " & _
          " LEFT JOIN(Select MIN(DtInicio_ServTemp) As DataEntregaMenor, MAX(DtInicio_ServTemp) As DataEntregaMaior, " & _
          "           Empresa_servTemp, Cotacao_servTemp, Serv_servTemp         " & _
          "FROM ItensCotServ_temp  GROUP BY Empresa_servTemp, Cotacao_servTemp, Serv_servTemp) As TabAux " & _
          "        ON Empresa_servTemp = Empresa_itemServ " & _
          "        And Cotacao_servTemp   = NumCot_itemServ " & _
          "        And Serv_servTemp    = Serv_itemServ " & _
          " INNER JOIN Composicoes On Composicoes.Cod_comp = ItensCotacaoServ.Serv_ItemServ " & _
          "   WHERE Cotacao.NumCotG_cot = " & intCotGeral


            ' Acrescente ao filtro ...

            ' Condição de Pagamento ...
            If Not intCondPagto = -1 Then
                StrSQL = StrSQL & " And ItensCotacaoServ.CondPag_itemServ = " & intCondPagto
            End If
            ' Codigo do Fornecedor ...
            If Not intCodForn = -1 Then
                StrSQL = StrSQL & " And ItensCotacaoServ.CodForn_itemServ = " & intCodForn
            End If
            ' Codigo do Servico ...
            If strCodServ <> "" Then
                StrSQL = StrSQL & " And ItensCotacaoServ.Serv_ItemServ = '" & Replace(strCodServ, "'", "''") & "'"
            End If

            ' NForn_itemServ is grouped but not selected, so one supplier's service can appear on
            ' several rows that differ only by NForn. ItemCot_ItemServ is added here exactly when
            ' it was added to the SELECT.
            StrSQL = StrSQL & " GROUP BY ItensCotacaoServ.Serv_ItemServ, Composicoes.Descr_comp, ItensCotacaoServ.Unid_itemServ, " & _
        vbTab & vbTab & "     ItensCotacaoServ.CodForn_itemServ, ItensCotacaoServ.CondPag_itemServ, Cotacao.Status_Cot, " & _
        "          ItensCotacaoServ.NForn_itemServ, CasaDecQtde_Cot, CasaDecPreco_Cot " & If(CDbl(cfgOrdenaInsumoMapaCotacao.Valor_cfg) = 2, ", ItensCotacaoServ.ItemCot_ItemServ", "")


            ' Value 2 orders by quotation item, 1 by description, and any other value or a missing
            ' setting by service code. Payment term and NForn break ties in every branch.
            If Not cfgOrdenaInsumoMapaCotacao.DefaultView.EOF Then


                Select Case cfgOrdenaInsumoMapaCotacao.Valor_cfg
                    Case "2" ' Este 2 é equivalente ao uso do item da cotação
                        StrSQL = StrSQL & " ORDER BY ItensCotacaoServ.ItemCot_ItemServ ASC, ItensCotacaoServ.Serv_ItemServ ASC, ItensCotacaoServ.CondPag_itemServ ASC, ItensCotacaoServ.NForn_itemServ ASC "
                    Case "1"
                        StrSQL = StrSQL & " ORDER BY Composicoes.Descr_comp ASC, ItensCotacaoServ.Serv_ItemServ ASC, ItensCotacaoServ.CondPag_itemServ ASC, ItensCotacaoServ.NForn_itemServ ASC"
                    Case Else
                        StrSQL = StrSQL & " ORDER BY ItensCotacaoServ.Serv_ItemServ ASC, ItensCotacaoServ.CondPag_itemServ ASC, ItensCotacaoServ.NForn_itemServ ASC"
                End Select

            Else
                StrSQL = StrSQL & " ORDER BY ItensCotacaoServ.Serv_ItemServ ASC, ItensCotacaoServ.CondPag_itemServ ASC, ItensCotacaoServ.NForn_itemServ ASC"
            End If

            ' Consulta os itens da cotação
            Return itenscotserv.LoadSqlRecordset(StrSQL)

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta itens cotação de serviço pela PK
    ''' </summary>
    Public Function ConsultarItemCotServPorChave(ByVal intEmpresa As Integer, ByVal intNumCot As Integer, ByVal intCodForn As Integer, ByVal bytCondPag As Byte, ByVal strServ As String) As Repositorio.ItensCotacaoServ
        Try
            ' LoadByPrimaryKey takes the key as supplier, payment term, company, quotation and
            ' service, which is not this method's parameter order; keep that order when changing
            ' the call.
            Dim objItensCotServ As New ItensCotacaoServ

            objItensCotServ.LoadByPrimaryKey(intCodForn, bytCondPag, intEmpresa, intNumCot, strServ)

            Return objItensCotServ
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta itens cotação de serviço pela chave passada
    ''' </summary>
    Public Function ConsultarItemCotServ(ByVal intEmpresaItemServ As Integer, ByVal intNumCotItemServ As Integer, Optional ByVal intCondPagto As Integer = -1, Optional ByVal intCodForn As Integer = -1) As Recordset

        ' Mixes the repository query builder with raw SQL. Result columns and the joins to
        ' Composicoes and Cotacao are declared on itenscotserv. The GenerateSQL output is then
        ' followed by a hand-written derived-table join, the WHERE filters and the ORDER BY,
        ' appended as text.
        Dim itenscotserv As New ItensCotacaoServ
        Dim cfgOrdenaInsumoMapaCotacao As New ConfigGerais
        Dim gerConfig As New GerConfiguracoesUAU
        Dim cfDataEntrega As New ConfigGerais
        Dim strTipoDataEntrega As String
        Dim StrSQL As String
        Dim StrComando As New System.Text.StringBuilder()

        Try


            cfgOrdenaInsumoMapaCotacao = gerConfig.ConsultarConfigGeraisPorChave("ConfGeral", "WOrdenaInsumoMapaCotacao")
            cfDataEntrega = gerConfig.ConsultarConfigGeraisPorChave("ConfGeral", "WDataEntregaMapaCotacao")

            itenscotserv.Query.AddResultColumn("Empresa_ItemServ", "Empresa")

            itenscotserv.Query.AddResultColumn("Serv_ItemServ", "InsServ")

            itenscotserv.Query.AddResultColumn("QtdeSolicit_ItemServ", "Qtde_Sol")

            itenscotserv.Query.AddResultColumn("QtdeCot_ItemServ", "Qtde")

            itenscotserv.Query.AddResultColumn("Preco_ItemServ", "Preco")

            itenscotserv.Query.AddResultColumn("Unid_ItemServ", "Unid")

            itenscotserv.Query.AddResultColumn("CodForn_ItemServ", "CodForn")

            itenscotserv.Query.AddResultColumn("NumCot_ItemServ", "Cotacao")

            itenscotserv.Query.AddResultColumn("CasaDecQtde_Cot", "CasaDecQtde")

            itenscotserv.Query.AddResultColumn("CasaDecPreco_Cot", "CasaDecPreco")

            itenscotserv.Joins.Add("Composicoes", JoinParameter.enumJoinType.InnerJoin)

            itenscotserv.Joins("Composicoes").Serv_ItemServ.JoinColumn = "Cod_comp"

            itenscotserv.Query.AddResultColumn("Descr_comp", "Descr")

            itenscotserv.Joins.Add("Cotacao")

            itenscotserv.Joins("Cotacao").Empresa_ItemServ.JoinColumn = "Empresa_cot"

            itenscotserv.Joins("Cotacao").NumCot_ItemServ.JoinColumn = "Num_cot"

            itenscotserv.Query.AddResultColumn("Status_cot", "Status")

            ' The delivery column is picked by name from TabAux, which computes all three
            ' variants; a missing setting means the earliest date.
            If Not cfDataEntrega.DefaultView.EOF Then

                strTipoDataEntrega = cfDataEntrega.Valor_cfg

                If strTipoDataEntrega = CStr(0) Then

                    itenscotserv.Query.AddResultColumn("DataEntregaMenor", "DataEntrega")

                ElseIf strTipoDataEntrega = CStr(1) Then

                    itenscotserv.Query.AddResultColumn("DataEntregaMaior", "DataEntrega")

                ElseIf strTipoDataEntrega = CStr(2) Then

                    itenscotserv.Query.AddResultColumn("DataEntregaMedia", "DataEntrega")

                End If

            Else

                itenscotserv.Query.AddResultColumn("DataEntregaMenor", "DataEntrega")

            End If

            ' Unlike ConsultarServCotAgrupado, the midpoint is computed inside the derived table,
            ' per company, quotation and service, with the same rounding: the earliest date plus
            ' half the day span, plus one day when the dates differ.
            StrComando.Append(" LEFT JOIN(SELECT MIN(DtInicio_ServTemp) As DataEntregaMenor, MAX(DtInicio_ServTemp) AS DataEntregaMaior,
                                          CASE WHEN MIN(DtInicio_ServTemp) <> MAX(DtInicio_ServTemp) 
                                          THEN 
                                              (DATEADD(DAY, (DATEDIFF(dd, MIN(DtInicio_ServTemp), MAX(DtInicio_ServTemp)) / 2), MIN(DtInicio_ServTemp)) + 1 ) 
                                          ELSE 
                                              (DATEADD(DAY, (DATEDIFF(dd, MIN(DtInicio_ServTemp), MAX(DtInicio_ServTemp)) / 2), MIN(DtInicio_ServTemp))) END AS DataEntregaMedia,
                                          Empresa_servTemp, Cotacao_servTemp, Serv_servTemp 

                                     FROM itenscotserv_temp 
                                     GROUP BY Empresa_servTemp, Cotacao_servTemp, Serv_servTemp) AS TabAux
                                      ON Empresa_Servtemp = Empresa_itemserv 
                                     AND Cotacao_Servtemp = NumCot_itemserv 
                                     AND serv_SErvtemp    = serv_itemserv ")

            ' Company and quotation are always filtered; payment term and supplier are added only
            ' when they are not -1.
            StrComando.Append(" WHERE Empresa_ItemServ = " & intEmpresaItemServ)

            StrComando.Append(" AND NumCot_ItemServ = " & intNumCotItemServ)

            ' Acrescente ao filtro ...
            ' Condição de Pagamento ...
            If Not intCondPagto = -1 Then

                StrComando.Append(" And CondPag_ItemServ = " & intCondPagto)

            End If
            ' Codigo do Fornecedor ...
            If Not intCodForn = -1 Then

                StrComando.Append(" And CodForn_ItemServ = " & intCodForn)

            End If

            ' Each ordering branch leaves a trailing comma, which the fixed tie-breakers appended
            ' last complete.
            StrComando.Append(" ORDER BY ")

            If Not cfgOrdenaInsumoMapaCotacao.DefaultView.EOF Then


                Select Case cfgOrdenaInsumoMapaCotacao.Valor_cfg
                    Case "2" ' Este 2 é equivalente ao uso do item da cotação

                        StrComando.Append(" ItemCot_ItemServ ASC, Serv_ItemSErv ASC, ")

                    Case "1"

                        StrComando.Append(" Descr_comp ASC, Serv_ItemSErv ASC, ")

                    Case Else

                        StrComando.Append(" Serv_ItemSErv ASC, ")

                End Select

            Else

                StrComando.Append(" Serv_ItemSErv ASC, ")

            End If

            StrComando.Append(" CondPag_ItemServ ASC, NForn_ItemServ ASC ")

            StrSQL = itenscotserv.Query.GenerateSQL("AND") & StrComando.ToString

            ' Consulta os itens da cotação
            Return itenscotserv.LoadSqlRecordset(StrSQL)

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta itens começando com o itens cotação
    ''' </summary>
    Public Function ConsultarItensCotServ_Temp(ByVal infoItens As ItensCotServ_tempInfo, Optional ByVal blnCotada As Boolean = False) As ItensCotServ_temp

        ' Temp rows are always filtered by company, quotation and service. The works filter
        ' applies only when Obra_ServTemp is non-empty, and the Cotada filter only when blnCotada
        ' is True.
        Try
            Dim objItensCotServ_temp As New ItensCotServ_temp

            With objItensCotServ_temp

                .Where.Empresa_ServTemp.Value = infoItens.Empresa_ServTemp
                .Where.Cotacao_ServTemp.Value = infoItens.Cotacao_ServTemp
                .Where.Serv_ServTemp.Value = infoItens.Serv_ServTemp

                If infoItens.Obra_ServTemp <> "" Then
                    .Where.Obra_ServTemp.Value = infoItens.Obra_ServTemp
                End If
                If blnCotada Then
                    .Where.Cotada_ServTemp.Value = infoItens.Cotada_ServTemp

                End If

                ' Load runs the query with the assigned Where values joined by AND.
                .Query.Load("AND")

            End With
            Return objItensCotServ_temp

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' retorna a soma da quantidade da tabela temporaria de itens de cotaçao de serviço
    ''' </summary>
    Public Function RetornaSomaQtdeItensCotServTemp(ByVal infoItens As ItensCotServ_tempInfo) As Double

        ' Sums QtdeCot_ServTemp over the rows that ConsultarItensCotServ_Temp returns without the
        ' Cotada filter; no rows give 0. Example: two works with 2.5 and 4 give 6.5.
        Try
            Dim Soma As Double
            Dim objCot As ItensCotServ_temp
            objCot = ConsultarItensCotServ_Temp(infoItens)
            Soma = 0
            While Not objCot.DefaultView.EOF
                Soma = Soma + objCot.QtdeCot_ServTemp
                objCot.DefaultView.MoveNext()
            End While
            Return Soma
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retornar o número do contrato que está vinculado a um cotação 
    ''' </summary>
    Public Function RetornarNumContratoServicoVincCotacaoServico(ByVal empresa As Integer, ByVal cotacao As Integer) As ItensCotServ_temp
        ' Loads every temp service row of the quotation, filtered only by company and quotation
        ' number; the contract is read from these rows.
        Dim objCotacao As New ItensCotServ_temp
        Try

            With objCotacao
                .Where.Empresa_ServTemp.Value = empresa
                .Where.Cotacao_ServTemp.Value = cotacao
                .Query.Load("AND")
            End With
            Return objCotacao
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' COncultar com a soma das quantidades dos itens de cotação de serviço dentro d uma obra de uma empresa , para uma cotação de serviço
    ''' </summary>
    Public Function ConsultarItensCotServTempPorEmpresaCotacao(ByVal Empresa As Integer, ByVal Cotacao As Integer, Optional ByVal Servico As String = "") As Recordset
        ' Returns one row per works with the summed quoted quantity, sorted by works code. Passing
        ' Servico limits the sum to that service; otherwise all services of the quotation are
        ' added together.
        Try

            Dim Obj As New ItensCotServ_temp
            Dim StrSql As String

            StrSql = " Select Empresa_ServTemp As Empresa_temp, Cotacao_ServTemp As Cotacao_temp, " & _
                     " Obra_Servtemp As obra_Temp, Sum(ItensCotServ_temp.QtdeCot_ServTemp) As SomaQtde FROM ItensCotServ_Temp"
            StrSql = StrSql & " WHERE Cotacao_Servtemp = " & Cotacao & " And Empresa_Servtemp = " & Empresa

            If Servico <> "" Then
                StrSql = StrSql & " And Serv_Servtemp = '" & Replace(Servico, "'", "''") & "'"
            End If

            StrSql = StrSql & " GROUP BY Empresa_ServTemp, Cotacao_ServTemp, Obra_Servtemp"

            StrSql = StrSql & " ORDER BY Obra_Servtemp"

            Return Obj.LoadSqlRecordset(StrSql)

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consultar os itens cot Servtemp pelos codigos de empresa e  codigo do contrato  
    ''' </summary>
    Public Function ConsultarItensCotServ_Temp(ByVal codEmpresa As Integer, ByVal codContrato As Integer) As ItensCotServ_temp

        Try
            ' Selects the rows linked to codContrato that are still at additive 0 and stage 0;
            ' AlterarItensCotServTemp uses these rows as the ones to detach.
            Dim objItensCotServTemp As New ItensCotServ_temp
            With objItensCotServTemp
                .Where.Empresa_ServTemp.Value = codEmpresa
                .Where.Contrato_ServTemp.Value = codContrato
                .Where.NumAditivo_ServTemp.Value = 0
                .Where.Estagio_ServTemp.Value = 0
                .Query.Load("AND")
            End With
            Return objItensCotServTemp

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar os itens cot temp pelos codigos de empresa e  codigo do contrato  
    ''' </summary>
    Public Function ConsultarItensCot(ByVal codEmpresa As Integer, ByVal codContrato As Integer) As ItensCot_temp

        Try
            ' Same filter as the ItensCotServ_temp overload, on ItensCot_temp columns; it feeds
            ' AlterarItensCotTemp.
            Dim objItensCotTemp As New ItensCot_temp
            With objItensCotTemp
                .Where.Empresa_temp.Value = codEmpresa
                .Where.NumContServico_temp.Value = codContrato
                .Where.NumAditivo_Temp.Value = 0
                .Where.Estagio_temp.Value = 0
                .Query.Load("AND")
            End With
            Return objItensCotTemp
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consultar os itens de cotação que não tem vínculo com nenhum item de pedido
    ''' </summary>
    Private Function ConsultarItensCotacaoDeServicoSemVinculo(ByVal empresa As Integer, ByVal cotacao As Integer, Optional ByVal obra As String = "") As Repositorio.ItensCotServ_temp
        Dim strSql As String = String.Empty
        Dim objItensCotacao As New Repositorio.ItensCotServ_temp
        Try

            ' Anti-join: the LEFT JOIN matches each temp row to an order item on company, works,
            ' service, item number and order number, and the IS NULL test keeps only rows with no
            ' match. The INNER JOINs to Composicoes, Empresas and Obras also drop rows that lack
            ' those records.
            strSql = String.Format("SELECT icst.*, c.Descr_comp, e.Desc_emp, o.descr_obr
                    FROM ItensCotServ_temp AS icst
                    INNER JOIN Composicoes AS c ON c.Cod_comp = icst.Serv_ServTemp
                    INNER JOIN Empresas AS e ON e.Codigo_emp = icst.Empresa_ServTemp 
                    INNER JOIN Obras AS o ON o.Empresa_obr = icst.Empresa_ServTemp AND o.cod_obr = icst.Obra_ServTemp
                    LEFT JOIN ItemPedSI 
                    ON icst.Empresa_ServTemp = ItemPedSI.Empresa_PedSi
                    AND icst.Obra_ServTemp = ItemPedSI.Obra_PedSi
                    AND icst.Serv_ServTemp = ItemPedSI.Insumo_PedSi
                    AND icst.ItemPed_ServTemp = ItemPedSI.ItemPed_PedSi
                    AND icst.NumPedido_ServTemp = ItemPedSI.NumPedido_PedSi
                    WHERE icst.Empresa_ServTemp = {0}
                    AND icst.Cotacao_ServTemp = {1}
                    AND ItemPedSi.Empresa_pedsi IS NULL", empresa, cotacao)
            ' A blank or whitespace-only works value adds no filter, so all works of the quotation
            ' are covered.
            If obra.Trim <> "" Then
                strSql += String.Format(" AND icst.Obra_ServTemp = '{0}'", Replace(obra, "'", "''"))
            End If

            objItensCotacao.LoadFromSqlRepository(strSql)

            Return objItensCotacao
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' validar Itens de cotação de serviço sem Vinculo de pedidos 
    ''' </summary>
    Public Function ValidarItensCotacaoDeServicoSemVinculo(ByVal empresa As Integer, ByVal cotacao As Integer, Optional ByVal obra As String = "") As ResultadoExecucao
        Dim objExecucao As New ResultadoExecucao
        Dim objItensCotacao As Repositorio.ItensCotServ_temp
        Dim strMensagem As New System.Text.StringBuilder
        Try

            ' Every unlinked row becomes a six-line block in Mensagem: company, works, service,
            ' quotation, order number and a blank line.
            objItensCotacao = ConsultarItensCotacaoDeServicoSemVinculo(empresa, cotacao, obra)


            While Not objItensCotacao.DefaultView.EOF
                strMensagem.AppendLine(String.Format("Empresa: {0} - {1}", objItensCotacao.GetColumn("Empresa_ServTemp"), objItensCotacao.GetColumn("Desc_emp")))
                strMensagem.AppendLine(String.Format("Obra: {0} - {1}", objItensCotacao.GetColumn("Obra_ServTemp"), objItensCotacao.GetColumn("descr_obr")))
                strMensagem.AppendLine(String.Format("Serviço: {0} - {1}", objItensCotacao.GetColumn("Serv_ServTemp"), objItensCotacao.GetColumn("Descr_comp")))
                strMensagem.AppendLine(String.Format("Cotação: {0}", cotacao))
                strMensagem.AppendLine(String.Format("Nº Pedido: {0}", objItensCotacao.GetColumn("NumPedido_ServTemp")))
                strMensagem.AppendLine("")
                objItensCotacao.DefaultView.MoveNext()
            End While

            If strMensagem.Length <> 0 Then
                objExecucao.Mensagem = strMensagem.ToString
            End If

            ' Sucesso is True only when Mensagem is blank after trimming, so a single unlinked row
            ' makes the validation fail with its listing.
            objExecucao.Sucesso = objExecucao.Mensagem.Trim = ""

            Return objExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar os itens de cotação por fornecedor, cotação agrupada e serviço.
    ''' </summary>
    ''' <param name="codigoFornecedor">Código do fornecedor principal da cotação agrupada</param>
    ''' <param name="codigoCotacao">Código da cotação específica vinculada a cotação agrupada</param>
    ''' <param name="codigoServico">Código do serviço</param>
    ''' <param name="opcaoPagamento">Opção de pagamento vinculada a cotação</param>
    Public Function ConsultarItensCotacoesServicoPorFornecedorCotacaoGeralServico(ByVal codigoFornecedor As Integer, ByVal codigoCotacao As Integer, ByVal codigoServico As String, ByVal opcaoPagamento As Integer, ByVal somenteCotacaoEspecifica As Boolean) As Repositorio.ItensCotacaoServ
        ' Loads, with DISTINCT, the item rows of one supplier, service and payment term, together
        ' with quotation, supplier-status and company columns.
        Dim itemCotacao As New Repositorio.ItensCotacaoServ

        Try
            With itemCotacao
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

                .Query.AddResultExpression("ItensCotacaoServ.*")

                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")

                .Query.Distinct = True
                'Junção com a tabela Cotacao
                .Joins.Add("Cotacao", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Cotacao").Empresa_ItemServ.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").NumCot_ItemServ.JoinColumn = "Num_cot"

                'Junção com a tabela CotacaoForn
                .Joins.Add("CotacaoForn", JoinParameter.enumJoinType.InnerJoin)
                ' Joining CotacaoForn on company, quotation and supplier keeps only items whose
                ' supplier is registered on that quotation.
                .Joins("CotacaoForn").Empresa_ItemServ.JoinColumn = "Empresa_cotForn"
                .Joins("CotacaoForn").NumCot_ItemServ.JoinColumn = "NumCot_cotForn"
                .Joins("CotacaoForn").CodForn_ItemServ.JoinColumn = "CodForn_cotForn"

                'Junção com a tabela Empresas
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_ItemServ.JoinColumn = "Codigo_emp"

                .Where.CodForn_ItemServ.Value = codigoFornecedor

                If somenteCotacaoEspecifica Then

                    ' With somenteCotacaoEspecifica, codigoCotacao must equal Num_cot.
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NUM_COT", SqlDbType.Int, WhereParameter.Operand.IGUAL, codigoCotacao)

                Else

                    ' Otherwise codigoCotacao is matched against the group number, falling back to
                    ' the quotation's own number when NumCotG_cot is NULL. Example: quotations 15
                    ' and 16 grouped under 15 both match 15, and an ungrouped quotation 20 matches
                    ' 20.
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(Case When  numCotG_cot Is NULL Then NUM_COT Else numCotG_cot End)", SqlDbType.Int, WhereParameter.Operand.IGUAL, codigoCotacao)

                End If

                .Where.Serv_ItemServ.Value = codigoServico

                .Where.CondPag_ItemServ.Value = opcaoPagamento

                .Query.Load("AND")
            End With
        Catch
            Throw
        End Try

        ' The Return sits after the Try, and the Catch rethrows, so a failing Load never reaches
        ' it.
        Return itemCotacao
    End Function

    ''' <summary>
    ''' Consultar os itens de cotação por empresa, fornecedor, cotação geral e opção de pagamento
    ''' </summary>
    ''' <param name="codigoFornecedor">Código do fornecedor</param>
    ''' <param name="codigoCotacao">Código da cotação </param>
    ''' <param name="codigoEmpresa">Código da empresa</param>
    ''' <param name="opcaoDePagameto">Opção de pagamento da cotação</param>
    Public Function ConsultarItensCotacoesServicoPorEmpresaFornecedorCotacaoEOpcaoPagamento(ByVal codigoFornecedor As Integer, ByVal codigoCotacao As Integer, ByVal opcaoDePagameto As Integer, Optional codigoEmpresa As Short = 0) As Repositorio.ItensCotacaoServ

        ' Like the previous query, but it adds Composicoes for Descr_comp and has no service
        ' filter.
        Dim itemCotacao As New Repositorio.ItensCotacaoServ

        Try
            With itemCotacao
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
                .Query.AddResultColumn("Descr_comp")
                .Query.AddResultExpression("ItensCotacaoServ.*")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")

                .Query.Distinct = True
                'Junção com a tabela Cotacao
                .Joins.Add("Cotacao", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Cotacao").Empresa_ItemServ.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").NumCot_ItemServ.JoinColumn = "Num_cot"

                'Junção com a tabela CotacaoForn
                .Joins.Add("CotacaoForn", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CotacaoForn").Empresa_ItemServ.JoinColumn = "Empresa_cotForn"
                .Joins("CotacaoForn").NumCot_ItemServ.JoinColumn = "NumCot_cotForn"
                .Joins("CotacaoForn").CodForn_ItemServ.JoinColumn = "CodForn_cotForn"

                'Junção com a tabela Empresas
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_ItemServ.JoinColumn = "Codigo_emp"

                'Junção com a tabela Composicoes
                .Joins.Add("Composicoes", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Composicoes").Serv_ItemServ.JoinColumn = "Cod_comp"


                .Where.CodForn_ItemServ.Value = codigoFornecedor

                ' With a company, the quotation number is matched directly on Num_cot. With the
                ' default 0, codigoCotacao is compared to numCotG_cot, so quotations whose
                ' NumCotG_cot is NULL are not returned.
                If codigoEmpresa <> 0 Then
                    .Where.Empresa_ItemServ.Value = codigoEmpresa
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NUM_COT", SqlDbType.Int, WhereParameter.Operand.IGUAL, codigoCotacao)
                Else
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "numCotG_cot", SqlDbType.Int, WhereParameter.Operand.IGUAL, codigoCotacao)
                End If

                .Where.CondPag_ItemServ.Value = opcaoDePagameto

                .Query.Load("AND")
            End With
        Catch
            Throw
        End Try

        Return itemCotacao
    End Function

    ''' <summary>
    ''' Gravar itens cotação
    ''' </summary>
    Public Function GravarItensCotacaoAgrupada(ByVal itemCotacaoAgrupado As Repositorio.ItensCotacaoServInfo, ByVal listaDeInfoItensCotacoes As List(Of Repositorio.ItensCotacaoServInfo)) As ResultadoExecucao
        ' Spreads a grouped item's price, payment term and quantity over the rows of every
        ' quotation in the group, saving each row through AlterarCotacaoServ.
        Dim itensCotacaoRepositorio As New Repositorio.ItensCotacaoServ
        Dim itensCotacaoInfo As New Repositorio.ItensCotacaoServInfo
        Dim resultado As New ResultadoExecucao
        Dim temQuantidadesAlteradas As Boolean = False

        Try

            'Obtém a cotação agrupada
            itensCotacaoRepositorio = ConsultarItensCotacoesServicoPorFornecedorCotacaoGeralServico(itemCotacaoAgrupado.CodForn_ItemServ,
                                                                                itemCotacaoAgrupado.NumCot_ItemServ,
                                                                                itemCotacaoAgrupado.Serv_ItemServ,
                                                                                itemCotacaoAgrupado.CondPag_ItemServ, False)

            'Verifica se está sendo alterada a quantidade de um item da cotação de qualquer dos itens agrupados
            If itemCotacaoAgrupado.QtdeCot_ItemServ > 0 And
               itemCotacaoAgrupado.QtdeCot_ItemServ < itemCotacaoAgrupado.QtdeSolicit_ItemServ Then

                'Verifica as listas das de itens de dos itens de cotação
                ' A missing or empty list with a reduced quantity stops here, before any row is
                ' changed, with the message added and Sucesso not set to True.
                If listaDeInfoItensCotacoes Is Nothing OrElse listaDeInfoItensCotacoes.Count <= 0 Then
                    'Informa o usuário que foi alterada a quantidade mas não foi informado um item de cotação detalhada 
                    resultado.AddMensagem("A Quantidade informada é menor que a quantidade solicitada, mas não foi informada itens da cotação detalhado por empresa!")
                    Return resultado
                End If

                ' Reached only with a reduced quantity and a non-empty list; each row then takes
                ' its company's quantity from the list instead of its own requested quantity.
                temQuantidadesAlteradas = True

            End If

            'Percorre a lista dos itens da cotação vinculados a cotação agrupada a ser alterada
            While Not itensCotacaoRepositorio.DefaultView.EOF

                ' Reads the current row. Price and payment term come from the grouped item for
                ' every row, and the payment term is the same value the query already filtered on.
                itensCotacaoInfo = itensCotacaoRepositorio.GetInfoData()

                itensCotacaoInfo.Preco_ItemServ = itemCotacaoAgrupado.Preco_ItemServ

                itensCotacaoInfo.CondPag_ItemServ = itemCotacaoAgrupado.CondPag_ItemServ

                'Verifica se foi informada a quantidade
                If itemCotacaoAgrupado.QtdeCot_ItemServ > 0 Then

                    ' When the grouped quantity equals or exceeds the requested quantity, each row
                    ' keeps its own requested quantity as its quoted quantity. For example, a
                    ' grouped 120 over a requested 100 still writes each row's requested value.
                    If temQuantidadesAlteradas Then
                        Dim itemCotacaoAgrupadoDaEmpresaAtual As New Repositorio.ItensCotacaoServInfo
                        Dim qtdeCotacaoDaEmpresa As Double = 0.00

                        'Percorre a lista de itens agrupados para obter a quantidade do agrupador
                        For Each itemCotacaoAgrupadoDaEmpresaAtual In listaDeInfoItensCotacoes

                            'Verifica se a empresa e o serviço da cotação atual da iteração
                            'do loop é o serviço da empresa no loop para obter a quantidade
                            If itensCotacaoInfo.Empresa_ItemServ = itemCotacaoAgrupadoDaEmpresaAtual.Empresa_ItemServ And
                                itensCotacaoInfo.Serv_ItemServ = itemCotacaoAgrupadoDaEmpresaAtual.Serv_ItemServ Then

                                ' Matched on company and service, and the first match wins; a row
                                ' whose company is not in the list keeps 0. Example: requested
                                ' 100, quoted 60, list with company 1 = 40 and company 2 = 20:
                                ' company 1 rows get 40, company 2 rows get 20, company 3 rows get
                                ' 0.
                                qtdeCotacaoDaEmpresa = itemCotacaoAgrupadoDaEmpresaAtual.QtdeCot_ItemServ

                                Exit For

                            End If

                        Next

                        'Atribui a quantidade da cotação da empresa na cotação do loop atual
                        itensCotacaoInfo.QtdeCot_ItemServ = qtdeCotacaoDaEmpresa

                    Else

                        'Atribui a quantidade solicitada a quantidade de cotação
                        itensCotacaoInfo.QtdeCot_ItemServ = itensCotacaoInfo.QtdeSolicit_ItemServ

                    End If

                Else

                    ' A grouped quantity of zero or less clears both the price and the quantity on
                    ' every row.
                    itensCotacaoInfo.Preco_ItemServ = 0.00

                    'Atribui zero a qtde de cotação
                    itensCotacaoInfo.QtdeCot_ItemServ = 0.00

                End If

                'Altera os itens de cotação
                AlterarCotacaoServ(itensCotacaoInfo)

                'Próxima cotação
                itensCotacaoRepositorio.DefaultView.MoveNext()

            End While

            ' Set only after the loop has written every row; an exception from AlterarCotacaoServ
            ' skips it and propagates.
            resultado.Sucesso = True

            Return resultado

        Catch
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Holds no resources; it only marks the instance as disposed, whatever the value of disposing.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
            disposedValue = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Dispose(True) only sets the flag, and SuppressFinalize tells the runtime not to finalize
        ' this instance.
        GC.SuppressFinalize(Me)
    End Sub

End Class
