' Builds SQL text for the commission, commission-model and hierarchy tables and runs it through
' repository objects such as ControleComissao, HierarquiaEstrutura, HierarquiaIntegrante and
' ComissaoDistribuicao. Most methods build one statement in a StringBuilder, run it once and
' rethrow any error. The ControleComissao status updates find a row by the same five key columns
' (company, person, obra, sale, commission number) and write Status_ctrc as 3 for cancel, 0 for
' reactivate and 2 for pay. Only the methods that take TransactionMgr.ThreadTransactionMgr run
' inside an explicit transaction, which they roll back on any failure.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text


Partial Public Class GerComissao

#Region "Incluckfil - Incorp. Lancercial"

    ''' <summary>
    ''' Returns the next free hierarchy code as the current maximum Cod_hrq plus one. For example,
    ''' if the highest code is 7, it returns 8.
    ''' </summary>
    Public Function RetornaMaxCodHrq() As Integer
        Dim stbSQL As New StringBuilder
        Dim objControleComissao As New ControleComissao
        Dim objRec As Recordset = New RecordsetClass
        Dim iCod As Integer

        Try
            stbSQL.AppendLine("Select MAX(Cod_hrq) As Max ")
            stbSQL.AppendLine("       From Hierarquia")

            objRec = objControleComissao.ExecuteSql(stbSQL.ToString)
            ' MAX over an empty table still returns one row, but its value is NULL, so the
            ' IsDBNull test is what gives 1 for an empty Hierarquia. The EOF test covers a
            ' recordset with no rows.
            If Not objRec.EOF AndAlso Not IsDBNull(objRec.Fields("max").Value) Then
                iCod = objRec.Fields("max").Value + 1
            Else
                iCod = 1
            End If

        Catch excpt As Exception
            Throw excpt
        End Try

        Return iCod

    End Function

    ''' <summary>
    ''' Copies every HierarquiaEstrutura and HierarquiaIntegrante row of hierarchy
    ''' codHrqParaCopiarInfo to codHrqNovo, keeping every other column. Each copy is an INSERT ...
    ''' SELECT run on the server, so no rows pass through this code. The two statements run
    ''' separately with no transaction around them.
    ''' </summary>
    Public Sub InserirEstrutIntegranteHrqDuplicada(ByVal codHrqParaCopiarInfo As Integer, ByVal codHrqNovo As Integer)
        Dim objControleComissao As New ControleComissao
        Dim stbSQL As New StringBuilder

        Try
            stbSQL.AppendLine("INSERT INTO HierarquiaEstrutura")
            stbSQL.AppendLine("(CodCargo_hqe, CodHrq_hqe, NumNivel_hqe, PodeAlterar_hqe)")
            ' Only the hierarchy code is replaced by the new one. Cargo, level and the alter flag
            ' come from the source rows as they are.
            stbSQL.AppendLine(String.Format("       Select CodCargo_hqe, {0}, NumNivel_hqe, PodeAlterar_hqe", codHrqNovo))
            stbSQL.AppendLine("       From HierarquiaEstrutura")
            stbSQL.AppendLine(String.Format("       Where CodHrq_hqe = {0}", codHrqParaCopiarInfo))

            objControleComissao.ExecuteSql(stbSQL.ToString)

            ' A fresh builder is needed because AppendLine only adds text. Reusing the old one
            ' would send the first INSERT again, joined to the second.
            stbSQL = New StringBuilder

            stbSQL.AppendLine("INSERT INTO HierarquiaIntegrante")
            stbSQL.AppendLine("(CodHrq_hqi, CodCargo_hqi, CodPes_hqi, CodHrqSuper_hqi, CodCargoSuper_hqi, CodPesSuper_hqi, Anexos_hqi)")
            ' The new code is written into both CodHrq_hqi and CodHrqSuper_hqi. The superior cargo
            ' and person columns are copied from the source rows unchanged.
            stbSQL.AppendLine(String.Format("       Select {0}, CodCargo_hqi, CodPes_hqi, {1}, CodCargoSuper_hqi, CodPesSuper_hqi, Anexos_hqi", codHrqNovo, codHrqNovo))
            stbSQL.AppendLine("       From HierarquiaIntegrante")
            stbSQL.AppendLine(String.Format("       Where CodHrq_hqi = {0}", codHrqParaCopiarInfo))

            objControleComissao.ExecuteSql(stbSQL.ToString)

        Catch excpt As Exception
            Throw excpt
        End Try

    End Sub

