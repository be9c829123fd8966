' Builds and runs the DELETE statements that remove a sale's distratos and aditivos and its
' history snapshots, one table at a time. Each table has a Sub that runs the statement on that
' table's data object and a matching function that only returns the SQL text. The orchestrating
' methods call a permission check first and delete only when its Sucesso flag is set. The
' single-distrato path runs inside the thread's TransactionMgr; the SQL-returning paths only build
' a script and hand it back through a ByRef string or the return value. In every statement, single
' quotes in the obra text are doubled, so "O'B" is written as 'O''B'.
Imports System.Data.SqlClient
Imports System.Dynamic
Imports System.Runtime.InteropServices.Expando
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Interfaces.Contracts
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.[Enum]
Imports Talledex.UAU.Repositorio.Extensions
Imports UAUADODB
Partial Public Class GerVenda


#Region "Distrato Aditivo Venda"




    ''' <summary>
    ''' Returns the permission check's ResultadoExecucao unchanged. When Sucesso is false, nothing
    ''' is deleted and no transaction is opened. Any exception rolls back and is rethrown, so a
    ''' failure part way through leaves no partial delete or comment behind.
    ''' </summary>
    Public Function ExcluirDistratoAditivoDaVenda(empresa As Short, obra As String, numeroVenda As Integer, numeroHistorico As Integer, numeroDistrato As Integer, usuarioLogado As String, gravarComentario As Boolean) As ResultadoExecucao

        ' Takes the transaction manager bound to the current thread. The Begin, Commit and
        ' Rollback calls below all go through this one instance.
        Dim tm As TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

        Try

            ' Runs the permission check before the transaction is opened. The check's Mensagem is
            ' read again further down to tell a distrato from an aditivo.
            Dim resultadoExecucao = PodeExcluirDistratoAditivo(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)
            If resultadoExecucao.Sucesso Then
                ' The distrato delete, the optional history delete and the comment insert all run
                ' between this call and CommitTransaction.
                tm.BeginTransaction()
                ExcluirDistratoDeVenda(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)

                ' Continua set by the check means the history snapshot numeroHistorico is removed
                ' together with the distrato.
                If resultadoExecucao.Continua Then
                    ExcluirHistoricoDaVenda(empresa, obra, numeroVenda, numeroHistorico)
                End If

                ' The comment and the attachment refresh happen only on request. They run inside
                ' the same transaction, so a failure here also undoes the deletes.
                If gravarComentario Then
                    Dim anexo As New GerAnexo

                    Dim tipoDistratoAditivo As String

                    ' The kind is taken from the check's message text, not from the database. Any
                    ' message that contains "distrato" in any letter case gives "distrato"; every
                    ' other message gives "aditivo".
                    If InStr(resultadoExecucao.Mensagem.ToUpper(), "DISTRATO") > 0 Then
                        tipoDistratoAditivo = "distrato"
                    Else
                        tipoDistratoAditivo = "aditivo"
                    End If

                    ' For history 3 and distrato 2, the text reads "[Venda com distrato número : 3
                    ' - 2 excluído pelo usuário :  " followed by the user and "]".
                    Dim comentario As String = "[Venda com " & tipoDistratoAditivo & " número : " & numeroHistorico & " - " & numeroDistrato & " excluído pelo usuário :  " & usuarioLogado & "]"

                    ' The comment is filed under the group key "VENDAS " & venda & "-" & obra. For
                    ' sale 15 of obra "OB1", that is "VENDAS 15-OB1".
                    anexo.InserirComentario(GerAnexo.TipoComentario.Interna, "VENDAS " & numeroVenda & "-" & obra, comentario, Now, usuarioLogado, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo)

                    ' Both attachment views of the sale are refreshed, first the one for sales and
                    ' then the one for received sales.
                    AtualizarAnexosVendas(empresa, obra, numeroVenda, EnumAtualizarAnexo.Vendas)
                    AtualizarAnexosVendas(empresa, obra, numeroVenda, EnumAtualizarAnexo.VendasRecebidas)

                End If

                ' Reached only after every step above has succeeded.
                tm.CommitTransaction()
            End If

            Return resultadoExecucao

        Catch ex As Exception
            ' Runs for any exception, including one thrown by the permission check before
            ' BeginTransaction. The original exception is then rethrown.
            tm.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same decision as ExcluirDistratoAditivoDaVenda, but nothing runs against the database. The
    ''' statements go back to the caller in sql, and no comment is written.
    ''' </summary>
    Public Function ExcluirDistratoAditivoDaVendaSQL(empresa As Short, obra As String, numeroVenda As Integer, numeroHistorico As Integer, numeroDistrato As Integer, ByRef sql As String) As ResultadoExecucao

        Try

            Dim resultadoExecucao = PodeExcluirDistratoAditivo(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)
            ' Cleared before the check, so the caller gets an empty script whenever Sucesso is
            ' false.
            sql = String.Empty
            If resultadoExecucao.Sucesso Then
                sql = ExcluirDistratoDeVendaSQL(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)

                If resultadoExecucao.Continua Then
                    ' Joins the history delete with ";" after the distrato delete, so the history
                    ' rows are removed after the distrato rows when the script runs.
                    sql = sql & ";" & ExcluirHistoricoDaVendaSQL(empresa, obra, numeroVenda, numeroHistorico) & " "

                End If

            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sucesso is true only when no VendaDistrato row of the sale has EmpresaProc_vdd filled in.
    ''' Any such row blocks the delete, and each one is listed in the messages.
    ''' </summary>
    Public Function PodeExcluirTodosDistratosDeUmaVenda(empresa As Short, obra As String, numeroVenda As Integer) As ResultadoExecucao

        Dim rs As Recordset
        Dim vdd As New VendaDistrato
        Dim resultado As New ResultadoExecucao

        Try

            ' Rows come out ordered by Num_vdd, so the messages list the distratos in number
            ' order.
            Dim sql As String = String.Format(" SELECT EmpresaProc_vdd, ObraProc_vdd, NumProc_vdd, NumVhist_vdd, Num_vdd, TipoAditivo_vdd  " &
                                              "FROM   VendaDistrato " &
                                              "WHERE  EmpresaProc_vdd IS NOT NULL " &
                                              "    AND Empresa_vdd     =  {0} " &
                                              "    AND Obra_vdd        = '{1}'" &
                                              "    AND NumVend_vdd     =  {2} " &
                                              " ORDER BY VendaDistrato.Num_vdd ",
                                              empresa, Replace(obra, "'", "''"), numeroVenda)

            rs = vdd.ExecuteSql(sql)

            ' With an empty result set, the method returns Sucesso = True and adds no message.
            If rs.EOF Then
                resultado.Sucesso = True
            Else
                resultado.Sucesso = False
                Dim descricao As String = String.Empty
                ' The label is chosen once, from the first row's TipoAditivo_vdd: 0 gives
                ' "Distrato", anything else "Aditivo". That one label is then used for every row
                ' listed below.
                If Dbl(rs.Fields("TipoAditivo_vdd").Value) = 0 Then
                    descricao = "Distrato"
                Else
                    descricao = "Aditivo"
                End If
                ' A header naming the empresa, obra and sale, followed by a blank line, comes
                ' before the per-row details.
                resultado.AddMensagem("Existe(m) processo(s) de pagamento gerado para o distrato/aditivo na venda." &
                        vbCrLf & "Empresa: " & empresa &
                        vbCrLf & "Obra: " & obra &
                        vbCrLf & "Venda: " & numeroVenda & vbCrLf & vbCrLf)
                ' Each blocking row adds three messages: the history and distrato numbers, the
                ' process empresa, obra and number, and a dashed separator.
                While Not rs.EOF
                    resultado.AddMensagem(descricao & " número : " & rs.Fields("NumVhist_vdd").Value & " - " & rs.Fields("Num_vdd").Value)
                    resultado.AddMensagem("Processo empresa: " & rs.Fields("EmpresaProc_vdd").Value & " obra :" & rs.Fields("ObraProc_vdd").Value & " processo(s) : " & rs.Fields("NumProc_vdd").Value)
                    resultado.AddMensagem(" ---------------------------------------- ")
                    rs.MoveNext()
                End While
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Removes every distrato and aditivo of the sale, whatever their history or distrato number.
    ''' The script is returned in sql, and only after PodeExcluirTodosDistratosDeUmaVenda allows it.
    ''' When it does not, sql keeps whatever value the caller passed in.
    ''' </summary>
    Public Function ExcluirTodosDistratosAtitivosDeUmaVendaSQL(empresa As Short, obra As String, numeroVenda As Integer, ByRef sql As String) As ResultadoExecucao

        Dim anexo As GerAnexo

        Try

            ' The check blocks the whole sale when any of its distratos has a generated payment
            ' process.
            Dim resultado = PodeExcluirTodosDistratosDeUmaVenda(empresa, obra, numeroVenda)

            If resultado.Sucesso Then

                ' For obra "OB1" and sale 15, the key is "VENDADISTRATO2 OB1-15-%". It is handed
                ' to the attachment delete together with the empresa.
                Dim classeChave As String = String.Format("VENDADISTRATO2 {0}-{1}-%", obra, numeroVenda)

                anexo = New GerAnexo()

                ' The five tables keyed by the sale are cleared first and VendaDistrato itself
                ' last. Afterwards, the script is prefixed with "; " and the attachment-delete SQL
                ' is appended to it.
                sql = String.Format(" DELETE  FROM VendaDistratoCustaSeg WHERE Empresa_vdcs = {0} And Obra_vdcs = '{1}' AND NumVend_vdcs = {2};" &
                                    " DELETE  FROM VendaDistratoItens    WHERE Empresa_vdi  = {0} AND Obra_vdi  = '{1}' AND NumVend_vdi  = {2};" &
                                    " DELETE  FROM VendaDistratoParc     WHERE Empresa_vdp  = {0} AND Obra_vdp  = '{1}' AND NumVend_vdp  = {2};" &
                                    " DELETE  FROM VendaDistratoDesconto WHERE Empresa_vdc  = {0} AND Obra_vdc  = '{1}' AND NumVend_vdc  = {2};" &
                                    " DELETE  FROM VendaDistratoParcPgto WHERE Empresa_vdpp = {0} AND Obra_vdpp = '{1}' AND NumVend_vdpp = {2};" &
                                    " DELETE  FROM VendaDistrato         WHERE Empresa_vdd  = {0} AND Obra_vdd  = '{1}' AND NumVend_vdd  = {2} ",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         numeroVenda)


                'pode estar inserido em anexo, excluir se encontrar
                sql = "; " & sql & anexo.ExcluirAnexosRetornaSQL(classeChave, empresa)

            End If

            ' The check's result is returned whether or not the script was built, so callers must
            ' test Sucesso before running sql.
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns, without running it, a script that deletes every history snapshot of the sale across
    ''' all history numbers. The child tables are cleared first and VendaHist last.
    ''' </summary>
    Public Function ExcluirTodosHistoricosDeUmaVendaSQL(empresa As Short, obra As String, numeroVenda As Integer) As String

        Try
            ' The result is assigned through the function name. Each statement filters only on
            ' empresa, obra and sale number, with no history number, so all snapshots of the sale
            ' go.
            ExcluirTodosHistoricosDeUmaVendaSQL = String.Format(" DELETE FROM ItensVendaHist                   WHERE Empresa_Itvh   = {0} AND Obra_Itvh     = '{1}' AND NumVend_Itvh  = {2} ;" &
                                                                " DELETE FROM VendaClienteHist                 WHERE Empresa_vch    = {0} AND Obra_vch      = '{1}' AND NumVend_vch   = {2} ;" &
                                                                " DELETE FROM VendaImpostoHist                 WHERE Empresa_vimph  = {0} AND Obra_vimph    = '{1}' AND NumVend_vimph = {2} ;" &
                                                                " DELETE FROM VendaDescontoImpostoHist         WHERE Empresa_vdih   = {0} AND Obra_vdih     = '{1}' AND NumVend_vdih  = {2} ;" &
                                                                " DELETE FROM VinculoNotaVendaParcelaHist      WHERE Empresa_vnvp   = {0} AND ObraVend_vnvp = '{1}' AND NumVend_vnvp  = {2} ;" &
                                                                " DELETE FROM DescontoCondicionalVinculadoHist WHERE Empresa_dcvh   = {0} AND Obra_dcvh     = '{1}' AND NumVend_dcvh  = {2} ;" &
                                                                " DELETE FROM VendasLogParcHist                WHERE Empresa_vlp    = {0} AND Obra_Vlp      = '{1}' AND NumVen_Vlp    = {2} ;" &
                                                                " DELETE FROM ContasReceberHist                WHERE Empresa_prc    = {0} AND Obra_Prc      = '{1}' AND NumVend_prc   = {2} ;" &
                                                                " DELETE FROM RecebidasHist                    WHERE Empresa_rec    = {0} AND Obra_rec      = '{1}' AND NumVend_rec   = {2} ;" &
                                                                " DELETE FROM RecebePgtoDivHist                WHERE Empresa_Rpd    = {0} AND Obra_Rpd      = '{1}' AND NumVend_Rpd   = {2} ;" &
                                                                " DELETE FROM PlanoIndexadorHist               WHERE Empresa_pidxh  = {0} AND ObraVen_pidxh = '{1}' AND NumVen_pidxh  = {2} ;" &
                                                                " DELETE FROM VendasSeguroHist                 WHERE Empresa_vsegh  = {0} AND Obra_vsegh    = '{1}' AND NumVend_vsegh = {2} ;" &
                                                                " DELETE FROM VendaHist                        WHERE Empresa_vhist  = {0} AND Obra_vhist    = '{1}' AND NumVend_vhist = {2} ",
                                                                empresa, Replace(obra, "'", "''"), numeroVenda)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the statement from ExcluirVendaDistratoCustaSegSQL on a VendaDistratoCustaSeg object.
    ''' The sibling Subs below follow this same pattern for their own tables.
    ''' </summary>
    Public Sub ExcluirVendaDistratoCustaSeg(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer)

        Dim vend As New VendaDistratoCustaSeg

        Try
            vend.ExecuteSql(ExcluirVendaDistratoCustaSegSQL(empresa, obra, numVenda, numVhist, numeroDistrato))

        Catch ex As Exception
            Throw
        Finally
            ' Clears only this local reference. The object is otherwise left as it is.
            If Not vend Is Nothing Then vend = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Limits the delete to one distrato: sale, history number and distrato number must all match.
    ''' </summary>
    Public Function ExcluirVendaDistratoCustaSegSQL(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer) As String

        Try
            ' The distrato number goes into the NumVdd_ column here and in the other child tables.
            ' Only VendaDistrato itself stores it in Num_vdd.
            ExcluirVendaDistratoCustaSegSQL = String.Format(" DELETE FROM   VendaDistratoCustaSeg  " &
                                                             " WHERE  Empresa_vdcs  =  {0}" &
                                                             "    AND Obra_vdcs     = '{1}'" &
                                                             "    AND NumVend_vdcs  =  {2}" &
                                                             "    AND NumVhist_vdcs =  {3}" &
                                                             "    AND NumVdd_vdcs   =  {4}",
                                                             empresa, Replace(obra, "'", "''"), numVenda, numVhist, numeroDistrato)

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub ExcluirVendaDistratoItens(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer)

        Dim vend As New VendaDistratoItens

        Try
            vend.ExecuteSql(ExcluirVendaDistratoItensSQL(empresa, obra, numVenda, numVhist, numeroDistrato))

        Catch ex As Exception
            Throw
        Finally
            If Not vend Is Nothing Then vend = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Same filter as the CustaSeg statement. A tab character separates DELETE from FROM, and SQL
    ''' Server accepts it as whitespace.
    ''' </summary>
    Public Function ExcluirVendaDistratoItensSQL(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer) As String

        ExcluirVendaDistratoItensSQL = String.Format(" DELETE" & vbTab & "FROM   VendaDistratoItens " &
                                                             " WHERE  Empresa_vdi  =  {0} " &
                                                             "    AND Obra_vdi     = '{1}'" &
                                                             "    AND NumVend_vdi  =  {2} " &
                                                             "    AND NumVhist_vdi =  {3} " &
                                                             "    AND NumVdd_vdi   =  {4} ", empresa, Replace(obra, "'", "''"), numVenda, numVhist, numeroDistrato)

    End Function

    Public Sub ExcluirVendaDistratoParc(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer)

        Dim vdp As New VendaDistratoParc

        Try
            vdp.ExecuteSql(ExcluirVendaDistratoParcSQL(empresa, obra, numVenda, numVhist, numeroDistrato))

        Catch ex As Exception
            Throw
        Finally
            If Not vdp Is Nothing Then vdp = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Targets the parcel rows of one distrato by sale, history number and distrato number.
    ''' </summary>
    Public Function ExcluirVendaDistratoParcSQL(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer) As String

        ExcluirVendaDistratoParcSQL = String.Format(" DELETE FROM VendaDistratoParc " &
                                                            " WHERE  Empresa_vdp  =  {0} " &
                                                            "    AND Obra_vdp     = '{1}'" &
                                                            "    AND NumVend_vdp  =  {2} " &
                                                            "    AND NumVhist_vdp =  {3} " &
                                                            "    AND NumVdd_vdp   =  {4} ",
                                                        empresa, Replace(obra, "'", "''"), numVenda, numVhist, numeroDistrato)

    End Function

    Public Sub ExcluirVendaDistratoDesconto(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer)

        Dim vdd As New VendaDistratoDesconto

        Try
            vdd.ExecuteSql(ExcluirVendaDistratoDescontoSQL(empresa, obra, numVenda, numVhist, numeroDistrato))

        Catch ex As Exception
            Throw
        Finally
            If Not vdd Is Nothing Then vdd = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Targets the discount rows of one distrato, again with a tab after DELETE.
    ''' </summary>
    Public Function ExcluirVendaDistratoDescontoSQL(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer) As String

        ExcluirVendaDistratoDescontoSQL = String.Format(" DELETE" & vbTab & "FROM VendaDistratoDesconto " &
                                                                        " WHERE  Empresa_vdc  =  {0} " &
                                                                        "    AND Obra_vdc     = '{1}' " &
                                                                        "    AND NumVend_vdc  =  {2} " &
                                                                        "    AND NumVhist_vdc =  {3} " &
                                                                        "    AND NumVdd_vdc   =  {4} ", empresa, Replace(obra, "'", "''"), numVenda, numVhist, numeroDistrato)

    End Function

    Public Sub ExcluirVendaDistratoParcPgto(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer)

        Dim vdpp As New VendaDistratoParcPgto

        Try
            vdpp.ExecuteSql(ExcluirVendaDistratoParcPgtoSQL(empresa, obra, numVenda, numVhist, numeroDistrato))

        Catch ex As Exception
            Throw
        Finally
            If Not vdpp Is Nothing Then vdpp = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Targets the payment rows of the distrato's parcels, keyed the same way as the other child
    ''' tables.
    ''' </summary>
    Public Function ExcluirVendaDistratoParcPgtoSQL(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer) As String

        ExcluirVendaDistratoParcPgtoSQL = String.Format(" DELETE FROM VendaDistratoParcPgto " &
                                                            " WHERE  Empresa_vdpp   =  {0} " &
                                                            "    AND Obra_vdpp      = '{1}' " &
                                                            "    AND NumVend_vdpp   =  {2} " &
                                                            "    AND NumVhist_vdpp  =  {3} " &
                                                            "    AND NumVdd_vdpp    =  {4} ",
                                                            empresa, Replace(obra, "'", "''"), numVenda, numVhist, numeroDistrato)

    End Function

    Public Sub ExcluirVendaDistrato(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer)

        Dim vdd As New VendaDistrato

        Try
            vdd.ExecuteSql(ExcluirVendaDistratoSQL(empresa, obra, numVenda, numVhist, numeroDistrato))

        Catch ex As Exception
            Throw
        Finally
            If Not vdd Is Nothing Then vdd = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the distrato row itself. Here the distrato number is matched against Num_vdd, the
    ''' column the child tables reference as NumVdd_.
    ''' </summary>
    Public Function ExcluirVendaDistratoSQL(empresa As Short, obra As String, numVenda As Integer, numVhist As Integer, numeroDistrato As Integer) As String

        ' The filter covers the full key, so only the one distrato of that history snapshot is
        ' removed.
        ExcluirVendaDistratoSQL = String.Format(" DELETE FROM VendaDistrato " &
                                                        " WHERE  Empresa_vdd   =  {0} " &
                                                        "    AND Obra_vdd      = '{1}' " &
                                                        "    AND NumVend_vdd   =  {2} " &
                                                        "    AND NumVhist_vdd  =  {3} " &
                                                        "    AND Num_vdd       =  {4} ",
                                                        empresa, Replace(obra, "'", "''"), numVenda, numVhist, numeroDistrato)

    End Function


#End Region


#Region "Excluir Dados Historico"

    ''' <summary>
    ''' Deletes one history snapshot by running a delete per table, in order, on separate data
    ''' objects. The Sub opens no transaction itself. When it is called from
    ''' ExcluirDistratoAditivoDaVenda, it runs between that method's BeginTransaction and
    ''' CommitTransaction.
    ''' </summary>
    Public Sub ExcluirHistoricoDaVenda(empresa As Short, obra As String, numeroVenda As Integer, numeroHistorico As Integer)

        Try

            ' Item, client and tax rows of the snapshot go first, ahead of the links, logs,
            ' receivables and plans below.
            ExcluirItensVendaHist(empresa, obra, numeroVenda, numeroHistorico)
            ExcluirVendaClienteHist(empresa, obra, numeroVenda, numeroHistorico)
            ExcluirVendaImpostoHist(empresa, obra, numeroVenda, numeroHistorico)

            ExcluirVendaDescontoImpostoHist(empresa, obra, numeroVenda, numeroHistorico)
            ExcluirVinculoNotaVendaParcelaHist(empresa, obra, numeroVenda, numeroHistorico)
            ExcluirDescontoCondicionalVinculadoHist(empresa, obra, numeroVenda, numeroHistorico)

            ExcluirVendasLogParcHist(empresa, obra, numeroVenda, numeroHistorico)
            ExcluirContasReceberHist(empresa, obra, numeroVenda, numeroHistorico)
            ExcluirPlanoIndexadorHist(empresa, obra, numeroVenda, numeroHistorico)
            ExcluirVendasSeguroHist(empresa, obra, numeroVenda, numeroHistorico)
            ' The renegotiation parcels have no wrapper Sub, so their statement runs directly on a
            ' ParcelasCriadasNaRenegociacao object.
            Dim parcelasRenegociacao As New ParcelasCriadasNaRenegociacao
            parcelasRenegociacao.ExecuteSql(ExcluirParcelasCriadasNaRenegociacaoSQL(empresa, obra, numeroVenda, numeroHistorico))
            ExcluirControleComissaoHist(empresa, obra, numeroVenda, numeroHistorico)
            ' VendaHist is removed last, after every table that carries the same sale and history
            ' number.
            ExcluirVendaHist(empresa, obra, numeroVenda, numeroHistorico)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' This script also deletes from RecebidasHist and RecebePgtoDivHist and removes the parcels
    ''' created in renegotiation. ExcluirHistoricoDaVenda runs these steps too, so the two paths
    ''' remove the same set of rows. A table added to one must be added to the other.
    ''' </summary>
    Public Function ExcluirHistoricoDaVendaSQL(empresa As Short, obra As String, numeroVenda As Integer, numeroHistorico As Integer) As String

        Try

            ' The pieces are joined with ";" in the same order as the Sub above, with VendaHist
            ' again last. A trailing space ends the script so more text can be appended to it.
            ExcluirHistoricoDaVendaSQL = ExcluirItensVendaHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" & ExcluirVendaClienteHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" &
                                                                    ExcluirVendaImpostoHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" &
                                                                    ExcluirVendaDescontoImpostoHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" &
                                                                    ExcluirVinculoNotaVendaParcelaHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" &
                                                                    ExcluirDescontoCondicionalVinculadoHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" &
                                                                    ExcluirVendasLogParcHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" &
                                                                    ExcluirContasReceberHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" &
                                                                    ExcluirPlanoIndexadorHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" &
                                                                    ExcluirVendasSeguroHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" &
                                                                    ExcluirRecebidasHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" &
                                                                    ExcluirContasRecebePgtoDivHistSQL(empresa, obra, numeroVenda, numeroHistorico) &
                                                                    $"; {ExcluirParcelasCriadasNaRenegociacaoSQL(empresa, obra, numeroVenda, numeroHistorico)}" &
                                                                    ";" & ExcluirControleComissaoHistSQL(empresa, obra, numeroVenda, numeroHistorico) & ";" &
                                                                    ExcluirVendaHistSQL(empresa, obra, numeroVenda, numeroHistorico) & " "

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Removes a distrato simulation by deleting its history snapshot and then, on request, writing
    ''' an internal comment and refreshing both attachment views. No transaction is opened here.
    ''' </summary>
    Public Sub ExcluirDadosHistoricoSimulacao(empresa As Short, obra As String, numVenda As Integer, numeroHistorico As Integer, usuarioLogado As String, gravarComentario As Boolean)

        Try

            ' The history delete runs before the comment, so a failure in it means no comment is
            ' written.
            ExcluirHistoricoDaVenda(empresa, obra, numVenda, numeroHistorico)

            ' The comment text carries only the user, with no history number. It is filed under
            ' the same "VENDAS venda-obra" group key as in ExcluirDistratoAditivoDaVenda.
            If gravarComentario Then
                Dim anexo As New GerAnexo
                Dim comentario As String = "[Venda com Simulação de Distrato excluída pelo usuário :  " & usuarioLogado & "]"
                anexo.InserirComentario(GerAnexo.TipoComentario.Interna, "VENDAS " & numVenda & "-" & obra, comentario, Now, usuarioLogado, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo)

                AtualizarAnexosVendas(empresa, obra, numVenda, EnumAtualizarAnexo.Vendas)
                AtualizarAnexosVendas(empresa, obra, numVenda, EnumAtualizarAnexo.VendasRecebidas)

            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs ExcluirItensVendaHistSQL on an ItensVendaHist object. The following history Subs repeat
    ''' this shape for their own tables.
    ''' </summary>
    Public Sub ExcluirItensVendaHist(empresa As Short, obra As String, numVenda As Integer, numeroHistorico As Integer)

        Dim ivh As New ItensVendaHist

        Try
            ivh.ExecuteSql(ExcluirItensVendaHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            Throw
        Finally
            If Not ivh Is Nothing Then ivh = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Matches one snapshot by empresa, obra, sale and NumVhist_Itvh. Unlike
    ''' ExcluirTodosHistoricosDeUmaVendaSQL, it keeps the sale's other history numbers.
    ''' </summary>
    Public Function ExcluirItensVendaHistSQL(empresa As Short, obra As String, numVenda As Integer, numeroHistorico As Integer) As String

        ExcluirItensVendaHistSQL = String.Format(" DELETE FROM ItensVendaHist  " &
                                                 " WHERE  Empresa_Itvh  =  {0}" &
                                                 "    AND Obra_Itvh     = '{1}'" &
                                                 "    AND NumVend_Itvh  =  {2}" &
                                                 "    AND NumVhist_Itvh =  {3} ",
                                                 empresa, Replace(obra, "'", "''"), numVenda, numeroHistorico)

    End Function

    Public Sub ExcluirVendaClienteHist(empresa As Short, obra As String, numVenda As Integer, numeroHistorico As Integer)

        Dim vch As New VendaClienteHist

        Try
            vch.ExecuteSql(ExcluirVendaClienteHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            Throw
        Finally
            If Not vch Is Nothing Then vch = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the client rows of one snapshot, keyed by sale and history number.
    ''' </summary>
    Public Function ExcluirVendaClienteHistSQL(empresa As Short, obra As String, numVenda As Integer, numeroHistorico As Integer) As String

        ExcluirVendaClienteHistSQL = String.Format(" DELETE FROM VendaClienteHist " &
                                                   " WHERE  Empresa_vch  =  {0} " &
                                                   "    AND Obra_vch     = '{1}' " &
                                                   "    AND NumVend_vch  =  {2} " &
                                                   "    AND NumVhist_vch =  {3} ",
                                                        empresa, Replace(obra, "'", "''"), numVenda, numeroHistorico)

    End Function

    Public Sub ExcluirVendaImpostoHist(empresa As Short, obra As String, numVenda As Integer, numeroHistorico As Integer)

        Dim vih As New VendaImpostoHist

        Try
            vih.ExecuteSql(ExcluirVendaImpostoHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            Throw
        Finally
            If Not vih Is Nothing Then vih = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the tax rows of one snapshot. The extra spaces inside the literals have no effect on
    ''' the statement.
    ''' </summary>
    Public Function ExcluirVendaImpostoHistSQL(empresa As Short, obra As String, numVenda As Integer, numeroHistorico As Integer) As String

        ExcluirVendaImpostoHistSQL = String.Format(" DELETE FROM VendaImpostoHist   WHERE  Empresa_vimph  =  {0}    " &
                                                   " AND Obra_vimph     = '{1}'    " &
                                                   " AND NumVend_vimph  =  {2}    " &
                                                   " AND NumVhist_vimph =  {3} ",
                                                empresa, Replace(obra, "'", "''"), numVenda, numeroHistorico)

    End Function

    ''' <summary>
    ''' Runs ExcluirVinculoNotaVendaParcelaHistSQL on a VinculoNotaVendaParcelaHist object.
    ''' </summary>
    Public Sub ExcluirVinculoNotaVendaParcelaHist(empresa As Short, obra As String, numVenda As Integer, numeroHistorico As Integer)

        Dim nvph As New VinculoNotaVendaParcelaHist
        Try
            nvph.ExecuteSql(ExcluirVinculoNotaVendaParcelaHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            Throw
        Finally
            If Not nvph Is Nothing Then nvph = Nothing
        End Try

    End Sub

    Public Function ExcluirVinculoNotaVendaParcelaHistSQL(empresa As Short, obra As String, numVenda As Integer, numeroHistorico As Integer) As String

        ' In this table the obra column is ObraVend_vnvp rather than Obra_, and the filter
        ' otherwise matches the other history deletes.
        ExcluirVinculoNotaVendaParcelaHistSQL = String.Format(" DELETE FROM VinculoNotaVendaParcelaHist  WHERE  Empresa_vnvp   =  {0}    " &
                                                " AND ObraVend_vnvp  = '{1}'   " &
                                                " AND NumVend_vnvp   =  {2}    " &
                                                " AND NumVhist_vnvp  =  {3} ",
                                                 empresa, Replace(obra, "'", "''"), numVenda, numeroHistorico)

    End Function

#End Region

End Class
