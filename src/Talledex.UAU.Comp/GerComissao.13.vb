' Builds and runs SQL for commission advances, the links between advances and commissions,
' commission-to-obra and unit rows, and the multilevel hierarchy tables. The two query methods add
' optional filters to a text command and return an ADO Recordset loaded through ControleComissao.
' The writers build INSERT, UPDATE or DELETE text and send it through ExecuteSql on a data-access
' object, or hand an Info object to that object's Insert or Alter. Values in the hand-built
' statements are written straight into the SQL text: strings have their quotes doubled and doubles
' get a point decimal separator. The methods that delete and rebuild sets of rows open the
' thread's TransactionMgr, commit at the end, and roll back and rethrow on any exception.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerComissao

    ''' <summary>
    ''' Returns one row per advance with its amount, the total already deducted from it, and its
    ''' date. Only advances whose company and obra pair has an ObrUsr row for usrLogado are
    ''' included.
    ''' </summary>
    Public Function ConsultaAdiantAbatimentPorData(codPessoa As Integer?, dataInicio As Date?, dataFim As Date?, usrLogado As String, Optional saldo As Boolean? = False) As Recordset

        Dim sqlComando As New StringBuilder
        Dim ControleComissao As New ControleComissao

        Try
            sqlComando.AppendLine("Select *")
            sqlComando.AppendLine("FROM")
            sqlComando.AppendLine("(")
            ' The inner query exposes only these three columns, so the outer Select * returns just
            ' Valor_adc, ValorAbatido and Data_adc, even though many more columns are grouped.
            sqlComando.AppendLine("Select AdiantamentoComissao.Valor_adc As Valor_adc,")
            ' COALESCE turns the NULL from an unmatched left join into 0. An advance with no links
            ' reports 0. An advance of 1000 linked twice, for 300 and 200, reports 500.
            sqlComando.AppendLine("SUM(COALESCE(VinculoAdiantamentoComissao.ValorVinculado_vac, 0)) As ValorAbatido,")
            sqlComando.AppendLine("AdiantamentoComissao.Data_adc")

            sqlComando.AppendLine("From AdiantamentoComissao")

            sqlComando.AppendLine("INNER Join Pessoas ON AdiantamentoComissao.CodPes_adc = Pessoas.cod_pes")
            ' This inner join drops any advance whose company and obra pair has no ObrUsr row, so
            ' the user filter below acts as an access restriction.
            sqlComando.AppendLine("INNER Join ObrUsr ON AdiantamentoComissao.EmpresaProcPar_adc = ObrUsr.Emp_uo")
            sqlComando.AppendLine("And AdiantamentoComissao.ObraProcParc_adc = ObrUsr.Obr_uo")



            ' A left join keeps advances that have never been linked. Matching on both the advance
            ' number and the person ties each link to the advance's own owner.
            sqlComando.AppendLine("Left Join VinculoAdiantamentoComissao ON AdiantamentoComissao.Num_adc = VinculoAdiantamentoComissao.NumAdc_vac")
            sqlComando.AppendLine("And AdiantamentoComissao.CodPes_adc = VinculoAdiantamentoComissao.CodPesCrtc_vac")


            ' The sale and its client are joined only so their columns can appear in GROUP BY.
            ' They add no output columns but can split an advance into separate groups.
            sqlComando.AppendLine("Left Join VendasRecebidas ON VendasRecebidas.Empresa_Vrec = AdiantamentoComissao.EmpresaProcPar_adc")
            sqlComando.AppendLine("And VendasRecebidas.Obra_Vrec = AdiantamentoComissao.ObraProcParc_adc")
            sqlComando.AppendLine("And VendasRecebidas.Num_Vrec = AdiantamentoComissao.NumVen_adc")
            sqlComando.AppendLine("Left Join Pessoas AS ClienteVenda ON ClienteVenda.cod_pes = VendasRecebidas.Cliente_Vrec")

            ' Doubling single quotes keeps the user name inside the string literal. For example,
            ' ab'c is written as 'ab''c'.
            sqlComando.AppendLine($"WHERE (ObrUsr.Usr_uo = '{Replace(usrLogado, "'", "''")}')")

            ' A Nothing codPessoa adds no person filter, so all people visible to the user are
            ' returned.
            If Not IsNothing(codPessoa) Then
                sqlComando.AppendLine($"    AND(Pessoas.Cod_Pes = '{codPessoa}') ")
            End If

            ' With both dates the range is inclusive at both ends through BETWEEN. With only a
            ' start date, rows strictly after it match. With only an end date, rows strictly
            ' before it match. With neither date, no date filter is added.
            If Not IsNothing(dataInicio) AndAlso Not IsNothing(dataFim) Then
                sqlComando.AppendLine($"    AND(AdiantamentoComissao.Data_adc BETWEEN {FormatarDataBD(dataInicio.Value, False)} AND {FormatarDataBD(dataFim.Value, False)} ) ")
            ElseIf Not IsNothing(dataInicio) Then
                sqlComando.AppendLine($"    AND (AdiantamentoComissao.Data_adc > {FormatarDataBD(dataInicio.Value, False)} ) ")
            ElseIf Not IsNothing(dataFim) Then
                sqlComando.AppendLine($"    AND (AdiantamentoComissao.Data_adc < {FormatarDataBD(dataFim.Value, False)} ) ")
            End If

            ' saldo is a nullable Boolean. When it is Nothing, the If treats it as False, so
            ' advances with no remaining balance are still returned.
            If saldo Then
                sqlComando.AppendLine($"    AND(AdiantamentoComissao.ValorRes_adc > 0)")
            End If

            ' Grouping on Num_adc and CodPes_adc is what makes the SUM above a per-advance total.
            ' The other columns must be listed because SQL requires every non-aggregated selected
            ' column to be grouped.
            sqlComando.AppendLine("GROUP BY AdiantamentoComissao.Num_adc, ")
            sqlComando.AppendLine("AdiantamentoComissao.CodPes_adc,")
            sqlComando.AppendLine("AdiantamentoComissao.Valor_adc,")
            sqlComando.AppendLine("AdiantamentoComissao.ValorRes_adc,")
            sqlComando.AppendLine("AdiantamentoComissao.Data_adc,")
            sqlComando.AppendLine("AdiantamentoComissao.UsrCad_adc,")
            sqlComando.AppendLine("AdiantamentoComissao.DataCad_adc,")
            sqlComando.AppendLine("Pessoas.Nome_pes,")
            sqlComando.AppendLine("AdiantamentoComissao.NumProcPar_adc,")
            sqlComando.AppendLine("AdiantamentoComissao.EmpresaProcPar_adc,")
            sqlComando.AppendLine("AdiantamentoComissao.ObraProcParc_adc,")
            sqlComando.AppendLine("AdiantamentoComissao.NumVen_adc,")
            sqlComando.AppendLine("ClienteVenda.nome_pes,")
            sqlComando.AppendLine("ClienteVenda.cod_pes")
            sqlComando.AppendLine(") AS AdiantamentoComissao;")

            ' The recordset goes back to the caller unchanged. The Catch only rethrows, which
            ' keeps the original stack trace.
            Dim rs As Recordset = ControleComissao.LoadSqlRecordset(sqlComando.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the total advanced per person, largest first, under the same user, person, date and
    ''' balance filters as ConsultaAdiantAbatimentPorData.
    ''' </summary>
    Public Function ConsultaValorAdiantadoPorPessoa(codPessoa As Integer?, dataInicio As Date?, dataFim As Date?, usrLogado As String, Optional saldo As Boolean? = False) As Recordset

        Dim sqlComando As New StringBuilder
        Dim ControleComissao As New ControleComissao

        Try
            sqlComando.AppendLine("Select *")
            sqlComando.AppendLine("FROM")
            sqlComando.AppendLine("(")
            sqlComando.AppendLine("Select SUM(AdiantamentoComissao.Valor_adc) As Valor_adc,")
            ' SQL Server counts SUBSTRING positions from 1, so a start of 0 yields at most the
            ' first 22 characters of the name.
            sqlComando.AppendLine("SUBSTRING(Pessoas.Nome_pes, 0, 23) AS NomeVendedor_nome_pes")
            sqlComando.AppendLine("From AdiantamentoComissao")

            sqlComando.AppendLine("INNER Join Pessoas ON AdiantamentoComissao.CodPes_adc = Pessoas.cod_pes")
            sqlComando.AppendLine("INNER Join ObrUsr ON AdiantamentoComissao.EmpresaProcPar_adc = ObrUsr.Emp_uo")
            sqlComando.AppendLine("And AdiantamentoComissao.ObraProcParc_adc = ObrUsr.Obr_uo")

            sqlComando.AppendLine($"WHERE (ObrUsr.Usr_uo = '{Replace(usrLogado, "'", "''")}')")

            If Not IsNothing(codPessoa) Then
                sqlComando.AppendLine($"    AND(Pessoas.Cod_Pes = '{codPessoa}') ")
            End If

            If Not IsNothing(dataInicio) AndAlso Not IsNothing(dataFim) Then
                sqlComando.AppendLine($"    AND(AdiantamentoComissao.Data_adc BETWEEN {FormatarDataBD(dataInicio.Value, False)} AND {FormatarDataBD(dataFim.Value, False)} ) ")
            ElseIf Not IsNothing(dataInicio) Then
                sqlComando.AppendLine($"    AND (AdiantamentoComissao.Data_adc > {FormatarDataBD(dataInicio.Value, False)} ) ")
            ElseIf Not IsNothing(dataFim) Then
                sqlComando.AppendLine($"    AND (AdiantamentoComissao.Data_adc < {FormatarDataBD(dataFim.Value, False)} ) ")
            End If

            If saldo Then
                sqlComando.AppendLine($"    AND(AdiantamentoComissao.ValorRes_adc > 0)")
            End If

            ' Grouping on the name alone merges the totals of different people who share the same
            ' name.
            sqlComando.AppendLine("GROUP BY Pessoas.Nome_pes")
            sqlComando.AppendLine(") AS AdiantamentoComissao")
            ' ORDER BY sits outside the derived table, because SQL Server rejects ORDER BY inside
            ' a subquery without TOP.
            sqlComando.AppendLine("ORDER BY Valor_adc DESC")

            Dim rs As Recordset = ControleComissao.LoadSqlRecordset(sqlComando.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

            Return rs

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Overwrites the remaining balance of one advance, identified by Num_adc. No other column
    ''' changes.
    ''' </summary>
    Public Sub AlterarValorRestanteComissao(ValorRes As Double, Num_adc As Integer)

        Dim AdiantamentoComissao As New AdiantamentoComissao
        Dim sqlComand As New StringBuilder

        Try
            sqlComand.AppendLine("UPDATE AdiantamentoComissao")
            ' Double.ToString follows the current culture, so a comma decimal separator is swapped
            ' for the point SQL expects. For example, 1500,75 becomes 1500.75.
            sqlComand.AppendLine($"SET ValorRes_adc = {ValorRes.ToString.Replace(",", ".")}")
            sqlComand.AppendLine($"WHERE Num_adc = {Num_adc}")
            AdiantamentoComissao.ExecuteSql(sqlComand.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Records one link between an advance and a commission, with the amount deducted from that
    ''' advance. This row is what ConsultaAdiantAbatimentPorData sums as ValorAbatido.
    ''' </summary>
    Public Sub InserirValorComissaoParaVincular(NumAdc As Integer, Empresa As Integer, CodPessoa As Integer, Obra As String, NumVenda As Integer _
                                                , NumComissao As Integer, ValorVinculado As Double, DataCadastro As Date?, Usuario As String)

        Dim VinculoAdiantamentoComissao As New VinculoAdiantamentoComissao
        Dim sqlComand As New StringBuilder

        Try
            sqlComand.AppendLine("INSERT INTO VinculoAdiantamentoComissao (")
            sqlComand.AppendLine("NumAdc_vac, EmpresaCrtc_vac, CodPesCrtc_vac, ObraCrtc_vac, NumVendCrtc_vac, ")
            sqlComand.AppendLine("NumComissaoCtrc_vac, ValorVinculado_vac, DataCad_vac, UsrCad_vac )")
            ' Numeric arguments are written unquoted. Obra and Usuario are quoted, with their
            ' quotes doubled.
            sqlComand.AppendLine($"VALUES ({NumAdc},")
            sqlComand.AppendLine($"{Empresa},")
            sqlComand.AppendLine($"{CodPessoa},")
            sqlComand.AppendLine($"'{Replace(Obra, "'", "''")}',")
            sqlComand.AppendLine($"{NumVenda},")
            sqlComand.AppendLine($"{NumComissao},")
            sqlComand.AppendLine($"{ValorVinculado.ToString.Replace(",", ".")},")
            ' DataCadastro.Value throws InvalidOperationException when DataCadastro is Nothing, so
            ' callers must always pass a date.
            sqlComand.AppendLine($"{FormatarDataBD(DataCadastro.Value, False)},")
            sqlComand.AppendLine($"'{Replace(Usuario, "'", "''")}')")
            VinculoAdiantamentoComissao.ExecuteSql(sqlComand.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Inserts one hierarchy member through the data-access object's own Insert. The Using block
    ''' disposes that object even when Insert throws.
    ''' </summary>
    Public Sub InserirGridPessoasEstruturaMultivelSim(hierarquiaIntegrante As HierarquiaIntegranteInfo)

        Try
            Using Integrante As New HierarquiaIntegrante
                Integrante.Insert(hierarquiaIntegrante)
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as InserirGridPessoasEstruturaMultivelSim, applied to a hierarchy position row.
    ''' </summary>
    Public Sub InserirCargoEstruturaMultivelSim(hierarquiaEstrutura As HierarquiaEstruturaInfo)

        Try
            Using oHierarquiaEstrutura As New HierarquiaEstrutura
                oHierarquiaEstrutura.Insert(hierarquiaEstrutura)
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Removes one position from a hierarchy. Its members in HierarquiaIntegrante are deleted
    ''' before the HierarquiaEstrutura row, and both deletes share one transaction so they succeed
    ''' or fail together.
    ''' </summary>
    Public Sub ExcluirEstruturaMultivelSim(CodHierarquia As Integer, CodCargo As String)

        Dim Estrutura As New HierarquiaEstrutura
        Dim Integrante As New HierarquiaIntegrante
        Dim sqlComando As New StringBuilder
        Dim Transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            ' The transaction comes from the thread's TransactionMgr, so it is opened before any
            ' statement runs.
            Transaction.BeginTransaction()

            sqlComando.AppendLine("DELETE From HierarquiaIntegrante")
            sqlComando.AppendLine($"Where CodHrq_hqi = {CodHierarquia}")
            sqlComando.AppendLine($"AND CodCargo_hqi = '{Replace(CodCargo, "'", "''")}'")
            Integrante.ExecuteSql(sqlComando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            sqlComando.AppendLine($"DELETE From HierarquiaEstrutura Where CodHrq_hqe = {CodHierarquia}")
            sqlComando.AppendLine($"AND CodCargo_hqe = '{Replace(CodCargo, "'", "''")}'")
            Estrutura.ExecuteSql(sqlComando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            Transaction.CommitTransaction()

        Catch ex As Exception
            Transaction.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Inserts the obra link only when VerificarVinculoComissaoObra reports that the commission,
    ''' company and obra combination does not exist yet. Calling it twice with the same arguments
    ''' therefore adds one row.
    ''' </summary>
    Public Sub InserirObraEmComissaoSeNaoExistir(NumCom As Integer, Obra As String, Empresa As Integer, Usuario As String, DataCadastro As Date?)

        Try

            If Not VerificarVinculoComissaoObra(NumCom, Empresa, Obra) Then
                InserirObraComissao(NumCom, Obra, Empresa, Usuario, DataCadastro)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a commission-to-obra row with no existence check. DataCadastro must have a value, or
    ''' .Value throws before any SQL is sent.
    ''' </summary>
    Public Sub InserirObraComissao(NumCom As Integer, Obra As String, Empresa As Integer, Usuario As String, DataCadastro As Date?)

        Dim ComissaoObra As New ComissaoObra
        Dim sqlComand As New StringBuilder

        Try
            sqlComand.AppendLine("INSERT INTO ComissaoObra (")
            sqlComand.AppendLine("NumCom_cob, Obra_cob, Empresa_cob, UsrCad_cob, DataCad_cob ) ")
            sqlComand.AppendLine($"VALUES ({NumCom},")
            sqlComand.AppendLine($"'{Replace(Obra, "'", "''")}',")
            sqlComand.AppendLine($"{Empresa},")
            sqlComand.AppendLine($"'{Replace(Usuario, "'", "''")}', ")
            sqlComand.AppendLine($"{FormatarDataBD(DataCadastro.Value, False)} )")
            ComissaoObra.ExecuteSql(sqlComand.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a commission-to-unit row into ComissaoUnidadePer. The command is sent through a
    ''' ComissaoObra instance because it is run as plain text.
    ''' </summary>
    Public Sub InserirComissaoUnidades(Empresa As Integer, NumCom As Integer, ProdUnid As Integer, NumPer As Integer, DataCadastro As Date?, Usuario As String)

        Dim ComissaoObra As New ComissaoObra
        Dim sqlComand As New StringBuilder

        Try
            sqlComand.AppendLine("INSERT INTO ComissaoUnidadePer (")
            sqlComand.AppendLine("NumCom_cup, EmpresaUnid_cup, ProdUnid_cup, NumPerUnid_cup, UsrCad_cup, DataCad_cup ) ")
            sqlComand.AppendLine($"VALUES ({NumCom},")
            sqlComand.AppendLine($"{Empresa},")
            sqlComand.AppendLine($"{ProdUnid},")
            sqlComand.AppendLine($"{NumPer},")
            sqlComand.AppendLine($"'{Replace(Usuario, "'", "''")}', ")
            sqlComand.AppendLine($"{FormatarDataBD(DataCadastro.Value, False)} )")
            ComissaoObra.ExecuteSql(sqlComand.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Replaces all members of one hierarchy with the list contents, inside one transaction. The
    ''' hierarchy code is taken from the first item, so every item is expected to share it.
    ''' </summary>
    Public Sub ModificarGridPessoasEstruturaMultivelSim(ByRef listaHierarquia As List(Of HierarquiaIntegranteInfo))

        Dim Transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim Integrante As New HierarquiaIntegrante
        Dim sqlComando As New StringBuilder

        Try
            Transaction.BeginTransaction()

            sqlComando.AppendLine("DELETE From HierarquiaIntegrante")
            ' An empty list throws ArgumentOutOfRangeException here, inside the Try. The
            ' transaction is then rolled back and the exception rethrown.
            sqlComando.AppendLine($"Where CodHrq_hqi = {listaHierarquia(0).CodHrq_hqi}")
            Integrante.ExecuteSql(sqlComando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            ' The earlier delete has already cleared this hierarchy in the same transaction, so
            ' each lookup normally finds nothing and the item is inserted. A repeated key in the
            ' list finds the row just inserted and is altered instead.
            For Each hierarquia In listaHierarquia
                Integrante.LoadByPrimaryKey(hierarquia.CodCargo_hqi, hierarquia.CodHrq_hqi, hierarquia.CodPes_hqi)
                If Integrante.RowCount > 0 Then
                    Integrante.Alter(hierarquia)
                Else
                    Integrante.Insert(hierarquia)
                End If

            Next

            Transaction.CommitTransaction()
        Catch ex As Exception
            Transaction.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Moves the first member of one hierarchy from codigoAntigo to codigoNovo in both distribution
    ''' and installment rows. For example, hierarchy 3 with member 10 changed to 25 updates every
    ''' row that has 3 and 10.
    ''' </summary>
    Public Sub AtualizaCampoPrimeiroIntegrante(codigoNovo As Integer, codigoAntigo As Integer, codigoHierarquia As Integer)

        Dim Transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim Distribuicao As New ComissaoDistribuicao
        Dim sqlCmd As New StringBuilder

        Try

            Transaction.BeginTransaction()

            ' The foreign key from installments to distributions is switched off so the
            ' distribution rows can change before the installment rows that reference them.
            sqlCmd.AppendLine("ALTER Table ComissaoParcelamento NOCHECK CONSTRAINT FK_ComissaoParcelamento_ComissaoDistribuicao")

            sqlCmd.AppendLine($" UPDATE ComissaoDistribuicao set CodPrimeiroIntegrante_cob = {codigoNovo}")
            sqlCmd.AppendLine($" Where CodHrq_cob = {codigoHierarquia} And CodPrimeiroIntegrante_cob = {codigoAntigo}")

            sqlCmd.AppendLine($" UPDATE ComissaoParcelamento set CodPrimeiroIntegrante_cop = {codigoNovo}")
            sqlCmd.AppendLine($" Where CodHrq_cop = {codigoHierarquia} And CodPrimeiroIntegrante_cop = {codigoAntigo}")

            ' WITH CHECK re-validates every existing installment row when the key is switched back
            ' on. If any row no longer matches a distribution, this statement fails and the whole
            ' batch is rolled back.
            sqlCmd.AppendLine(" ALTER Table ComissaoParcelamento WITH CHECK CHECK CONSTRAINT FK_ComissaoParcelamento_ComissaoDistribuicao")

            ' Both ALTER statements and both UPDATEs go to the server in a single batch, which
            ' runs inside the open transaction.
            Distribuicao.ExecuteSql(sqlCmd.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            Transaction.CommitTransaction()
        Catch ex As Exception
            Transaction.RollbackTransaction()
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Deletes every member of the hierarchy named by the first list item. The other items are not
    ''' read, and an empty list throws and rolls back.
    ''' </summary>
    Public Sub ExcluirGridPessoasEstruturaMultivelSim(ByRef listaHierarquia As List(Of HierarquiaIntegranteInfo))

        Dim Transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim Integrante As New HierarquiaIntegrante
        Dim sqlComando As New StringBuilder

        Try
            Transaction.BeginTransaction()

            sqlComando.AppendLine("DELETE From HierarquiaIntegrante")
            sqlComando.AppendLine($"Where CodHrq_hqi = {listaHierarquia(0).CodHrq_hqi}")
            Integrante.ExecuteSql(sqlComando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            Transaction.CommitTransaction()
        Catch ex As Exception
            Transaction.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds a commission's distribution and installment rows from the two lists, inside one
    ''' transaction. Each list must contain at least one item, because its first item supplies the
    ''' commission number.
    ''' </summary>
    Public Sub AtualizarParcelamento(ByRef listaParcelamento As List(Of ComissaoParcelamentoInfo), ByRef listaDistribuicao As List(Of ComissaoDistribuicaoInfo))

        Dim Transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim Parcelamento As New ComissaoParcelamento
        Dim Distribuicao As New ComissaoDistribuicao
        Dim sqlComando As New StringBuilder

        Try
            Transaction.BeginTransaction()

            ' Installments are deleted before distributions, and distributions are inserted before
            ' installments. That order matches the direction of the installment-to-distribution
            ' foreign key used in AtualizaCampoPrimeiroIntegrante.
            sqlComando.AppendLine("DELETE From ComissaoParcelamento")
            sqlComando.AppendLine($"Where NumCom_cop = {listaParcelamento(0).NumCom_cop}")
            Parcelamento.ExecuteSql(sqlComando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            sqlComando.AppendLine("DELETE From ComissaoDistribuicao")
            sqlComando.AppendLine($"Where NumCom_cob = {listaDistribuicao(0).NumCom_cob}")
            Parcelamento.ExecuteSql(sqlComando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            ' Distributions are inserted first so that the installments inserted next have rows to
            ' reference.
            For Each dist In listaDistribuicao
                Distribuicao.Insert(dist)
            Next

            For Each parc In listaParcelamento
                Parcelamento.Insert(parc)
            Next

            Transaction.CommitTransaction()
        Catch ex As Exception
            Transaction.RollbackTransaction()
            Throw
        End Try

    End Sub

End Class