#End Region

#Region "Comissão de Imóveis - Alterar Estrutura de Multinível"

    ''' <summary>
    ''' Replaces a hierarchy's members and saves its cargo list in one transaction. It first deletes
    ''' all members and every structure row that is not referenced by ComissaoDistribuicao. Each
    ''' cargo in listaCargos is then updated if its row survived, or inserted if not, and every
    ''' person in listaPessoas is inserted. Any failure rolls back the deletes as well.
    ''' </summary>
    Public Sub AtualizarEstruturaMultinivelNao(ByRef listaCargos As List(Of HierarquiaEstruturaInfo), ByRef listaPessoas As List(Of HierarquiaIntegranteInfo), ByVal codHierarquia As Integer)
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim hierarquiaEstrutura As New HierarquiaEstrutura
        Dim hierarquiaIntegrante As New HierarquiaIntegrante
        Dim builder As New StringBuilder

        Try
            'delete das pessoas antes deles estarem sendo utilizados em montagem de comissão
            trans.BeginTransaction()

            ' The integrante DELETE and the estrutura DELETE are joined into one batch and sent in
            ' a single ExecuteSql call.
            builder.AppendLine("DELETE From HierarquiaIntegrante")
            builder.AppendLine(String.Format("Where CodHrq_hqi = {0}", codHierarquia))

            'somente deleta os cargos que não estao sendo usados
            builder.AppendLine(String.Format("Delete From HierarquiaEstrutura Where CodHrq_hqe = {0}", codHierarquia))
            ' The NOT EXISTS keeps any cargo that ComissaoDistribuicao references for this
            ' hierarchy. Such rows remain and are later updated instead of inserted.
            builder.AppendLine("And Not EXISTS(SELECT 1 FROM  ComissaoDistribuicao WHERE ")
            builder.AppendLine("ComissaoDistribuicao.CodHrq_cob = HierarquiaEstrutura.CodHrq_hqe")
            builder.AppendLine(" And ComissaoDistribuicao.CodCargo_cob = HierarquiaEstrutura.CodCargo_hqe)")

            hierarquiaEstrutura.ExecuteSql(builder.ToString)

            'Inserir/Atualizar cargo
            For Each hierarquiaEstruturaInfoTmp As HierarquiaEstruturaInfo In listaCargos
                ' Looks up the row by its key (cargo, hierarchy). RowCount then chooses between
                ' updating the kept row and inserting a new one.
                hierarquiaEstrutura.LoadByPrimaryKey(hierarquiaEstruturaInfoTmp.CodCargo_hqe, hierarquiaEstruturaInfoTmp.CodHrq_hqe)
                If hierarquiaEstrutura.RowCount > 0 Then
                    'Atualizar
                    hierarquiaEstrutura.Alter(hierarquiaEstruturaInfoTmp)
                Else
                    'Inserir
                    hierarquiaEstrutura.Insert(hierarquiaEstruturaInfoTmp)
                End If
            Next

            'Inserir pessoa
            For Each hierarquiaIntegranteInfoTmp As HierarquiaIntegranteInfo In listaPessoas
                ' Every person is inserted without checking for an existing row, because the batch
                ' above has already deleted all members of this hierarchy.
                hierarquiaIntegrante.Insert(hierarquiaIntegranteInfoTmp)
            Next

            'se tudo estiver OK, commit
            trans.CommitTransaction()

        Catch excpt As Exception
            ' Throw without an argument rethrows the original exception after rollback, keeping
            ' its stack trace.
            trans.RollbackTransaction()
            Throw
        End Try
    End Sub

