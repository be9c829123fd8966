' Builds SQL text for commission control rows, installments, unit links and work commissions, and
' runs it through the data classes' ExecuteSql, LoadSqlRecordset and Insert calls. Splitting a
' commission runs in this order: ParcelarComissao deletes the chosen rows, using
' MontarListaNumerosComissao for the number list. For each new row it then asks
' NumeroComissaoExisteNoRecordSet for a free number, runs an INSERT, and writes an internal
' comment through GerAnexo. ParcelarComissao and InserirParcelamento use the thread's transaction
' manager, so the statements they run commit or roll back together. Values go into the SQL text
' directly: strings have single quotes doubled, and the ToString of fractional values has its
' decimal comma turned into a dot.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Collections.Generic
Imports Talledex.UAU.Repositorio


Imports UAUADODB

Partial Public Class GerComissao

#Region "[PARCELAMENTO COMISSAO]"

    ''' <summary>
    ''' Replaces the selected commissions of one sale with the rows in listaParcelamento, each under
    ''' a newly found number and with a comment explaining its origin. idsNumComissao is a
    ''' comma-separated list of the numbers to remove; only the key of the first list item (company,
    ''' work, sale, person) limits the delete. usrLogin is stamped on liberation, addition and
    ''' discount columns and on the comments.
    ''' </summary>
    Public Sub ParcelarComissao(ByRef listaParcelamento As List(Of ControleComissaoInfo), ByVal idsNumComissao As String, ByVal usrLogin As String)

        Dim tm As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

        Dim controleComissao As New ControleComissao
        Dim strSQL As New StringBuilder
        Dim numComissao As Integer
        Dim ComentEstatCom As String = String.Empty
        Dim strDesc As String = String.Empty
        Dim objGerAnexo As New GerAnexo

        Try


            ' An empty list returns before any transaction is opened, so nothing is deleted.
            If listaParcelamento.Count = 0 Then Exit Sub

            ' Opened here so that the DELETE, every INSERT and the comment calls below share one
            ' commit or rollback.
            tm.BeginTransaction()

            ' The search for free numbers always starts at 1, so gaps left by the delete or by
            ' older rows can be reused.
            numComissao = 1

            strSQL.AppendLine("DELETE FROM ControleComissao")
            strSQL.AppendLine(String.Format(" WHERE Empresa_ctrc   = {0}", listaParcelamento(0).Empresa_ctrc))
            strSQL.AppendLine(String.Format(" And Obra_ctrc        = '{0}'", Replace(Trim(listaParcelamento(0).Obra_ctrc), "'", "''")))
            strSQL.AppendLine(String.Format(" AND NumVend_ctrc     = {0}", listaParcelamento(0).NumVend_ctrc))
            strSQL.AppendLine(String.Format(" AND CodPes_ctrc     = {0}", listaParcelamento(0).CodPes_ctrc))
            ' The list is rebuilt from parsed integers, so only digits and separators reach the IN
            ' clause; for example, "3, 5,7" becomes "3, 5, 7".
            strSQL.AppendLine(String.Format(" AND NumComissao_ctrc IN ( {0} );", MontarListaNumerosComissao(idsNumComissao)))

            controleComissao.ExecuteSql(strSQL.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

            strSQL.Clear()

            '--> Iniciar processo de inserir novos registros
            '--> Iniciar processo de inserir novos registros
            For Each item As ControleComissaoInfo In listaParcelamento
                ' The helper returns True when no row uses the number, so this loop only advances
                ' past numbers already taken for this item's key. For example, with rows 1 and 2
                ' left, the first item gets 3.
                While Not NumeroComissaoExisteNoRecordSet(numComissao, item)
                    numComissao += 1
                End While
                ' The INSERT is positional: each value appended below must stay in the same order
                ' as the 30 columns listed here, or data lands in the wrong column.
                strSQL.AppendLine()
                strSQL.AppendLine("INSERT INTO ControleComissao (")
                strSQL.AppendLine("    Empresa_ctrc, CodPes_ctrc, Obra_ctrc, NumVend_ctrc, NumComissao_ctrc, CodCargo_ctrc, ValComissao_ctrc, DataPgto_ctrc,")
                strSQL.AppendLine("    PorcentVenda_ctrc, Status_ctrc, GerarProcesso_ctrc, NumProc_ctrc, DataLiberacao_ctrc, UsrLiberacao_ctrc, UsrPagou_ctrc, ")
                strSQL.AppendLine("    UsrCancelou_ctrc, DataCancelou_ctrc, Obs_ctrc, Anexos_ctrc, EmpresaProc_ctrc, ObraProc_ctrc, DataAcrescimo_ctrc, UsrAcrescimo_ctrc, ")
                strSQL.AppendLine("    ValAcrescimo_ctrc, DataDesconto_ctrc, UsrDesconto_ctrc, ValDesconto_ctrc, PgtoDireto_ctrc, TipoLanc_ctrc, DataPrevPgto_ctrc")
                strSQL.AppendLine("    ) ")
                strSQL.AppendLine(String.Format("VALUES ( {0}, ", item.Empresa_ctrc))
                strSQL.AppendLine(String.Format(" {0}, ", item.CodPes_ctrc))
                strSQL.AppendLine(String.Format(" '{0}', ", Replace(item.Obra_ctrc, "'", "''")))
                strSQL.AppendLine(String.Format(" {0}, ", item.NumVend_ctrc))
                strSQL.AppendLine(String.Format(" {0}, ", numComissao.ToString()))
                If Not String.IsNullOrEmpty(Trim(item.CodCargo_ctrc)) Then
                    strSQL.AppendLine(String.Format(" '{0}', ", Replace(item.CodCargo_ctrc, "'", "''")))
                Else
                    strSQL.AppendLine(" NULL, ")
                End If
                ' ToString follows the current culture, so a value shown as 1500,75 is written as
                ' 1500.75 to form a valid SQL number.
                strSQL.AppendLine(String.Format(" {0}, ", item.ValComissao_ctrc.ToString().Replace(",", ".")))
                strSQL.AppendLine(" NULL, ") ' Data pagamento foi retirada

                ' PorcentVenda_ctrc is compared as text; only when its trimmed text is exactly "0"
                ' is the column written as NULL.
                If Trim(item.PorcentVenda_ctrc) <> "0" Then
                    strSQL.AppendLine(String.Format(" {0}, ", item.PorcentVenda_ctrc.ToString().Replace(",", ".")))
                Else
                    strSQL.AppendLine(" NULL, ")
                End If

                strSQL.AppendLine(String.Format(" {0}, ", item.Status_ctrc))
                strSQL.AppendLine(String.Format(" {0}, ", item.GerarProcesso_ctrc))
                strSQL.AppendLine(" NULL, ")
                ' Only status 1 stamps DataLiberacao_ctrc and UsrLiberacao_ctrc with the current
                ' time and usrLogin; any other status leaves both NULL.
                If item.Status_ctrc = 1 Then
                    strSQL.AppendLine(String.Format(" {0}, ", FormatarDataBD(Now, False)))
                    strSQL.AppendLine(String.Format(" '{0}', ", Replace(usrLogin, "'", "''")))
                Else
                    strSQL.AppendLine(" NULL, ")
                    strSQL.AppendLine(" NULL, ")
                End If

                ' These three NULLs fill UsrPagou_ctrc, UsrCancelou_ctrc and DataCancelou_ctrc, so
                ' a new installment starts unpaid and not cancelled.
                strSQL.AppendLine(" NULL, ")
                strSQL.AppendLine(" NULL, ")
                strSQL.AppendLine(" NULL, ")

                If Not String.IsNullOrEmpty(Trim(item.Obs_ctrc)) Then
                    strSQL.AppendLine(String.Format(" '{0}', ", Replace(item.Obs_ctrc, "'", "''")))
                Else
                    strSQL.AppendLine(" NULL, ")
                End If

                ' These fill Anexos_ctrc, EmpresaProc_ctrc and ObraProc_ctrc.
                strSQL.AppendLine(" NULL, ")
                strSQL.AppendLine(" NULL, ")
                strSQL.AppendLine(" NULL, ")

                ' The date and user of the addition are stamped with now and usrLogin only when
                ' the amount is positive; the amount itself is always written, even when it is
                ' zero.
                If item.ValAcrescimo_ctrc > 0 Then
                    strSQL.AppendLine(String.Format(" {0}, ", FormatarDataBD(Now, False)))
                    strSQL.AppendLine(String.Format(" '{0}', ", Replace(usrLogin, "'", "''")))
                Else
                    strSQL.AppendLine(" NULL, ")
                    strSQL.AppendLine(" NULL, ")
                End If
                strSQL.AppendLine(String.Format(" {0}, ", item.ValAcrescimo_ctrc.ToString().Replace(",", ".")))

                ' Same rule as the addition: the stamp only when the discount is above zero.
                If item.ValDesconto_ctrc > 0 Then
                    strSQL.AppendLine(String.Format(" {0}, ", FormatarDataBD(Now, False)))
                    strSQL.AppendLine(String.Format(" '{0}', ", Replace(usrLogin, "'", "''")))
                Else
                    strSQL.AppendLine(" NULL, ")
                    strSQL.AppendLine(" NULL, ")
                End If
                strSQL.AppendLine(String.Format(" {0}, ", item.ValDesconto_ctrc.ToString().Replace(",", ".")))

                strSQL.AppendLine(String.Format(" {0}, ", item.PgtoDireto_ctrc))
                strSQL.AppendLine(String.Format(" {0}, ", item.TipoLanc_ctrc))
                ' The last value has no trailing comma, and the closing parenthesis follows on the
                ' next line.
                strSQL.AppendLine(String.Format(" {0} ", FormatarDataBD(item.DataPrevPgto_ctrc, False)))
                strSQL.AppendLine(" )")

                controleComissao.ExecuteSql(strSQL.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

                ' The builder is reused, so it is cleared after each INSERT to keep statements
                ' from piling up.
                strSQL.Clear()

                ' The note records the values of the new row, not of the deleted ones. The
                ' addition and discount dates and users come from the item as received, not from
                ' the now/usrLogin stamps written above.
                strDesc = ""
                strDesc = "Esta comissão é resultado do parcelamento da(s) comissão(ões) abaixo:" & vbCrLf
                strDesc += "****** Comissão(ões) selecionada(s) ******"
                strDesc += vbCrLf & vbCrLf & "Empresa: " & item.Empresa_ctrc & "; "
                strDesc += "Obra: " & item.Obra_ctrc & "; "
                strDesc += "Nº Venda: " & item.NumVend_ctrc & "; "
                strDesc += "Nº Comissão: " & numComissao & "; "
                ' The "Standard" format gives thousands separators and two decimals in the current
                ' culture.
                strDesc += "Valor Comissão: " & Format(item.ValComissao_ctrc, "Standard") & "; "
                strDesc += "Valor Acréscimo: " & Format(item.ValAcrescimo_ctrc, "Standard") & "; "
                strDesc += "Valor Desconto: " & Format(item.ValDesconto_ctrc, "Standard") & "; "
                If item.ValAcrescimo_ctrc > 0 Then
                    strDesc += "Usuário Acréscimo: " & Trim(item.UsrAcrescimo_ctrc) & "; "
                    strDesc += "Data Acréscimo: " & item.DataAcrescimo_ctrc & "; "
                End If
                If item.ValDesconto_ctrc > 0 Then
                    strDesc += "Usuário Desconto: " & Trim(item.UsrDesconto_ctrc) & "; "
                    strDesc += "Data Desconto: " & item.DataDesconto_ctrc & "; "
                End If

                strDesc += vbCrLf

                If Trim(strDesc) <> "" Then

                    ' The key uses the newly assigned numComissao, the same number the note text
                    ' above shows.
                    ComentEstatCom = item.Obra_ctrc & "-" & item.NumVend_ctrc & "-" & numComissao & "-" & item.CodPes_ctrc

                    ' The comment key is uppercased, so a work code "ab01", sale 12, number 3 and
                    ' person 40 give "CTRLCOMISSAO AB01-12-3-40". AtualizarVinculos is called next
                    ' with the same key and company.
                    objGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("CTRLCOMISSAO " & ComentEstatCom), strDesc, Now, usrLogin, item.Empresa_ctrc, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

                    objGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("CTRLCOMISSAO " & ComentEstatCom), CStr(item.Empresa_ctrc), True)

                End If

                ' Advancing past the number just inserted means the next item's search starts
                ' above it rather than finding it taken.
                numComissao += 1

            Next

            tm.CommitTransaction()

        Catch ex As Exception
            ' Any failure in the delete, an insert or a comment call undoes the whole split; Throw
            ' then passes the original exception on unchanged.
            tm.RollbackTransaction()
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Splits on commas, trims each part and parses it with the invariant culture. Any blank or
    ''' non-integer part, including an empty input, makes Integer.Parse throw before any SQL runs.
    ''' </summary>
    Private Function MontarListaNumerosComissao(ByVal ids As String) As String
        Dim numeros As New List(Of String)
        For Each parte As String In ids.Split(","c)
            numeros.Add(Integer.Parse(parte.Trim(), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(", ", numeros)
    End Function

    ''' <summary>
    ''' Looks for a row with this number under the given row's company, work, sale and person. It
    ''' returns rs.EOF, so the result is True when the number is free and False when it is used.
    ''' </summary>
    Private Function NumeroComissaoExisteNoRecordSet(ByVal intNumeroComissao As Integer, ByVal controleComissaoInfo As ControleComissaoInfo) As Boolean

        Dim strSQL As New StringBuilder
        Dim controleComissao As New ControleComissao
        Dim rs As Recordset = New RecordsetClass
        Try

            strSQL.AppendLine("SELECT NumComissao_ctrc ")
            strSQL.AppendLine(" From ControleComissao")
            strSQL.AppendLine(String.Format(" Where Empresa_ctrc = {0}", controleComissaoInfo.Empresa_ctrc))
            strSQL.AppendLine(String.Format(" And Obra_ctrc        = '{0}'", Replace(controleComissaoInfo.Obra_ctrc, "'", "''")))
            strSQL.AppendLine(String.Format(" AND NumVend_ctrc     = {0}", controleComissaoInfo.NumVend_ctrc))
            strSQL.AppendLine(String.Format(" AND CodPes_ctrc     = {0}", controleComissaoInfo.CodPes_ctrc))
            strSQL.AppendLine(String.Format(" AND NumComissao_ctrc = {0}", intNumeroComissao))
            rs = controleComissao.ExecuteSql(strSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            Return rs.EOF

        Catch ex As Exception
            Throw ex
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Inserts the distribution rows and then the installment rows inside one transaction, so a
    ''' failure in either list rolls back both. The lists are passed ByRef but are only read.
    ''' </summary>
    Public Sub InserirParcelamento(ByRef listaParcelamento As List(Of ComissaoParcelamentoInfo), ByRef listaDistribuicao As List(Of ComissaoDistribuicaoInfo))

        Dim tm As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

        Dim CtrlEloParcelamento As New ComissaoParcelamento
        Dim CtrlEloDistribuicao As New ComissaoDistribuicao
        Dim strSQL As New StringBuilder

        Try

            tm.BeginTransaction()

            For Each item As ComissaoDistribuicaoInfo In listaDistribuicao
                CtrlEloDistribuicao.Insert(item)
            Next

            For Each item As ComissaoParcelamentoInfo In listaParcelamento
                CtrlEloParcelamento.Insert(item)
            Next

            tm.CommitTransaction()

        Catch ex As Exception
            tm.RollbackTransaction()
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Removes a work's link to a commission, but only the row registered by the given user; other
    ''' users' rows for the same commission and work stay.
    ''' </summary>
    Public Sub ExcluirObraComissao(ByVal NumCom As Integer, ByVal Obra As String, _
                                   ByVal Empresa As Integer, ByVal Usuario As String)

        Dim CtrlComissao As New ComissaoObra
        Dim strSQL As New StringBuilder

        Try

            strSQL.AppendLine("DELETE From ComissaoObra")
            strSQL.AppendLine(String.Format("Where NumCom_cob = {0}", NumCom))
            strSQL.AppendLine(String.Format(" And Obra_cob = '{0}'", Replace(Obra, "'", "''")))
            strSQL.AppendLine(String.Format(" And Empresa_cob = {0}", Empresa))
            strSQL.AppendLine(String.Format(" And UsrCad_cob = '{0}'", Replace(Usuario, "'", "''")))
            CtrlComissao.ExecuteSql(strSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex

        Finally


        End Try

    End Sub

    ''' <summary>
    ''' Lists the units of every work the user is linked to in ObrUsr, limited to works whose status
    ''' is below 1 or equal to 3. DISTINCT collapses duplicate rows that the joins can produce.
    ''' </summary>
    Public Function ConsultarUnidadesPorEmpresaEUsuario(ByVal strUsr As String) As Recordset

        Dim strSQL As New StringBuilder
        Dim UnidadePer As New UnidadePer

        Try

            strSQL.AppendLine("SELECT DISTINCT ")
            strSQL.AppendLine("	Empresa_unid, ")
            strSQL.AppendLine("	Obra_unid, ")
            strSQL.AppendLine("	Prod_unid, ")
            strSQL.AppendLine("	Descricao_psc, ")
            strSQL.AppendLine("	NumPer_unid, ")
            strSQL.AppendLine("	Identificador_unid, ")
            strSQL.AppendLine("	descr_obr, ")
            strSQL.AppendLine("	Desc_emp, ")
            strSQL.AppendLine("	Codigo_Unid, ")
            strSQL.AppendLine("	PorcentComissao_unid ")

            strSQL.AppendLine(" FROM UnidadePer ")

            ' Joining on company and work together keeps a work code from matching a different
            ' company's work.
            strSQL.AppendLine(" INNER JOIN ObrUsr ON ObrUsr.emp_uo = UnidadePer.Empresa_unid AND ObrUsr.Obr_uo = UnidadePer.Obra_unid ")

            strSQL.AppendLine(" INNER JOIN Obras ON ObrUsr.obr_uo = Obras.cod_obr ")
            strSQL.AppendLine("    AND ObrUsr.Emp_uo = Obras.Empresa_obr ")

            strSQL.AppendLine(" INNER JOIN Empresas ON ObrUsr.Emp_uo = Empresas.Codigo_emp ")
            strSQL.AppendLine(" INNER JOIN PrdSrv ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid ")

            strSQL.AppendLine(String.Format(" WHERE ObrUsr.usr_uo = '{0}' ", Replace(strUsr, "'", "''")))
            strSQL.AppendLine("    AND (Obras.status_obr < 1 ")
            strSQL.AppendLine("    OR Obras.status_obr = 3)")

            Return UnidadePer.LoadSqlRecordset(strSQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Function

    ''' <summary>
    ''' Returns the next commission number for one sale and person: the highest current number plus
    ''' one, or 1 when the sale has none. For example, numbers 1, 2 and 5 give 6.
    ''' </summary>
    Public Function RetornaMaxValorControleComissao(ByVal Empresa As Integer, _
                                                    ByVal CodPessoa As Integer, _
                                                    ByVal Obra As String, _
                                                    ByVal NumVenda As Integer) As Integer

        Dim strSQL As New StringBuilder
        Dim controleComissao As New ControleComissao
        Dim rs As Recordset = New RecordsetClass

        Try

            strSQL.AppendLine("Select MAX(NumComissao_ctrc) As Max ")
            strSQL.AppendLine("       From ControleComissao")
            strSQL.AppendLine(String.Format("       Where Empresa_ctrc = {0}", Empresa))
            strSQL.AppendLine(String.Format("           And CodPes_ctrc  = {0}", CodPessoa))
            strSQL.AppendLine(String.Format("          And Obra_ctrc    = '{0}'", Replace(Obra, "'", "''")))
            strSQL.AppendLine(String.Format("          And NumVend_ctrc = {0}", NumVenda))
            ' With GROUP BY, a key that has no rows yields no row at all, so EOF is True and 1 is
            ' returned; without it, MAX would return a single NULL row.
            strSQL.AppendLine("        GROUP BY Empresa_ctrc, CodPes_ctrc, Obra_ctrc, NumVend_ctrc")
            rs = controleComissao.ExecuteSql(strSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            If Not rs.EOF Then
                Return rs.Fields("max").Value + 1
            Else
                Return 1
            End If

        Catch ex As Exception
            Throw ex
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Copies the row numbered NumComissao into a new row numbered novoNumComissao, with
    ''' ValorComissao replacing the value. All other listed columns are copied as they are. If no
    ''' source row matches, nothing is inserted and no error is raised.
    ''' RetornaMaxValorControleComissao gives a number not yet used for the key.
    ''' </summary>
    Public Sub InserirRegistroControleComissao(ByVal Empresa As Integer, _
                                               ByVal CodPessoa As Integer, _
                                               ByVal Obra As String, _
                                               ByVal NumVenda As Integer, _
                                               ByVal NumComissao As Integer, _
                                               ByVal novoNumComissao As Integer, _
                                               ByVal ValorComissao As Double)
        Dim controleComissao As New ControleComissao
        Dim strSQL As New StringBuilder

        Try


            strSQL.AppendLine("INSERT INTO ControleComissao (Empresa_ctrc, CodPes_ctrc, Obra_ctrc, NumVend_ctrc, NumComissao_ctrc, CodCargo_ctrc, ValComissao_ctrc, DataPgto_ctrc,")
            strSQL.AppendLine("       PorcentVenda_ctrc, Status_ctrc, GerarProcesso_ctrc, NumProc_ctrc, DataLiberacao_ctrc, UsrPagou_ctrc, UsrCancelou_ctrc, DataCancelou_ctrc, Obs_ctrc,")
            strSQL.AppendLine("       Anexos_ctrc, EmpresaProc_ctrc, ObraProc_ctrc, DataAcrescimo_ctrc, UsrAcrescimo_ctrc, ValAcrescimo_ctrc, DataDesconto_ctrc, UsrDesconto_ctrc,")
            strSQL.AppendLine("       ValDesconto_ctrc, PgtoDireto_ctrc, TipoLanc_ctrc, EmpresaBanco_ctrc, NumeroBanco_ctrc, ContaBanco_ctrc, DataPrevPgto_ctrc)")
            ' The new number and value are the only computed values in the SELECT; the
            ' comma-to-dot swap makes the Double valid in SQL text under a comma-decimal culture.
            strSQL.AppendLine(String.Format("Select Empresa_ctrc, CodPes_ctrc, Obra_ctrc, NumVend_ctrc, {0}, CodCargo_ctrc, {1}, DataPgto_ctrc,", novoNumComissao, ValorComissao.ToString().Replace(",", ".")))
            strSQL.AppendLine("       PorcentVenda_ctrc, Status_ctrc, GerarProcesso_ctrc, NumProc_ctrc, DataLiberacao_ctrc, UsrPagou_ctrc, UsrCancelou_ctrc, DataCancelou_ctrc, Obs_ctrc,")
            strSQL.AppendLine("       Anexos_ctrc, EmpresaProc_ctrc, ObraProc_ctrc, DataAcrescimo_ctrc, UsrAcrescimo_ctrc, ValAcrescimo_ctrc, DataDesconto_ctrc, UsrDesconto_ctrc,")
            strSQL.AppendLine("       ValDesconto_ctrc, PgtoDireto_ctrc, TipoLanc_ctrc, EmpresaBanco_ctrc, NumeroBanco_ctrc, ContaBanco_ctrc, DataPrevPgto_ctrc")
            strSQL.AppendLine("From ControleComissao")
            strSQL.AppendLine(String.Format("Where Empresa_ctrc = {0}", Empresa))
            strSQL.AppendLine(String.Format("       And CodPes_ctrc = {0}", CodPessoa))
            strSQL.AppendLine(String.Format("       And Obra_ctrc ='{0}'", Replace(Obra, "'", "''")))
            strSQL.AppendLine(String.Format("       And NumVend_ctrc = {0}", NumVenda))
            strSQL.AppendLine(String.Format("       And NumComissao_ctrc = {0}", NumComissao))
            controleComissao.ExecuteSql(strSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Metodo criado para alterar os dados do controle comissão
    ''' </summary>
    ''' <param name="valComissao">Valor do recibo</param>
    ''' <param name="DataPgto">Data de pagamento</param>
    ''' <param name="Usuario">Usuário que efetuou o pagamento</param>
    ''' <param name="NumRecibo">Numero do recibo</param>
    ''' <param name="Empresa">Número da empresa</param>
    ''' <param name="CodPessoa">Codigo da Pessoa</param>
    ''' <param name="Obra">Codigo da Obra</param>
    ''' <param name="NumVend">Numero Vend</param>
    ''' <param name="NumComissao">Numero Comissao</param>
    ''' <remarks>Atributos que são alterados: Status_ctrc - ValComissao_ctrc - ValAcrescimo_ctrc - ValDesconto_ctrc - DataPgto_ctrc - UsrPagou_ctrc - NumRecibo_ctrc </remarks>
    Public Sub AtualizarReciboControleComissao(ByVal valComissao As Double, ByVal DataPgto As Date?, ByVal Usuario As String, _
                                               ByVal NumRecibo As Double, ByVal Empresa As Integer, _
                                               ByVal CodPessoa As Integer, ByVal Obra As String, _
                                               ByVal NumVend As Integer, ByVal NumComissao As Integer)

        Dim ControleComissao As New ControleComissao

        Dim ssql As New StringBuilder

        Try

            ' Marks one commission with status 2, zeroes its addition and discount, and writes the
            ' paid value, payment date, paying user and receipt number.
            ssql.AppendLine("UPDATE ControleComissao ")
            ssql.AppendLine("   SET Status_ctrc      = 2")
            ssql.AppendLine("    , ValAcrescimo_ctrc = 0")
            ssql.AppendLine("    , ValDesconto_ctrc  = 0")

            ssql.AppendLine(String.Format("    , valComissao_ctrc  = {0} ", valComissao.ToString().Replace(",", ".")))
            ' DataPgto must have a value; reading .Value of an empty nullable throws
            ' InvalidOperationException before the UPDATE runs.
            ssql.AppendLine(String.Format("    , DataPgto_ctrc     = {0}", FormatarDataBD(DataPgto.Value, False)))
            ssql.AppendLine(String.Format("	, UsrPagou_ctrc     = '{0}'", Replace(Usuario, "'", "''")))
            ssql.AppendLine(String.Format("    , NumRecibo_ctrc    = {0}", NumRecibo))
            ssql.AppendLine(String.Format("   WHERE  Empresa_ctrc = {0}", Empresa))
            ssql.AppendLine(String.Format("      And CodPes_ctrc = {0}", CodPessoa))
            ssql.AppendLine(String.Format("      And Obra_ctrc ='{0}'", Replace(Obra, "'", "''")))
            ssql.AppendLine(String.Format("      And NumVend_ctrc = {0}", NumVend))
            ssql.AppendLine(String.Format("     And NumComissao_ctrc = {0}", NumComissao))

            ControleComissao.ExecuteSql(ssql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

#End Region

#Region "[INTERFACE]"

    ''' <summary>
    ''' Lists the units linked to commission NumCom through ComissaoUnidadePer. Company, work and
    ''' product are each shown as "code - description" labels for display.
    ''' </summary>
    Public Function ConsultaComissaoUnidades(ByVal NumCom As Integer) As Recordset

        Dim strSQL As New StringBuilder
        Dim UnidadePer As New UnidadePer

        Try

            strSQL.AppendLine(" SELECT DISTINCT ")
            strSQL.AppendLine("	Empresa_unid, ")
            strSQL.AppendLine("	CAST(Codigo_emp AS VARCHAR) + ' - ' + Desc_emp AS Desc_emp, ")
            strSQL.AppendLine("	NumCom_cup, ")
            strSQL.AppendLine("	Obra_unid, ")
            strSQL.AppendLine("	cod_obr + ' - ' + descr_obr AS Descr_obr, ")
            strSQL.AppendLine("	Prod_unid, ")
            strSQL.AppendLine("	CAST(NumProd_psc AS VARCHAR) + ' - ' + Descricao_psc AS Descricao_psc, ")
            strSQL.AppendLine("	NumPer_unid, ")
            strSQL.AppendLine("	ComissaoUnidadePer.DataCad_cup, ")
            strSQL.AppendLine("	ComissaoUnidadePer.UsrCad_cup, ")
            strSQL.AppendLine("	Identificador_unid, ")
            strSQL.AppendLine("	Codigo_Unid, ")
            strSQL.AppendLine("	PorcentComissao_unid ")
            strSQL.AppendLine(" FROM UnidadePer ")
            ' Units are matched on company, product and unit number together, the three columns
            ' the link table stores.
            strSQL.AppendLine("  INNER JOIN ComissaoUnidadePer ON ComissaoUnidadePer.EmpresaUnid_cup = UnidadePer.Empresa_unid ")
            strSQL.AppendLine("	AND ComissaoUnidadePer.ProdUnid_cup = UnidadePer.Prod_unid AND ComissaoUnidadePer.NumPerUnid_cup = UnidadePer.NumPer_unid ")
            strSQL.AppendLine("  INNER JOIN Empresas ON Empresas.Codigo_emp = UnidadePer.Empresa_unid ")
            strSQL.AppendLine("  INNER JOIN Obras ON Obras.cod_obr = UnidadePer.Obra_unid AND Obras.Empresa_obr = UnidadePer.Empresa_unid ")
            strSQL.AppendLine("  INNER JOIN PrdSrv ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid ")
            strSQL.AppendLine(String.Format(" WHERE ComissaoUnidadePer.NumCom_cup = {0}", NumCom))
            Return UnidadePer.LoadSqlRecordset(strSQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Function

#End Region

End Class