#End Region

#Region "Cancelar Comissão"

    ''' <summary>
    ''' Marks one ControleComissao row as cancelled (status 3), recording who cancelled it, when,
    ''' and a note. DtCancelou must have a value, because .Value on an empty Nullable throws before
    ''' any SQL runs.
    ''' </summary>
    Sub AlterarStatusCancelarComissao(ByVal UsrCancelou As String, _
                           ByVal DtCancelou As Nullable(Of DateTime),
                           ByVal Obs As String,
                           ByVal Empresa As Integer, _
                           ByVal Obra As String, _
                           ByVal CodPessoa As Integer, _
                           ByVal NumVenda As Integer, _
                           ByVal NumComissao As Integer)

        Dim objControleComissao As New ControleComissao
        Dim stbSQL As New StringBuilder

        Try

            stbSQL.AppendLine("UPDATE ControleComissao")
            stbSQL.AppendLine("SET ")
            stbSQL.AppendLine("Status_ctrc = 3,")
            ' Single quotes in text values are doubled so that the value stays inside its SQL
            ' string literal. The same is done for Obs and Obra.
            stbSQL.AppendLine(String.Format("UsrCancelou_ctrc = '{0}',", Replace(UsrCancelou, "'", "''")))
            stbSQL.AppendLine(String.Format("DataCancelou_ctrc = {0},", MetodosGerais.FormatarDataBD(DtCancelou.Value)))
            stbSQL.AppendLine(String.Format("Obs_ctrc = '{0}'", Replace(Obs, "'", "''")))
            stbSQL.AppendLine(String.Format(" WHERE Empresa_ctrc = {0}", Empresa))
            stbSQL.AppendLine(String.Format(" AND CodPes_ctrc = {0}", CodPessoa))
            stbSQL.AppendLine(String.Format(" AND Obra_ctrc = '{0}'", Replace(Obra, "'", "''")))
            stbSQL.AppendLine(String.Format(" AND NumVend_ctrc = {0}", NumVenda))
            stbSQL.AppendLine(String.Format(" AND NumComissao_ctrc = {0}", NumComissao))


            'Executa o comando SQL
            objControleComissao.ExecuteSql(stbSQL.ToString)

        Catch excpt As Exception
            Throw excpt
        End Try

    End Sub

    ''' <summary>
    ''' Reactivates a commission by setting status 0 and clearing both the cancellation and the
    ''' release user and date. Only the note is written with new text.
    ''' </summary>
    Sub AlterarStatusReativarComissao(ByVal Obs As String,
                           ByVal Empresa As Integer,
                           ByVal Obra As String,
                           ByVal CodPessoa As Integer,
                           ByVal NumVenda As Integer,
                           ByVal NumComissao As Integer)

        Dim objControleComissao As New ControleComissao
        Dim stbSQL As New StringBuilder

        Try
            stbSQL.AppendLine("UPDATE ControleComissao")
            stbSQL.AppendLine("SET ")
            stbSQL.AppendLine("Status_ctrc = 0,")
            stbSQL.AppendLine("UsrCancelou_ctrc = NULL,")
            stbSQL.AppendLine("DataCancelou_ctrc = NULL,")
            stbSQL.AppendLine("DataLiberacao_ctrc = NULL,")
            stbSQL.AppendLine("UsrLiberacao_ctrc = NULL,")
            stbSQL.AppendLine(String.Format("Obs_ctrc = '{0}'", Replace(Obs, "'", "''")))
            stbSQL.AppendLine(String.Format(" WHERE Empresa_ctrc = {0}", Empresa))
            stbSQL.AppendLine(String.Format(" AND CodPes_ctrc = {0}", CodPessoa))
            stbSQL.AppendLine(String.Format(" AND Obra_ctrc = '{0}'", Replace(Obra, "'", "''")))
            stbSQL.AppendLine(String.Format(" AND NumVend_ctrc = {0}", NumVenda))
            stbSQL.AppendLine(String.Format(" AND NumComissao_ctrc = {0}", NumComissao))


            'Executa o comando SQL
            objControleComissao.ExecuteSql(stbSQL.ToString)

        Catch excpt As Exception
            Throw excpt
        End Try

    End Sub

    ''' <summary>
    ''' Marks a commission as paid (status 2) with the paying user, the payment date and the receipt
    ''' number. DataPgto must have a value for .Value to succeed.
    ''' </summary>
    Sub AlterarStatusPagarComissao(ByVal Usuario As String,
                           ByVal DataPgto As Nullable(Of DateTime),
                           ByVal NumRecibo As Double,
                           ByVal Empresa As Integer,
                           ByVal Obra As String,
                           ByVal CodPessoa As Integer,
                           ByVal NumVenda As Integer,
                           ByVal NumComissao As Integer)

        Dim objControleComissao As New ControleComissao
        Dim stbSQL As New StringBuilder

        Try
            stbSQL.AppendLine("UPDATE ControleComissao")
            stbSQL.AppendLine("SET ")
            stbSQL.AppendLine("Status_ctrc = 2,")
            stbSQL.AppendLine(String.Format("UsrPagou_ctrc = '{0}',", Replace(Usuario, "'", "''")))
            stbSQL.AppendLine(String.Format("DataPgto_ctrc = {0},", MetodosGerais.FormatarDataBD(DataPgto.Value)))
            stbSQL.AppendLine(String.Format("NumRecibo_ctrc = {0}", NumRecibo))
            stbSQL.AppendLine(String.Format(" WHERE Empresa_ctrc = {0}", Empresa))
            stbSQL.AppendLine(String.Format(" AND CodPes_ctrc = {0}", CodPessoa))
            stbSQL.AppendLine(String.Format(" AND Obra_ctrc = '{0}'", Replace(Obra, "'", "''")))
            stbSQL.AppendLine(String.Format(" AND NumVend_ctrc = {0}", NumVenda))
            stbSQL.AppendLine(String.Format(" AND NumComissao_ctrc = {0}", NumComissao))


            'Executa o comando SQL
            objControleComissao.ExecuteSql(stbSQL.ToString)

        Catch excpt As Exception
            Throw excpt
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the other status methods, this one builds no SQL. It hands the whole info object to
    ''' the repository's Alter, so whatever columns Alter writes come from info.
    ''' </summary>
    Public Sub StatusNaoLiberarComissao(ByVal info As ControleComissaoInfo)
        Dim repositorio As New ControleComissao()

        Try
            repositorio.Alter(info)
        Catch execao As Exception
            Throw execao
        End Try
    End Sub

#End Region

#Region "Processamento do Pgto da Comissão"

    ''' <summary>
    ''' Returns the ControleComissao rows for the given key whose EmpresaProc_ctrc is filled in.
    ''' Callers test whether the recordset is empty rather than receiving a Boolean.
    ''' </summary>
    Public Function ExisteProcPagComissao(ByVal Empresa As Integer,
                                          ByVal Obra As String,
                                          ByVal CodPessoa As Integer,
                                          ByVal NumVenda As Integer,
                                          ByVal NumComissao As Integer) As Recordset
        'porque foi pedido uma função onde verificasse se o registro existe e batesse em aplicativos?

        Dim stbSQL As New StringBuilder
        Dim objControleComissao As New ControleComissao
        Dim objRecordset As Recordset

        Try
            stbSQL.AppendLine("SELECT EmpresaProc_ctrc FROM ControleComissao")
            stbSQL.AppendLine(String.Format("WHERE Empresa_ctrc = {0}", Empresa))
            stbSQL.AppendLine(String.Format(" AND Obra_Ctrc = '{0}'", Replace(Obra, "'", "''")))
            stbSQL.AppendLine(String.Format(" AND NumVend_Ctrc = {0}", NumVenda))
            stbSQL.AppendLine(String.Format(" AND NumComissao_Ctrc = {0}", NumComissao))
            stbSQL.AppendLine(String.Format(" AND CodPes_Ctrc = {0} ", CodPessoa))
            ' Rows where EmpresaProc_ctrc is NULL are filtered out. So an empty result means
            ' either that no row matches the key or that no processing company is recorded for it.
            stbSQL.AppendLine(" AND NOT EmpresaProc_ctrc IS NULL")

            objRecordset = objControleComissao.LoadSqlRecordset(stbSQL.ToString)

        Catch
            Throw
        End Try

        Return objRecordset

    End Function

#End Region

#Region "Manutenção de Comissao"

    ''' <summary>
    ''' Inserts a commission model and returns its new Num_com. Padrao_com is always written as 0.
    ''' Optional dates become NULL when missing or equal to Date.MinValue.
    ''' </summary>
    Public Function InserirModeloComiss(ByVal desc As String,
                              ByVal dataCad As Nullable(Of Date),
                              ByVal usrCad As String,
                              ByVal dataInicio As Nullable(Of Date),
                              ByVal dataTermino As Nullable(Of Date),
                              ByVal faixaInicial As Nullable(Of Integer),
                              ByVal faixaFinal As Nullable(Of Integer),
                              ByVal excep As Int16,
                              ByVal status As Integer,
                              ByVal validTotComiss As Integer,
                              ByVal numCfc As Integer,
                              ByVal bloquearBonificacao As Integer) As Integer

        Dim comiss As New ControleComissao
        Dim stbSQL As New StringBuilder

        Try
            stbSQL.AppendLine("INSERT INTO Comissao")
            stbSQL.AppendLine("(Descr_com, Padrao_com, DataCad_com, UsrCad_com, ValidarTotComissao_com, NumCfc_com,")
            stbSQL.AppendLine("DataInicio_com, DataTermino_com, AtInat_com, FaixaInicial_com, FaixaFinal_com, Excepcional_com, BloquearBonificacao_com ")
            stbSQL.AppendLine(")")
            ' OUTPUT Inserted.Num_com makes the INSERT return a one-row recordset holding the
            ' generated number, which is read at the end of the method.
            stbSQL.AppendLine("OUTPUT Inserted.Num_com")
            stbSQL.AppendLine("VALUES")
            stbSQL.AppendLine("(")
            ' These values must stay in the same order as the column list above: description,
            ' Padrao, DataCad, UsrCad, ValidarTotComissao, NumCfc, then dates, status, range,
            ' Excepcional and BloquearBonificacao. The description goes through
            ' MetodosGerais.TrocarCaracteresEspeciais, while the user name has its quotes doubled.
            stbSQL.AppendLine(String.Format("'{0}', 0, {1}, '{2}', {3}, {4},", MetodosGerais.TrocarCaracteresEspeciais(desc), MetodosGerais.FormatarDataBD(dataCad.Value), Replace(usrCad, "'", "''"), validTotComiss, numCfc))
            ' IsNothing is true for a Nullable with no value. OrElse means the MinValue comparison
            ' is only made when a date is present.
            If IsNothing(dataInicio) OrElse dataInicio = Date.MinValue Then
                stbSQL.AppendLine("NULL,")
            Else
                stbSQL.AppendLine(String.Format("{0},", MetodosGerais.FormatarDataBD(dataInicio.Value)))
            End If
            If IsNothing(dataTermino) OrElse dataTermino = Date.MinValue Then
                stbSQL.AppendLine("NULL,")
            Else
                stbSQL.AppendLine(String.Format("{0},", MetodosGerais.FormatarDataBD(dataTermino.Value)))
            End If
            stbSQL.AppendLine(String.Format("{0},", status))
            ' The range pair depends on faixaInicial. If it is missing, both columns become NULL
            ' even when faixaFinal is set. Otherwise faixaFinal may still be NULL on its own; for
            ' example, 5 and Nothing give "5, NULL,".
            If IsNothing(faixaInicial) Then
                stbSQL.AppendLine("NULL, NULL,")
            Else
                stbSQL.AppendLine(String.Format("{0}, {1},", faixaInicial, If(faixaFinal.HasValue, CStr(faixaFinal.GetValueOrDefault()), "NULL")))
            End If
            stbSQL.AppendLine(String.Format("{0},", excep))
            stbSQL.AppendLine(String.Format("{0}", bloquearBonificacao))
            stbSQL.AppendLine(")")

            Return comiss.ExecuteSql(stbSQL.ToString).Fields("Num_com").Value

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Updates an existing model by Num_com with the same rules as InserirModeloComiss: Padrao_com
    ''' is forced to 0, MinValue or missing dates become NULL, and the range pair is tied to
    ''' faixaInicial.
    ''' </summary>
    Public Sub AtualizarModeloComiss(ByVal desc As String,
                              ByVal dataCad As Nullable(Of Date),
                              ByVal usrCad As String,
                              ByVal dataInicio As Nullable(Of Date),
                              ByVal dataTermino As Nullable(Of Date),
                              ByVal faixaInicial As Nullable(Of Integer),
                              ByVal faixaFinal As Nullable(Of Integer),
                              ByVal excep As Int16,
                              ByVal status As Integer,
                              ByVal validTotComiss As Integer,
                              ByVal numCfc As Integer,
                              ByVal numCom As Integer,
                              ByVal bloquearBonificacao As Integer)

        Dim stbSQL As New StringBuilder
        Dim comiss As New ControleComissao

        Try
            stbSQL.AppendLine("UPDATE Comissao")
            stbSQL.AppendLine("  SET ")
            stbSQL.AppendLine(String.Format("      Descr_com = '{0}', ", MetodosGerais.TrocarCaracteresEspeciais(desc)))
            stbSQL.AppendLine("      Padrao_com = 0, ")
            stbSQL.AppendLine(String.Format("      DataCad_com = {0}, ", MetodosGerais.FormatarDataBD(dataCad.Value)))
            stbSQL.AppendLine(String.Format("      UsrCad_com = '{0}', ", Replace(usrCad, "'", "''")))
            stbSQL.AppendLine(String.Format("      ValidarTotComissao_com = {0}, ", validTotComiss))
            stbSQL.AppendLine(String.Format("      BloquearBonificacao_com = {0}, ", bloquearBonificacao))
            stbSQL.AppendLine(String.Format("      NumCfc_com = {0}, ", numCfc))
            If IsNothing(dataInicio) OrElse dataInicio = Date.MinValue Then
                stbSQL.AppendLine("      DataInicio_com = NULL, ")
            Else
                stbSQL.AppendLine(String.Format("      DataInicio_com = {0}, ", MetodosGerais.FormatarDataBD(dataInicio.Value)))
            End If
            If IsNothing(dataTermino) OrElse dataTermino = Date.MinValue Then
                stbSQL.AppendLine("      DataTermino_com = NULL, ")
            Else
                stbSQL.AppendLine(String.Format("      DataTermino_com = {0}, ", MetodosGerais.FormatarDataBD(dataTermino.Value)))
            End If
            stbSQL.AppendLine(String.Format("      AtInat_com = {0}, ", status))
            If IsNothing(faixaInicial) Then
                stbSQL.AppendLine("      FaixaInicial_com = NULL, ")
                stbSQL.AppendLine("      FaixaFinal_com = NULL, ")
            Else
                stbSQL.AppendLine(String.Format("      FaixaInicial_com = {0}, ", faixaInicial))
                stbSQL.AppendLine(String.Format("      FaixaFinal_com = {0}, ", If(faixaFinal.HasValue, CStr(faixaFinal.GetValueOrDefault()), "NULL")))
            End If
            ' Excepcional_com is the last SET item, so it has no trailing comma before the WHERE
            ' clause.
            stbSQL.AppendLine(String.Format("      Excepcional_com = {0}", excep))
            stbSQL.AppendLine(String.Format("            WHERE Num_com = {0}", numCom))

            comiss.ExecuteSql(stbSQL.ToString)
        Catch
            Throw
        End Try

    End Sub

    Public Sub CancelarReativarComissao(ByVal bytStatus As Integer, ByVal lngCodPes As Integer, ByVal infoControleComissao As ControleComissaoInfo)
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim objControleComissao As New ControleComissao
        Dim stbSQL As New StringBuilder

        Try
            trans.BeginTransaction()

            'Executa o comando SQL
            objControleComissao.ExecuteSql(stbSQL.ToString)

            trans.CommitTransaction()

        Catch excpt As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Sub

#End Region

#Region "Rateio Comissão"

    ''' <summary>
    ''' Returns the sum of Valor_cob for Tipo_cob = 1 distribution rows of one commission and first
    ''' member. For example, rows of 100 and 50 give 150.
    ''' </summary>
    Function RetornarValorTotalFixoDistribuicaoComissao(ByVal numComissao As Integer,
                                                        ByVal codPrimeiroIntegrante As Integer) As Double

        Dim stbSQL As New StringBuilder
        Dim comissaoDistribuicao As New ComissaoDistribuicao

        Try
            ' ISNULL turns the NULL that SUM returns for no matching rows into 0, so CDbl below
            ' always gets a number.
            stbSQL.AppendLine("SELECT ISNULL(SUM(ComissaoDistribuicao.Valor_cob), 0) AS TotalFixo FROM ComissaoDistribuicao")
            stbSQL.AppendLine(String.Format("WHERE NumCom_cob = {0}", numComissao))
            stbSQL.AppendLine("AND Tipo_cob = 1")
            stbSQL.AppendLine(String.Format("AND CodPrimeiroIntegrante_cob = {0}", codPrimeiroIntegrante))

            comissaoDistribuicao.LoadFromSqlRepository(stbSQL.ToString)

            ' The total is read from the single result row that LoadFromSqlRepository placed in
            ' DefaultView.
            Return CDbl(comissaoDistribuicao.DefaultView.Fields("TotalFixo").Value)
        Catch
            Throw
        End Try
    End Function

#End Region

#Region "Data Prevista de Pagamento"

    ''' <summary>
    ''' Sets the expected payment date of one ControleComissao row. The row is found by the five key
    ''' fields taken from the info object; no other column is changed.
    ''' </summary>
    Sub AlterarDataPrevPgto(ByVal controleComissao As ControleComissaoInfo, ByVal dataPrevPgto As Date)

        Try
            Dim repController As New ControleComissao
            Dim strSql As String

            ' The multi-line interpolated literal keeps its line breaks and indentation inside the
            ' SQL. SQL treats these as whitespace.
            strSql = String.Format("UPDATE controlecomissao SET controlecomissao.DataPrevPgto_ctrc =  {0}
                    WHERE Empresa_ctrc = {1}
                    AND Obra_ctrc = '{2}'
                    AND NumVend_ctrc = {3}
                    AND NumComissao_ctrc = {4}
                    AND CodPes_ctrc = {5}",
                                    MetodosGerais.FormatarDataBD(dataPrevPgto),
                                    controleComissao.Empresa_ctrc,
                                    Replace(controleComissao.Obra_ctrc, "'", "''"),
                                    controleComissao.NumVend_ctrc,
                                    controleComissao.NumComissao_ctrc,
                                    controleComissao.CodPes_ctrc)

            repController.ExecuteSql(strSql)

        Catch
            Throw
        End Try
    End Sub

#End Region

End Class
