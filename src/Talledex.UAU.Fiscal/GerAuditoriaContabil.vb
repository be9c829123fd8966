' Reads and writes an accounting audit: a header row in AuditoriaContabil with child rows for
' companies, works, accounts, conciliations, and payable details tied to each conciliation. Saves
' and full deletes run inside the thread's TransactionMgr transaction, with the header written or
' removed at one end and the children after or before it. The conciliation processing is a
' two-step pipeline over two session temp tables, #ProcProvPagarAuditoriaContabil and
' #LancfiscalAuditoriaContabil. MontaTabTempContasPagarAuditoriaContabilConciliacao creates both
' and fills the first, and ProcessarAuditoriaContabilConciliacao then updates and reads them, so
' it must run afterwards on the same connection. Queries build SQL text, splice numbers in
' directly and double single quotes in text values, and every catch rethrows the original
' exception unchanged.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' The ComClass attribute exposes the public members of this class to COM callers as well as .NET
''' callers.
''' </summary>
<ComClass()>
Public Class GerAuditoriaContabil

#Region "Insert's"
    ''' <summary>
    ''' Saves a header and all its children and returns the header number. The header is inserted or
    ''' altered first, and its number is then stamped on every child before that child is inserted.
    ''' Payable details are grouped under their conciliation by matching numbers the caller
    ''' assigned, and are then re-linked to the number the database returns for that conciliation.
    ''' The method only inserts children and removes none. Items in the passed lists are changed in
    ''' place. Any exception rolls back everything written since BeginTransaction and is rethrown.
    ''' </summary>
    Function GravarAuditoriaContabil(novoRegistro As Boolean, auditoriaContabil As Repositorio.AuditoriaContabilInfo, ByRef listaAuditoriaContabilEmpresa As List(Of AuditoriaContabilEmpresaInfo), ByRef listaAuditoriaContabiObras As List(Of AuditoriaContabilObraInfo), ByRef listaAuditoriaContabilContaContabil As List(Of AuditoriaContabilContaContabilInfo), ByRef listaAuditoriaContabilConciliacao As List(Of AuditoriaContabilConciliacaoInfo), ByRef listaDetalheFinanceiro As List(Of AuditoriaContabilContasAPagarInfo)) As Integer

        ' The manager is taken per thread, so the helper inserts called below run on this thread
        ' between Begin and Commit.
        Dim transMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim aco As New AuditoriaContabil
        Dim aCp As New AuditoriaContabilContasAPagar
        Dim aad As New AuditoriaContabilConciliacao

        Dim idAuditoriaContabil As Integer
        Dim idConciliacao As Integer

        Try

            ' Inicia Transação
            transMgr.BeginTransaction()

            ' A new record gets its number from Insert. An existing record keeps the number
            ' already held in Num_audc, and that number becomes the foreign key for every child
            ' written below.
            If novoRegistro Then

                'Faz o Incremento do número de registro e adiciona no objeto
                idAuditoriaContabil = aco.Insert(auditoriaContabil)
            Else
                'Faz o Update do registro
                aco.Alter(auditoriaContabil)
                idAuditoriaContabil = auditoriaContabil.Num_audc
            End If

            'Laço para inserir em cascata as empresas relacionadas
            For Each auditoriaEmpresa As AuditoriaContabilEmpresaInfo In listaAuditoriaContabilEmpresa

                ' Each company row is linked to the header number before it is inserted. Without
                ' this step it would carry whatever NumAudc_ace the caller left in it.
                auditoriaEmpresa.NumAudc_ace = idAuditoriaContabil
                InserirAuditoriaContabilEmpresa(auditoriaEmpresa)

            Next

            'Laço para inserir em cascata as obras relacionadas
            For Each auditoriaObra As AuditoriaContabilObraInfo In listaAuditoriaContabiObras

                ' Same linking as for companies, using NumAudc_aco.
                auditoriaObra.NumAudc_aco = idAuditoriaContabil
                InserirAuditoriaContabilObra(auditoriaObra)

            Next

            'Laço para inserir em cascata as contas contábeis relacionadas
            For Each auditoriaContaContabil As AuditoriaContabilContaContabilInfo In listaAuditoriaContabilContaContabil

                ' Same linking as for companies, using NumAudc_acc.
                auditoriaContaContabil.NumAudc_acc = idAuditoriaContabil
                InserirAuditoriaContabilContaContabil(auditoriaContaContabil)

            Next


            'Percorre os dados de conciliação
            For Each itemConciliacao As AuditoriaContabilConciliacaoInfo In listaAuditoriaContabilConciliacao

                ' A new list is built for each conciliation, so details are never carried over
                ' from the previous iteration.
                Dim auditoriaConciliacaoDetalhe As New List(Of AuditoriaContabilContasAPagarInfo)


                ' Separa os detalhes financeiros que pertencem a esta conciliação
                For Each filtro In listaDetalheFinanceiro


                    ' Matching uses the caller's Num_accl before it is zeroed below. For example,
                    ' a conciliation with Num_accl 3 picks up every detail whose NumAccl_acca is
                    ' 3. A detail that matches no conciliation is never saved. If two
                    ' conciliations share one number, each of them picks up the same details.
                    If itemConciliacao.Num_accl = filtro.NumAccl_acca Then
                        auditoriaConciliacaoDetalhe.Add(filtro)
                    End If

                Next

                ' Seta a referencia do objeto principal do filtro
                itemConciliacao.NumAudc_accl = idAuditoriaContabil

                'Zerando o id e se a máscara for zero iremos forçar que seja 1
                itemConciliacao.Num_accl = 0
                ' Num_accl has just been set to 0, because the caller's numbering was only needed
                ' for the matching above. A mask of 0 is stored as 1, and any other mask is kept
                ' as it is.
                If itemConciliacao.NumMsc_accl = 0 Then
                    itemConciliacao.NumMsc_accl = 1
                End If

                ' Grava a Conciliação da Auditoria
                idConciliacao = aad.Insert(itemConciliacao)


                ' Percorre o Detalhe da Conciliação da Auditoria para gravar cada filtro
                For Each itemDetalheConciliacao As AuditoriaContabilContasAPagarInfo In auditoriaConciliacaoDetalhe


                    ' Seta a referencia do objeto principal do filtro
                    itemDetalheConciliacao.NumAccl_acca = idConciliacao

                    ' Grava o detalhe da Conciliação da Auditoria
                    aCp.Insert(itemDetalheConciliacao)

                Next

            Next


            ' Finaliza Transação
            transMgr.CommitTransaction()

            ' Retorna o ID da auditoria
            Return idAuditoriaContabil


        Catch ex As Exception

            ' Desfaz a Transação em caso de erro
            transMgr.RollbackTransaction()

            'Repassa o erro para a tela
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Passes the record to the repository through AddNew and persists it with Update(False). It
    ''' begins no transaction of its own, so it is atomic only if the caller wraps it in one.
    ''' </summary>
    Public Sub AtualizarAuditoriaContabil(auditoriaContabil As Repositorio.AuditoriaContabilInfo)
        Try
            Dim aac As New Repositorio.AuditoriaContabil
            aac.AddNew(auditoriaContabil)
            aac.Update(False)
        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Persists one payable detail the same way as AtualizarAuditoriaContabil, through AddNew
    ''' followed by Update(False), with no transaction of its own.
    ''' </summary>
    Public Sub AtualizarDetalhamentoFinanceiro(item As Repositorio.AuditoriaContabilContasAPagarInfo)
        Try
            Dim aCp As New AuditoriaContabilContasAPagar
            aCp.AddNew(item)
            aCp.Update(False)
        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A one-row insert used by GravarAuditoriaContabil inside its transaction. Called on its own,
    ''' it runs in whatever transaction state the thread is in.
    ''' </summary>
    Public Sub InserirAuditoriaContabilEmpresa(auditoriaContabilEmpresa As Repositorio.AuditoriaContabilEmpresaInfo)
        Try
            Dim auditoriaEmpresa As New Repositorio.AuditoriaContabilEmpresa
            auditoriaEmpresa.Insert(auditoriaContabilEmpresa)
        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A one-row insert of a work link, used by GravarAuditoriaContabil after NumAudc_aco has been
    ''' set.
    ''' </summary>
    Public Sub InserirAuditoriaContabilObra(auditoriaContabilObra As Repositorio.AuditoriaContabilObraInfo)
        Try
            Dim auditoriaObra As New Repositorio.AuditoriaContabilObra
            auditoriaObra.Insert(auditoriaContabilObra)
        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A one-row insert of an account link, used by GravarAuditoriaContabil after NumAudc_acc has
    ''' been set.
    ''' </summary>
    Public Sub InserirAuditoriaContabilContaContabil(auditoriaContabilContaContabil As Repositorio.AuditoriaContabilContaContabilInfo)
        Try
            Dim auditoriaContaContabil As New Repositorio.AuditoriaContabilContaContabil
            auditoriaContaContabil.Insert(auditoriaContabilContaContabil)
        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a conciliation and discards the number Insert returns. GravarAuditoriaContabil does
    ''' not use this method, because it needs that number to link the details.
    ''' </summary>
    Public Sub InserirAuditoriaContabilConciliacao(auditoriaContabilConciliacao As Repositorio.AuditoriaContabilConciliacaoInfo)
        Try
            Dim auditoriaConciliacao As New Repositorio.AuditoriaContabilConciliacao
            auditoriaConciliacao.Insert(auditoriaContabilConciliacao)
        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a header and discards its new number, so the caller cannot attach children from the
    ''' result of this call.
    ''' </summary>
    Public Sub InserirAuditoriaContabil(auditoriaContabil As Repositorio.AuditoriaContabilInfo)
        Try
            Dim aco As New Repositorio.AuditoriaContabil
            aco.Insert(auditoriaContabil)
        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try
    End Sub

#End Region

#Region "Select's"

    ''' <summary>
    ''' Returns every AuditoriaContabil row as an ADO Recordset, with no filter and no ordering.
    ''' </summary>
    Public Function ConsultarAuditoriaContabil() As Recordset

        Dim sql As New StringBuilder
        Dim rst As New Recordset
        Dim aco As New Repositorio.AuditoriaContabil

        Try
            sql.AppendLine("SELECT * ")
            sql.AppendLine("FROM AuditoriaContabil")

            aco.LoadSqlRecordset(sql.ToString(), New ListDictionary, CommandTypeEnum.adCmdText)
            Return aco.LoadSqlRecordset(sql.ToString(), New ListDictionary, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the companies of one audit, with the company description and the mask description. The
    ''' inner join with MascaraPlcEmp matches on both mask number and year, so a company row whose
    ''' mask does not exist for its year is left out. The audit number is spliced in as an integer.
    ''' </summary>
    Public Function ConsultarEmpresasAuditoriaContabil(numAuditoriaContabil As Integer) As Recordset

        Dim sql As New StringBuilder
        Dim rst As New Recordset
        Dim auditoriaEmpresa As New Repositorio.AuditoriaContabilEmpresa

        Try
            sql.AppendLine("SELECT AuditoriaContabilEmpresa.*, MascaraPlcEmp.Descr_msc, Empresas.Desc_emp")
            sql.AppendLine("FROM AuditoriaContabilEmpresa")
            sql.AppendLine("INNER JOIN Empresas ")
            sql.AppendLine("   ON Empresas.Codigo_emp = AuditoriaContabilEmpresa.Empresa_ace ")
            sql.AppendLine("INNER Join MascaraPlcEmp ")
            sql.AppendLine("   On AuditoriaContabilEmpresa.NumMsc_ace = MascaraPlcEmp.Num_msc ")
            sql.AppendLine("   And AuditoriaContabilEmpresa.Ano_ace = MascaraPlcEmp.Ano_msc")
            sql.AppendLine($"WHERE AuditoriaContabilEmpresa.NumAudc_ace = {numAuditoriaContabil} ")
            sql.AppendLine("ORDER BY Desc_emp")

            Return auditoriaEmpresa.LoadSqlRecordset(sql.ToString(), New ListDictionary, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the works of one audit with their descriptions. The inner join matches Obras on both
    ''' company and work code, so a link whose work no longer exists is dropped. Rows are sorted by
    ''' work description.
    ''' </summary>
    Public Function ConsultarObrasAuditoriaContabil(numAuditoriaContabil As Integer) As Recordset

        Dim sql As New StringBuilder
        Dim rst As New Recordset
        Dim auditoriaObra As New Repositorio.AuditoriaContabilObra

        Try
            sql.AppendLine("SELECT AuditoriaContabilObra.*, Obras.Descr_obr")
            sql.AppendLine("FROM AuditoriaContabilObra")
            sql.AppendLine("INNER JOIN Obras ")
            sql.AppendLine("   ON Obras.Empresa_obr = AuditoriaContabilObra.Empresa_aco ")
            sql.AppendLine("   AND Obras.Cod_obr = AuditoriaContabilObra.Obra_aco ")
            sql.AppendLine($"WHERE AuditoriaContabilObra.NumAudc_aco = {numAuditoriaContabil} ")
            sql.AppendLine("ORDER BY Descr_obr")

            Return auditoriaObra.LoadSqlRecordset(sql.ToString(), New ListDictionary, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the accounts of one audit with the PlanoContas description. The join matches mask,
    ''' year and account together, because the same account code can exist under other masks or
    ''' years.
    ''' </summary>
    Public Function ConsultarContasContabeisAuditoriaContabil(numAuditoriaContabil As Integer) As Recordset

        Dim sql As New StringBuilder
        Dim auditoriaContaContabil As New Repositorio.AuditoriaContabilContaContabil

        Try
            sql.AppendLine("SELECT AuditoriaContabilContaContabil.*, PlanoContas.Desc_plc")
            sql.AppendLine("FROM AuditoriaContabilContaContabil")
            sql.AppendLine("INNER JOIN PlanoContas ")
            sql.AppendLine("   ON PlanoContas.NumMsc_plc = AuditoriaContabilContaContabil.NumMsc_acc ")
            sql.AppendLine("   AND PlanoContas.Ano_plc = AuditoriaContabilContaContabil.Ano_acc ")
            sql.AppendLine("   AND PlanoContas.Conta_plc = AuditoriaContabilContaContabil.Conta_acc ")
            sql.AppendLine($"WHERE AuditoriaContabilContaContabil.NumAudc_acc = {numAuditoriaContabil} ")
            sql.AppendLine("ORDER BY Conta_acc")

            Return auditoriaContaContabil.LoadSqlRecordset(sql.ToString(), New ListDictionary, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the conciliations of one audit into a repository object rather than a Recordset. The
    ''' LEFT JOINs keep a conciliation even when its company or account has no match; the
    ''' descriptions, TipoConta and ResumoConta are then null. Rows are sorted by company, fiscal
    ''' work and account.
    ''' </summary>
    Public Function ConsultarAuditoriaContabilConciliacao(numAuditoriaContabil As Integer) As AuditoriaContabilConciliacao

        Dim sql As New StringBuilder
        Dim auditoriaConciliacao As New AuditoriaContabilConciliacao

        Try


            sql.AppendLine("SELECT AuditoriaContabilConciliacao.*, Desc_plc, Desc_emp, Tipo_plc AS TipoConta, ResCnt_plc ResumoConta")
            sql.AppendLine("FROM AuditoriaContabilConciliacao")
            sql.AppendLine("LEFT JOIN Empresas")
            sql.AppendLine("    ON Codigo_emp = Empresa_accl")
            sql.AppendLine("LEFT JOIN PlanoContas")
            sql.AppendLine("    ON NumMsc_accl = NumMsc_plc ")
            sql.AppendLine("    AND Ano_accl = Ano_plc")
            sql.AppendLine("    AND Conta_accl = Conta_plc")
            sql.AppendLine($"WHERE NumAudc_accl = {numAuditoriaContabil} ")
            sql.AppendLine("ORDER BY Empresa_accl, ObraFiscal_accl, Conta_accl")


            auditoriaConciliacao.LoadFromSqlRepository(sql.ToString())

            Return auditoriaConciliacao

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the saved payable details together with their conciliation and supplier data. The
    ''' WHERE clause tests NumAudc_accl, so the argument is compared with the audit number and the
    ''' result covers every conciliation of that audit. The column aliases are the same ones
    ''' ProcessarAuditoriaContabilConciliacao produces, so both methods yield objects of the same
    ''' shape.
    ''' </summary>
    Public Function ConsultarAuditoriaContabilContasAPagar(numConciliacaoAuditoriaContabil As Long) As AuditoriaContabilContasAPagar

        Dim sql As New StringBuilder
        Dim auditoriaCP As New AuditoriaContabilContasAPagar


        Try
            sql.AppendLine("SELECT Desc_plc DescricaoContaContabil, ValorContabil_accl as ValorContabil, Tipo_plc AS TipoConta, ")
            sql.AppendLine(" Empresa_acca, Obra_acca, ObraFiscal_acca, NumProc_acca, NumParcProc_acca,")
            sql.AppendLine(" Desc_emp DescricaoEmpresa,  Parc_Proc.HistLanc_Proc, NumMsc_accl NumeroMascara, Conta_accl ContaContabil, ValorAjuste_accl ValorAjuste, ")
            sql.AppendLine(" CodInsProc_acca, NumAccl_acca, ValorItem_acca,CapItem_acca, DtVencParcProc_acca, DtPagParcProc_acca,")
            sql.AppendLine(" VlDocFiscProc_acca, DtDocFiscProc_acca, DocFiscalProc_acca, DescItemProc_Des, Dados_Proc.CodForn_Proc, Pessoas.nome_pes AS NomeForn_proc")
            sql.AppendLine("FROM AuditoriaContabilContasAPagar")
            ' Disbursement values are summed per company, work, process, parcel, cap and item.
            ' ValorItem is therefore the total for one item within one cap, and because this is an
            ' inner join, a detail with no matching disbursement item is dropped.
            sql.AppendLine("INNER JOIN (SELECT Empresa_Des, Obra_Des, NumProc_Des, NumParc_Des, Cap_Des AS CapInsProc_Item, ItemProc_Des, DescItemProc_Des, SUM(TotalLiq_Des) AS ValorItem")
            sql.AppendLine("            FROM VwDesembolso")
            sql.AppendLine("            GROUP BY Empresa_Des, Obra_Des, NumProc_Des, NumParc_Des, Cap_Des, ItemProc_Des, DescItemProc_Des")
            sql.AppendLine(") AS ValoresQuebradosPorCap")
            sql.AppendLine("   ON Empresa_Des = Empresa_acca")
            sql.AppendLine("   AND Obra_Des = Obra_acca")
            sql.AppendLine("   AND NumProc_Des = NumProc_acca")
            sql.AppendLine("   AND NumParc_Des = NumParcProc_acca")
            sql.AppendLine("   AND ItemProc_Des = CodInsProc_acca")
            sql.AppendLine("INNER JOIN AuditoriaContabilConciliacao ")
            sql.AppendLine("   ON  AuditoriaContabilConciliacao.Num_accl = AuditoriaContabilContasAPagar.NumAccl_acca ")
            sql.AppendLine("LEFT JOIN PlanoContas ")
            sql.AppendLine("   ON AuditoriaContabilConciliacao.NumMsc_accl = PlanoContas.NumMsc_plc ")
            sql.AppendLine("  AND AuditoriaContabilConciliacao.Ano_accl = PlanoContas.Ano_plc ")
            sql.AppendLine("  AND AuditoriaContabilConciliacao.Conta_accl = PlanoContas.Conta_plc ")
            sql.AppendLine("LEFT JOIN Parc_Proc ")
            sql.AppendLine("   ON AuditoriaContabilContasAPagar.Empresa_acca = Parc_Proc.Empresa_proc ")
            sql.AppendLine("   AND AuditoriaContabilContasAPagar.Obra_acca = Parc_Proc.Obra_Proc ")
            sql.AppendLine("   AND AuditoriaContabilContasAPagar.NumProc_acca = Parc_Proc.Num_Proc ")
            sql.AppendLine("   AND AuditoriaContabilContasAPagar.NumParcProc_acca = Parc_Proc.NumParc_Proc ")
            sql.AppendLine("LEFT JOIN Notfisc_Proc ")
            sql.AppendLine("    On  AuditoriaContabilContasAPagar.Empresa_acca = NotFisc_proc.Empresa_proc")
            sql.AppendLine("    And AuditoriaContabilContasAPagar.NumProc_acca = NotFisc_proc.Num_Proc ")
            sql.AppendLine("    And AuditoriaContabilContasAPagar.NumParcProc_acca = NotFisc_proc.NumParc_Proc ")
            sql.AppendLine("    And AuditoriaContabilContasAPagar.Obra_acca = NotFisc_proc.Obra_Proc ")
            sql.AppendLine("LEFT JOIN ( ")
            ' The supplier code is taken from Dados_Proc for parcel processes or from ContasPagas
            ' for paid accounts. UNION removes rows that are identical in both sources.
            sql.AppendLine("	SELECT Parc_proc.Empresa_proc, Parc_proc.Num_Proc, Parc_proc.Obra_Proc, Dados_proc.CodForn_Proc AS CodForn_proc ")
            sql.AppendLine("	FROM Parc_Proc ")
            sql.AppendLine("	INNER JOIN Dados_Proc ")
            sql.AppendLine("		ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc ")
            sql.AppendLine("		AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc ")
            sql.AppendLine("		AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc ")
            sql.AppendLine(" ")
            sql.AppendLine("	UNION  ")
            sql.AppendLine(" ")
            sql.AppendLine("	SELECT Empresa_pag AS Empresa_proc, NumProc_Pag AS Num_Proc, ObraProc_Pag AS Obra_Proc, CodForn_Pag AS CodForn_proc ")
            sql.AppendLine("	FROM ContasPagas ")
            sql.AppendLine(")Dados_Proc   ")
            sql.AppendLine("	ON Dados_Proc.Empresa_proc = AuditoriaContabilContasAPagar.Empresa_acca  ")
            sql.AppendLine("	AND Dados_Proc.Num_Proc = AuditoriaContabilContasAPagar.NumProc_acca  ")
            sql.AppendLine("	AND Dados_Proc.Obra_Proc = AuditoriaContabilContasAPagar.Obra_acca ")
            ' This is an inner join, so a detail whose process yields no supplier found in Pessoas
            ' is left out of the result.
            sql.AppendLine("INNER JOIN dbo.Pessoas ")
            sql.AppendLine("	ON dbo.Pessoas.cod_pes = Dados_Proc.CodForn_Proc ")
            sql.AppendLine("LEFT JOIN Empresas ")
            sql.AppendLine("   ON AuditoriaContabilContasAPagar.Empresa_acca = Empresas.Codigo_emp ")
            sql.AppendLine($"WHERE NumAudc_accl = {numConciliacaoAuditoriaContabil} ")
            sql.AppendLine("ORDER BY Empresa_acca")

            auditoriaCP.LoadFromSqlRepository(sql.ToString())

            Return auditoriaCP

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns only LancFiscal entries whose Tipo_lf is 7, which is the same type the balance query
    ''' in MontaConsultaBuscarSaldosContabeisParaConciliacao excludes. The inner joins require both
    ''' a known company and a plan account for the entry's year and mask.
    ''' </summary>
    Public Function ConsultarAuditoriaContabilLancAjuste() As Recordset
        Dim LancFiscal As New LancFiscal
        Dim sql As String


        sql = "SELECT Data_lf, Num_lf, Empresa_lf, Ano_lf, NumMsc_lf, Conta_lf, ContaCPartida_lf, Acao_lf, NumSeq_lf," & vbCrLf &
              "       Valor_lf, Historico_lf, Obra_lf, CategMovFin_Lf, DataCad_lf, Empresas.Desc_emp, PlanoContas.Desc_plc " & vbCrLf &
              "FROM LancFiscal " & vbCrLf &
              "INNER JOIN Empresas  " & vbCrLf &
              "	ON Empresas.Codigo_emp = LancFiscal.Empresa_lf " & vbCrLf &
              "INNER JOIN  PlanoContas  " & vbCrLf &
              "	ON PlanoContas.Ano_plc = LancFiscal.Ano_lf  " & vbCrLf &
              "	AND PlanoContas.NumMsc_plc = LancFiscal.NumMsc_lf  " & vbCrLf &
              "	AND PlanoContas.Conta_plc = LancFiscal.Conta_lf " & vbCrLf &
              "WHERE Tipo_lf = 7 " & vbCrLf

        Return LancFiscal.ExecuteSql(sql)

    End Function

    ''' <summary>
    ''' Report rows for one audit and one company, sorted by account ascending. The inner join with
    ''' Empresas requires the company to exist, while the LEFT JOIN keeps a row whose account is
    ''' missing from the plan, with a null Desc_plc.
    ''' </summary>
    Public Function ConsultarAuditoriaContabilRelatorio(numAuditoriaContabil As Integer, empresa As Integer) As Recordset

        Dim AuditoriaConciliacao As New AuditoriaContabilConciliacao
        Dim sql As String

        sql = "SELECT pc.Desc_plc, e.Desc_emp, acc.* FROM AuditoriaContabilConciliacao AS acc " & vbCrLf &
              "LEFT JOIN PlanoContas AS pc ON acc.NumMsc_accl = pc.NumMsc_plc AND acc.Ano_accl = pc.Ano_plc AND acc.Conta_accl = pc.Conta_plc " & vbCrLf &
              "INNER JOIN Empresas AS e ON acc.Empresa_accl = e.Codigo_emp" & vbCrLf &
                    $"WHERE acc.NumAudc_accl = {numAuditoriaContabil}  " & vbCrLf &
                    $"AND acc.Empresa_accl = {empresa}" & vbCrLf &
              "ORDER BY acc.Conta_accl ASC "

        Return AuditoriaConciliacao.ExecuteSql(sql)

    End Function

    ''' <summary>
    ''' First step of conciliation processing. It drops and recreates both session temp tables,
    ''' fills the payable table from fn_PagoAPagar one row at a time, and moves each row's year and
    ''' month to the date of its fiscal note. It returns the distinct company, year and month
    ''' combinations found. The second temp table is created empty here, and
    ''' ProcessarAuditoriaContabilConciliacao updates both tables later on the same connection.
    ''' </summary>
    Public Function MontaTabTempContasPagarAuditoriaContabilConciliacao(DataVisao As Date, empresasObrasFiltro As String, filtrouPorObra As Boolean) As Recordset

        Dim sql As New StringBuilder
        Dim ger As New GerAuditoriaContabil
        Dim par As New Parc_Proc
        Dim aad As New AuditoriaContabilContaContabilInfo
        Dim AudtCntCnt As New AuditoriaContabilConciliacao
        Dim rst As Recordset
        Dim tipoData As Byte
        Dim campoData As String
        Dim cfg As New GerConfiguracoesUAU
        ' These temp table names must match the ones in ProcessarAuditoriaContabilConciliacao
        ' exactly. The leading # makes each table private to the session.
        Dim tabTempPagar As String = "#ProcProvPagarAuditoriaContabil"
        Const tabTemLanc As String = "#LancfiscalAuditoriaContabil"

        Try
            ' Dropping any leftover copy lets this method run again in the same session without a
            ' CREATE failing on an existing table.
            sql.AppendLine($"IF OBJECT_ID('[tempdb].[dbo].[{tabTempPagar}]') IS NOT NULL BEGIN DROP TABLE [tempdb].[dbo].[{tabTempPagar}] END ")
            par.ExecuteSql(sql.ToString())

            sql.Clear()
            ' MascaraLanc, ContaLanc and ValorContabil are nullable because they are only filled
            ' in later by ProcessarAuditoriaContabilConciliacao.
            sql.AppendLine($" CREATE TABLE [dbo].[{tabTempPagar}] ( " &
                           "[Empresa_proc] [SmallInt] NOT NULL,   " &
                           "[Obra_Proc] [varchar](5) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL,  " &
                           "[ObraFiscal] [varchar](5) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL,  " &
                           "[HistoricoContabil] [varchar](500) COLLATE SQL_Latin1_General_CP1_CI_AI  NULL,  " &
                           "[Num_Proc] [int] NOT NULL,  " &
                           "[NumParc_Proc] [int] NOT NULL,  " &
                           "[DtVencParc_Proc] [DateTime] NOT NULL,  " &
                           "[DtPagParc_Proc] [DateTime] NOT NULL,  " &
                           "[ValorParc_Proc] [Numeric](18,2) NOT NULL,  " &
                           "[ValorContabil] [Numeric](18,2) NULL, " &
                           "[MascaraLanc] [SmallInt] NULL,  " &
                           "[Ano] [SmallInt]  NULL,  " &
                           "[Mes] [SmallInt]  NULL,  " &
                           "[ContaLanc] [varchar](25) COLLATE SQL_Latin1_General_CP1_CI_AI NULL,  " &
                           "[Nota_proc] [varchar](30)  " &
                           ") ")
            par.ExecuteSql(sql.ToString())

            ' Criação tabela de lançamentos Fiscais
            sql.Clear()
            sql.AppendLine($"IF OBJECT_ID('[tempdb].[dbo].[{tabTemLanc}]') IS NOT NULL BEGIN DROP TABLE [tempdb].[dbo].[{tabTemLanc}] END; ")
            ' Both statements go in one batch. SaldoContaDtVisao starts null and is filled in by
            ' the balance update in ProcessarAuditoriaContabilConciliacao.
            sql.AppendLine($" CREATE TABLE [tempdb].[dbo].[{tabTemLanc}] (" &
                           " Empresa smallint NOT NULL, " &
                           " Obra varchar(5) COLLATE SQL_Latin1_General_CP1_CI_AI NULL, " &
                           " Processo int NULL, " &
                           " Parcela int NULL, " &
                           " Ano smallint NOT NULL, " &
                           " NumMsc int NOT NULL, " &
                           " Conta varchar(25) COLLATE SQL_Latin1_General_CP1_CI_AI NULL, " &
                           " SaldoContaDtVisao NUMERIC(18,2) NULL " &
                           ") ")
            par.ExecuteSql(sql.ToString())


            ' When the setting is "0", or absent given the "0" default, tipoData is 1 and the
            ' note's DataEmis_nfe is used. Any other value gives tipoData 2 and DataSaiEnt_nfe.
            ' ProcessarAuditoriaContabilConciliacao repeats this check, so both methods use the
            ' same note date.
            If cfg.ConsultarConfigGerais("ConfGeral", "wdataproclancfiscal", "0") = "0" Then
                tipoData = 1
                campoData = "DataEmis_nfe"
            Else
                tipoData = 2
                campoData = "DataSaiEnt_nfe"
            End If


            sql.Clear()
            sql.AppendLine($"SELECT Empresa_proc, Obra_Proc, Processo_proc AS Num_Proc, Parcela_proc AS NumParc_Proc, DataVenc_proc, Data_proc, " &
                           $"Liquido_proc, YEAR(DataVenc_proc) AS Ano, MONTH(DataVenc_proc) AS Mes, DocFiscal_proc, ObraFisc_Proc, HistLanc_Proc ")
            ' The company and work filter is embedded as a quoted literal with its single quotes
            ' doubled. The view date is written month first, using the MM/dd/yyyy pattern.
            sql.AppendLine($"FROM fn_PagoAPagar('{Replace(empresasObrasFiltro, "'", "''")}','{DataVisao.ToString("MM/dd/yyyy")}',{tipoData}) AS ContasPagar ")
            ' Only rows that have a fiscal document, an Operacao_proc of 1 and a
            ' StatusContabil_proc of 1 reach the temp table.
            sql.AppendLine("WHERE DocFiscal_proc IS NOT NULL AND Operacao_proc = 1")
            sql.AppendLine("   AND StatusContabil_proc = 1")

            rst = AudtCntCnt.ExecuteSql(sql.ToString())

            ' Each row is inserted with its own statement. Text fields have their quotes doubled,
            ' and Str writes the net value with a period as the decimal mark whatever the culture,
            ' so 1234.5 becomes " 1234.5". Ano and Mes start as the year and month of the due
            ' date.
            While rst.EOF = False
                sql.Clear()
                sql.AppendLine($"INSERT INTO {tabTempPagar} (Empresa_proc, Obra_Proc, ObraFiscal, Num_Proc, NumParc_Proc, DtVencParc_Proc,
                                                                                      DtPagParc_Proc, ValorParc_Proc, Ano, Mes, Nota_proc, HistoricoContabil)")
                sql.AppendLine($"VALUES ({rst.Fields("Empresa_proc").Value},'{Replace(Convert.ToString(rst.Fields("Obra_Proc").Value), "'", "''")}',
                    '{Replace(Convert.ToString(rst.Fields("ObraFisc_Proc").Value), "'", "''")}', 
                    {rst.Fields("Num_Proc").Value},{rst.Fields("NumParc_Proc").Value},
                    {MetodosGerais.FormatarDataBD(rst.Fields("DataVenc_proc").Value)},
                    {MetodosGerais.FormatarDataBD(rst.Fields("Data_proc").Value)},
                    {Str(rst.Fields("Liquido_proc").Value)}, {rst.Fields("Ano").Value},
                    {rst.Fields("Mes").Value}, '{Replace(Convert.ToString(rst.Fields("DocFiscal_proc").Value), "'", "''")}', '{Replace(Convert.ToString(rst.Fields("HistLanc_Proc").Value), "'", "''")}')")
                par.ExecuteSql(sql.ToString())
                rst.MoveNext()
            End While


            sql.Clear()
            ' The year and month are replaced by those of the fiscal note's configured date
            ' wherever a note is linked. A parcel with no linked note keeps its due-date year and
            ' month.
            sql.AppendLine($"UPDATE ContasPagar SET Ano = Year(NotasFiscaisEnt.{campoData}), Mes = Month(NotasFiscaisEnt.{campoData}) ")
            sql.AppendLine($"FROM {tabTempPagar} AS ContasPagar ")
            sql.AppendLine("INNER Join Notfisc_Proc ")
            sql.AppendLine("   On  ContasPagar.Empresa_proc = NotFisc_proc.Empresa_proc")
            sql.AppendLine("   And ContasPagar.Num_Proc = NotFisc_proc.Num_Proc ")
            sql.AppendLine("   And ContasPagar.NumParc_Proc = NotFisc_proc.NumParc_Proc ")
            sql.AppendLine("   And ContasPagar.Obra_Proc = NotFisc_proc.Obra_Proc ")
            sql.AppendLine("INNER Join NotasFiscaisEnt")
            sql.AppendLine("   On  NotasFiscaisEnt.Empresa_nfe = NotFisc_proc.Empresa_proc")
            sql.AppendLine("   And NotasFiscaisEnt.Num_nfe = NotFisc_proc.NumNfe_Proc ")
            AudtCntCnt.ExecuteSql(sql.ToString())


            sql.Clear()
            ' DISTINCT collapses rows that share a period. For example, three parcels of company 1
            ' in one year and month return a single row.
            sql.AppendLine("SELECT DISTINCT ContasPagar.Empresa_proc AS Empresa, Ano, Mes ")
            sql.AppendLine($"FROM {tabTempPagar} AS ContasPagar ")

            Return AudtCntCnt.ExecuteSql(sql.ToString())

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Second step: it must run on the same connection after
    ''' MontaTabTempContasPagarAuditoriaContabilConciliacao. It rolls fiscal entries forward to the
    ''' plan of the view year, stamps each parcel with its entry's mask, year and account, and sets
    ''' balances up to dataVisao. It then deletes parcels posted to accounts outside the filter and
    ''' returns the remaining parcels split by disbursement item.
    ''' </summary>
    Public Function ProcessarAuditoriaContabilConciliacao(numMascara As Integer, dataVisao As Date,
                                                          filtroContasContabeis As String, consideraObra As Boolean) As AuditoriaContabilContasAPagar

        Dim sql As New StringBuilder
        Dim AudtCntCnt As New AuditoriaContabilConciliacao
        Dim AudtCntCndAPag As New AuditoriaContabilContasAPagar
        Dim tabTempPagar As String = "#ProcProvPagarAuditoriaContabil"
        Dim tabTemLanc As String = "#LancfiscalAuditoriaContabil"
        ' cont starts at 1 so the roll-forward loop runs at least once.
        Dim cont As Integer = 1
        Dim campoDataNota As String


        Dim cfg As New GerConfiguracoesUAU
        Dim ger As New GerAuditoriaContabil


        Try

            'Leva os lançamentos para as contas dos anos seguintes enquanto houver contas a atualizar
            While cont <> 0

                '' Atualizando Para o Nível Superior no ano Superior
                sql.Clear()
                ' Each pass moves every entry one step along PlanoContasProxAno, as long as the
                ' next year does not pass the view year. With a view year Y, an entry in Y-2 moves
                ' to Y-1, then to Y, and the third pass finds nothing to move because the next
                ' year is Y+1.
                sql.AppendLine($"UPDATE {tabTemLanc} SET NumMsc = PlanoContasProxAno.ProxNumMsc_ppa, Ano = PlanoContasProxAno.ProxAno_ppa, Conta = PlanoContasProxAno.ProxContaPlc_ppa")
                sql.AppendLine($"FROM {tabTemLanc}")
                sql.AppendLine("INNER JOIN PlanoContasProxAno")
                sql.AppendLine("   ON PlanoContasProxAno.Empresa_ppa = Empresa")
                sql.AppendLine("   AND PlanoContasProxAno.NumMsc_ppa = NumMsc")
                sql.AppendLine("   AND PlanoContasProxAno.Ano_ppa = Ano")
                sql.AppendLine("   AND PlanoContasProxAno.ContaPlc_ppa = Conta ")
                sql.AppendLine($"WHERE PlanoContasProxAno.ProxAno_ppa <= {dataVisao.Year}")

                ' cont is changed only by this call, so the loop stops once the call leaves it at
                ' zero.
                AudtCntCnt.ExecuteSql(sql.ToString(), Nothing, CommandTypeEnum.adCmdText, cont)

            End While

            sql.Clear()
            ' Entries are matched to parcels on company, fiscal work (ObraFiscal, not Obra_Proc),
            ' process and parcel. A parcel with no matching entry keeps null MascaraLanc and
            ' ContaLanc.
            sql.AppendLine("UPDATE tabTempProcProvPagarAuditoriaContabil Set tabTempProcProvPagarAuditoriaContabil.MascaraLanc =  tabTempLancfiscalAuditoriaContabil.NumMsc, ")
            sql.AppendLine("   tabTempProcProvPagarAuditoriaContabil.Ano = tabTempLancfiscalAuditoriaContabil.Ano, ")
            sql.AppendLine("   tabTempProcProvPagarAuditoriaContabil.ContaLanc = tabTempLancfiscalAuditoriaContabil.Conta ")
            sql.AppendLine($"FROM {tabTempPagar} As tabTempProcProvPagarAuditoriaContabil")
            sql.AppendLine($"INNER JOIN {tabTemLanc} As tabTempLancfiscalAuditoriaContabil")
            sql.AppendLine("   ON tabTempLancfiscalAuditoriaContabil.Empresa = tabTempProcProvPagarAuditoriaContabil.Empresa_proc")
            sql.AppendLine("   AND tabTempLancfiscalAuditoriaContabil.Obra = tabTempProcProvPagarAuditoriaContabil.ObraFiscal")
            sql.AppendLine("   AND tabTempLancfiscalAuditoriaContabil.Processo = tabTempProcProvPagarAuditoriaContabil.Num_Proc")
            sql.AppendLine("   AND tabTempLancfiscalAuditoriaContabil.Parcela = tabTempProcProvPagarAuditoriaContabil.NumParc_Proc ")
            AudtCntCnt.ExecuteSql(sql.ToString())

            ' Atualizando os dados para a mascara e contas Passadas por parametros
            sql.Clear()
            ' This update sets the same three columns again, but only for entries whose mask is
            ' numMascara, whose year is the view year and whose account appears in the filter
            ' list.
            sql.AppendLine("UPDATE tabTempProcProvPagarAuditoriaContabil Set tabTempProcProvPagarAuditoriaContabil.MascaraLanc =  tabTempLancfiscalAuditoriaContabil.NumMsc, ")
            sql.AppendLine("   tabTempProcProvPagarAuditoriaContabil.Ano = tabTempLancfiscalAuditoriaContabil.Ano, ")
            sql.AppendLine("   tabTempProcProvPagarAuditoriaContabil.ContaLanc = tabTempLancfiscalAuditoriaContabil.Conta ")
            sql.AppendLine($"FROM {tabTempPagar} As tabTempProcProvPagarAuditoriaContabil")
            sql.AppendLine($"INNER JOIN {tabTemLanc} As tabTempLancfiscalAuditoriaContabil")
            sql.AppendLine("   ON tabTempLancfiscalAuditoriaContabil.Empresa = tabTempProcProvPagarAuditoriaContabil.Empresa_proc")
            sql.AppendLine("   AND tabTempLancfiscalAuditoriaContabil.Obra = tabTempProcProvPagarAuditoriaContabil.ObraFiscal")
            sql.AppendLine("   AND tabTempLancfiscalAuditoriaContabil.Processo = tabTempProcProvPagarAuditoriaContabil.Num_Proc")
            sql.AppendLine("   AND tabTempLancfiscalAuditoriaContabil.Parcela = tabTempProcProvPagarAuditoriaContabil.NumParc_Proc ")
            ' The account filter text, with every single quote removed, is split on commas by
            ' fn_SplitForTable into the Contas rows that the join below tests.
            sql.AppendLine($"INNER JOIN fn_SplitForTable('{String.Join(", ", filtroContasContabeis).Replace("'", "")}',',') AS Contas  ")
            sql.AppendLine($"   ON {numMascara} = tabTempLancfiscalAuditoriaContabil.NumMsc")
            sql.AppendLine($"   AND {dataVisao.Year} = tabTempLancfiscalAuditoriaContabil.Ano")
            sql.AppendLine("    AND Contas.Item =  tabTempLancfiscalAuditoriaContabil.Conta   ")
            AudtCntCnt.ExecuteSql(sql.ToString())


            'Popular o campo com o campo de SaldoContaDtVisao de acordo com o campo consideraObra
            If consideraObra Then
                ' With consideraObra, balances are computed per work and matched on Obra as well.
                ' Otherwise one company-wide balance per account is applied to every work's
                ' entries.
                sql.Clear()
                ' Ano and Conta are also join keys of this update, so setting them again leaves
                ' them unchanged; SaldoContaDtVisao is the value this update fills.
                sql.AppendLine($"UPDATE Lanc SET SaldoContaDtVisao = Lancamentos.ValorSaldo, Ano = Lancamentos.Ano_lf, Conta = Lancamentos.Conta_lf")
                sql.AppendLine($"FROM {tabTemLanc} Lanc")
                sql.AppendLine("INNER JOIN (")
                sql.AppendLine(MontaConsultaBuscarSaldosContabeisParaConciliacao(numMascara, dataVisao, True))
                sql.AppendLine(") AS Lancamentos")
                sql.AppendLine("   ON Lancamentos.NumMsc_lf = Lanc.NumMsc")
                sql.AppendLine("   AND Lancamentos.Empresa_lf = Lanc.Empresa")
                sql.AppendLine("   AND Lancamentos.Obra_lf = Lanc.Obra")
                sql.AppendLine("   AND Lancamentos.Ano_lf = Lanc.Ano")
                sql.AppendLine("   AND Lancamentos.Conta_lf = Lanc.Conta ")
                AudtCntCnt.ExecuteSql(sql.ToString())

            Else

                sql.Clear()
                sql.AppendLine($"UPDATE Lanc SET SaldoContaDtVisao = Lancamentos.ValorSaldo, Ano = Lancamentos.Ano_lf, Conta = Lancamentos.Conta_lf")
                sql.AppendLine($"FROM {tabTemLanc} Lanc")
                sql.AppendLine("INNER JOIN (")
                sql.AppendLine(MontaConsultaBuscarSaldosContabeisParaConciliacao(numMascara, dataVisao, False))
                sql.AppendLine(") AS Lancamentos")
                sql.AppendLine("   ON Lancamentos.NumMsc_lf = Lanc.NumMsc")
                sql.AppendLine("   AND Lancamentos.Empresa_lf = Lanc.Empresa")
                sql.AppendLine("   AND Lancamentos.Ano_lf = Lanc.Ano")
                sql.AppendLine("   AND Lancamentos.Conta_lf = Lanc.Conta ")
                AudtCntCnt.ExecuteSql(sql.ToString())

            End If

            'Popula o campo com o campo valor contábil da tabela de contas pagar
            sql.Clear()
            ' Copies each entry's balance onto its parcel as ValorContabil, for the filtered mask,
            ' view year and accounts only. Parcels outside that set keep a null ValorContabil.
            sql.AppendLine("UPDATE tabTempProcProvPagarAuditoriaContabil Set tabTempProcProvPagarAuditoriaContabil.ValorContabil = tabTempLancfiscalAuditoriaContabil.SaldoContaDtVisao")
            sql.AppendLine($"FROM {tabTempPagar} As tabTempProcProvPagarAuditoriaContabil")
            sql.AppendLine($"INNER JOIN {tabTemLanc} As tabTempLancfiscalAuditoriaContabil")
            sql.AppendLine("   ON tabTempLancfiscalAuditoriaContabil.Empresa = tabTempProcProvPagarAuditoriaContabil.Empresa_proc")
            sql.AppendLine("   AND tabTempLancfiscalAuditoriaContabil.Obra = tabTempProcProvPagarAuditoriaContabil.ObraFiscal")
            sql.AppendLine("   AND tabTempLancfiscalAuditoriaContabil.Processo = tabTempProcProvPagarAuditoriaContabil.Num_Proc")
            sql.AppendLine("   AND tabTempLancfiscalAuditoriaContabil.Parcela = tabTempProcProvPagarAuditoriaContabil.NumParc_Proc ")
            sql.AppendLine($"INNER JOIN fn_SplitForTable('{String.Join(", ", filtroContasContabeis).Replace("'", "")}',',') AS Contas  ")
            sql.AppendLine($"   ON {numMascara} = tabTempLancfiscalAuditoriaContabil.NumMsc")
            sql.AppendLine($"   AND {dataVisao.Year} = tabTempLancfiscalAuditoriaContabil.Ano")
            sql.AppendLine("    AND Contas.Item =  tabTempLancfiscalAuditoriaContabil.Conta   ")
            AudtCntCnt.ExecuteSql(sql.ToString())


            ' Deletando todos os lançamentos que são diferentes da mascara disponível na tela
            sql.Clear()
            ' This is an anti-join: a parcel is deleted when it has an account that is not in the
            ' filter for numMascara and the view year. For example, ContaLanc '2.1' is deleted
            ' when the list holds only '1.1'. A parcel with a null ContaLanc, meaning no entry
            ' matched it, is kept.
            sql.AppendLine($"DELETE FROM {tabTempPagar} ")
            sql.AppendLine($"FROM {tabTempPagar} ")
            sql.AppendLine($"LEFT JOIN fn_SplitForTable('{String.Join(", ", filtroContasContabeis).Replace("'", "")}',',') AS Contas  ")
            sql.AppendLine($"   ON {numMascara} = MascaraLanc")
            sql.AppendLine($"   AND {dataVisao.Year} = Ano")
            sql.AppendLine($"    AND Contas.Item = ContaLanc ")
            sql.AppendLine($"WHERE Contas.Item IS NULL AND ContaLanc IS NOT NULL ")
            AudtCntCnt.ExecuteSql(sql.ToString())

            sql.Clear()
            ' Same setting and same rule as in
            ' MontaTabTempContasPagarAuditoriaContabilConciliacao, so the note date shown here is
            ' the one that set the parcel's year and month.
            If cfg.ConsultarConfigGerais("ConfGeral", "wdataproclancfiscal", "0") = "0" Then
                campoDataNota = "DataEmis_nfe"
            Else
                campoDataNota = "DataSaiEnt_nfe"
            End If


            ' The aliases give each column the name of the matching AuditoriaContabilContasAPagar
            ' field, so the returned object can be saved directly as payable details. The inner
            ' joins with disbursements, notes and companies drop any parcel that lacks one of
            ' them. DISTINCT removes rows repeated by those joins.
            sql.AppendLine($"SELECT DISTINCT AuditoriaContabilContasAPagar.Empresa_proc Empresa_acca, AuditoriaContabilContasAPagar.Obra_Proc Obra_acca, AuditoriaContabilContasAPagar.ObraFiscal ObraFiscal_acca,   AuditoriaContabilContasAPagar.Num_Proc NumProc_acca, AuditoriaContabilContasAPagar.NumParc_Proc NumParcProc_acca,")
            sql.AppendLine($"ItemProc_Des AS CodInsProc_acca, DescItemProc_Des, ValorItem AS ValorItem_acca,")
            sql.AppendLine($"CapInsProc_Item CapItem_acca, AuditoriaContabilContasAPagar.DtVencParc_Proc DtVencParcProc_acca, AuditoriaContabilContasAPagar.DtPagParc_Proc DtPagParcProc_acca, ")
            sql.AppendLine($"ValorTotNota_nfe VlDocFiscProc_acca, {campoDataNota} DtDocFiscProc_acca, Nota_proc DocFiscalProc_acca, HistoricoContabil HistLanc_Proc, ")
            sql.AppendLine($"MascaraLanc NumeroMascara, Ano,  ContaLanc ContaContabil, ValorContabil, Desc_plc DescricaoContaContabil, Desc_emp DescricaoEmpresa, Tipo_plc TipoConta ")
            sql.AppendLine($"FROM {tabTempPagar} AuditoriaContabilContasAPagar")
            sql.AppendLine("INNER JOIN (SELECT Empresa_Des, Obra_Des, NumProc_Des, NumParc_Des, Cap_Des AS CapInsProc_Item, ItemProc_Des, DescItemProc_Des, SUM(TotalLiq_Des) AS ValorItem")
            sql.AppendLine("            FROM VwDesembolso")
            sql.AppendLine("            GROUP BY Empresa_Des, Obra_Des, NumProc_Des, NumParc_Des, Cap_Des, ItemProc_Des, DescItemProc_Des")
            sql.AppendLine(") AS ValoresQuebradosPorCap")
            sql.AppendLine("   ON Empresa_Des = AuditoriaContabilContasAPagar.Empresa_proc")
            sql.AppendLine("   AND Obra_Des = AuditoriaContabilContasAPagar.Obra_Proc")
            sql.AppendLine("   AND NumProc_Des = AuditoriaContabilContasAPagar.Num_Proc")
            sql.AppendLine("   AND NumParc_Des = AuditoriaContabilContasAPagar.NumParc_Proc")
            sql.AppendLine("INNER Join Notfisc_Proc ")
            sql.AppendLine("   ON  AuditoriaContabilContasAPagar.Empresa_proc = NotFisc_proc.Empresa_proc")
            sql.AppendLine("   AND AuditoriaContabilContasAPagar.Num_Proc = NotFisc_proc.Num_Proc ")
            sql.AppendLine("   AND AuditoriaContabilContasAPagar.NumParc_Proc = NotFisc_proc.NumParc_Proc ")
            sql.AppendLine("   AND AuditoriaContabilContasAPagar.Obra_Proc = NotFisc_proc.Obra_Proc ")
            sql.AppendLine("INNER JOIN Empresas")
            sql.AppendLine("    ON Codigo_emp = AuditoriaContabilContasAPagar.Empresa_proc")
            sql.AppendLine("LEFT JOIN PlanoContas")
            sql.AppendLine("    ON MascaraLanc = NumMsc_plc ")
            sql.AppendLine("    AND Ano = Ano_plc")
            sql.AppendLine("    AND ContaLanc = Conta_plc")
            sql.AppendLine("INNER Join NotasFiscaisEnt")
            sql.AppendLine("   ON  NotasFiscaisEnt.Empresa_nfe = NotFisc_proc.Empresa_proc")
            sql.AppendLine("   AND NotasFiscaisEnt.Num_nfe = NotFisc_proc.NumNfe_Proc ")
            sql.AppendLine("ORDER BY AuditoriaContabilContasAPagar.Empresa_proc")

            AudtCntCndAPag.LoadFromSqlRepository(sql.ToString())
            Return AudtCntCndAPag

        Catch ex As Exception

            'Passa a excessão para o layout
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Expands a user's saved account ranges for one mask, year and report into individual plan
    ''' accounts. BETWEEN compares account codes as text, so a range from '1.1' to '1.2' also takes
    ''' in '1.1.05'. Only filters with UtilizarFiltro_fcc set to 1 count, accounts whose ResCnt_plc
    ''' is '-1' are skipped, and DISTINCT removes accounts covered by overlapping ranges.
    ''' </summary>
    Public Function BuscarIntervalosDeContasContabeis(numMsc As Integer, ano As Integer, relatorio As Integer, usuario As String) As Recordset

        Dim sql As String
        Dim CtaFiltro As New FiltroContaContabil

        sql = $"SELECT DISTINCT
  pc.NumMsc_plc AS NumMsc_acc, pc.Ano_plc AS Ano_acc, pc.Conta_plc AS Conta_acc, fcc.UserFiltro_fcc AS UsrCad_acc, pc.Desc_plc
FROM 
  PlanoContas As pc 
INNER JOIN FiltroContaContabil As fcc 
  On fcc.Ano_fcc = pc.Ano_plc 
  And fcc.Mascara_fcc = pc.NumMsc_plc  
WHERE pc.Conta_plc BETWEEN fcc.ContaInicial_fcc And fcc.ContaFinal_plc 
  And fcc.Mascara_fcc = {numMsc}
  And fcc.Ano_fcc = {ano}
  And fcc.Relatorio_fcc = {relatorio}
  And fcc.UserFiltro_fcc = '{Replace(usuario, "'", "''")}'
  And fcc.UtilizarFiltro_fcc = 1 
  And pc.ResCnt_plc <> '-1' 
ORDER BY pc.Conta_plc"

        Return CtaFiltro.ExecuteSql(sql)

    End Function

    ''' <summary>
    ''' Builds, without running it, the balance query that is used as a subquery by
    ''' ProcessarAuditoriaContabilConciliacao and run directly by
    ''' BuscarSaldosContabeisParaConciliacao. Debits ('D') count as negative and every other action
    ''' as positive, so a 100 debit and a 30 credit give -70. Only entries in the view year, dated
    ''' up to the view date and with Tipo_lf other than 7 count. The two branches differ only in
    ''' also grouping by Obra_lf.
    ''' </summary>
    Private Function MontaConsultaBuscarSaldosContabeisParaConciliacao(numMascara As Integer, dataVisao As Date, agrupaPorObra As Boolean)

        Dim Lancfiscal As New LancFiscal
        Dim sql As String

        If agrupaPorObra = True Then

            sql = "                 SELECT NumMsc_lf, Ano_lf, Empresa_lf, Conta_lf, Obra_lf, SUM(Valor) As ValorSaldo  " & vbCrLf &
                  "					FROM( " & vbCrLf &
                  "                   SELECT NumMsc_lf, Ano_lf, Empresa_lf, Conta_lf, Data_lf, Obra_lf, SUM(CASE Acao_lf WHEN 'D' THEN -1 ELSE 1 END * Valor_lf) AS Valor  " & vbCrLf &
                  "                   FROM( " & vbCrLf &
                  "                        SELECT NumMsc_lf, Ano_lf, Conta_lf, Data_lf, Acao_lf, Valor_lf, Empresa_lf, Obra_lf FROM LancFiscal  " & vbCrLf &
                  "                        WHERE NumMsc_lf = " & numMascara & vbCrLf &
                  "                           AND Ano_lf = " & dataVisao.Year & vbCrLf &
                  "                           AND Tipo_lf <> 7 " & vbCrLf &
                  "                           AND Data_lf <= " & MetodosGerais.FormatarDataBD(dataVisao) & vbCrLf &
                  "                   ) X GROUP BY NumMsc_lf, Ano_lf, Empresa_lf,  Conta_lf, Data_lf, Obra_lf" & vbCrLf &
                  "                 ) Y GROUP BY NumMsc_lf, Ano_lf, Empresa_lf, Conta_lf, Obra_lf " & vbCrLf

        Else

            sql = "                 SELECT NumMsc_lf, Ano_lf, Empresa_lf, Conta_lf, SUM(Valor) As ValorSaldo  " & vbCrLf &
                  "					FROM( " & vbCrLf &
                  "                   SELECT NumMsc_lf, Ano_lf, Empresa_lf, Conta_lf, Data_lf, SUM(CASE Acao_lf WHEN 'D' THEN -1 ELSE 1 END * Valor_lf) AS Valor  " & vbCrLf &
                  "                   FROM( " & vbCrLf &
                  "                         SELECT NumMsc_lf, Ano_lf, Conta_lf, Data_lf, Acao_lf, Valor_lf, Empresa_lf FROM LancFiscal  " & vbCrLf &
                  "                         WHERE NumMsc_lf = " & numMascara & vbCrLf &
                  "                           AND Ano_lf = " & dataVisao.Year & vbCrLf &
                  "                           AND Tipo_lf <> 7 " & vbCrLf &
                  "                           AND Data_lf <= " & MetodosGerais.FormatarDataBD(dataVisao) & vbCrLf &
                  "                   ) X GROUP BY NumMsc_lf, Ano_lf, Empresa_lf,  Conta_lf, Data_lf" & vbCrLf &
                  "                 ) Y GROUP BY NumMsc_lf, Ano_lf, Empresa_lf, Conta_lf " & vbCrLf

        End If

        Return sql

    End Function

    ''' <summary>
    ''' Runs the same balance query directly and returns it as a Recordset, grouped per work when
    ''' agrupaPorObra is True.
    ''' </summary>
    Public Function BuscarSaldosContabeisParaConciliacao(numMascara As Integer, dataVisao As Date, agrupaPorObra As Boolean) As Recordset

        Dim Lancfiscal As New LancFiscal
        Dim sql As String = MontaConsultaBuscarSaldosContabeisParaConciliacao(numMascara, dataVisao, agrupaPorObra)

        Return Lancfiscal.ExecuteSql(sql)

    End Function

    Public Sub AtualizarAjusteConsolidacao()
    End Sub

    ''' <summary>
    ''' Lists the works of companies whose mask exists for the given year, leaving out every company
    ''' and work pair already present in obrasSelecionadas. The LEFT JOIN with the IS NULL test does
    ''' this exclusion. A mascara of -1 skips the mask filter, and an empty empresasSelecionadas
    ''' skips the company filter.
    ''' </summary>
    Public Function ConsultarObrasMascaraAnoAuditoriaContabil(ano As Integer, mascara As Integer, obrasSelecionadas As String, empresasSelecionadas As String) As Recordset
        Dim sql As String
        Dim Obras As New Repositorio.Obras

        sql = "Select Cod_obr AS Obra_aco, Descr_obr, Codigo_emp AS Empresa_aco, Desc_emp, Num_msc, Descr_msc, Ano_msc" & vbCrLf &
               "FROM Obras  " & vbCrLf &
               "INNER JOIN Empresas  " & vbCrLf &
               "	    On Codigo_emp = Empresa_obr " & vbCrLf &
               "INNER JOIN MascaraGeralEmpresa  " & vbCrLf &
               "	    On MascaraGeralEmpresa.Empresa_mge = Empresas.Codigo_emp " & vbCrLf &
               "INNER JOIN MascaraPlcEmp  " & vbCrLf &
               "	    On MascaraPlcEmp.Ano_msc = MascaraGeralEmpresa.Ano_mge  " & vbCrLf &
               "	    And MascaraPlcEmp.Num_msc = MascaraGeralEmpresa.NumMsc_mge " & vbCrLf &
               "LEFT JOIN fn_ListEmpObr('" & Replace(obrasSelecionadas, "'", "''") & "', ',') AS SelecaoObras
     ON SelecaoObras.Empresa = MascaraGeralEmpresa.Empresa_mge 
	    AND SelecaoObras.obra = Obras.cod_obr
WHERE Ano_msc = " & ano & vbCrLf &
                "  AND SelecaoObras.Empresa IS NULL" & vbCrLf

        If mascara <> -1 Then
            sql = sql & "AND Num_msc = " & mascara & vbCrLf
        End If

        If Not String.IsNullOrEmpty(empresasSelecionadas) Then
            ' The company list is rebuilt from parsed integers before it is spliced into the IN
            ' clause.
            sql = sql & "AND Codigo_emp IN (" & FormatarListaCodigos(empresasSelecionadas) & ") " & vbCrLf
        End If


        sql = $"{sql}ORDER BY Obras.Empresa_obr"


        Return Obras.ExecuteSql(sql)

    End Function

    ''' <summary>
    ''' Lists the fiscal entries behind one account balance, using the same Tipo_lf exclusion as the
    ''' balance query, so the rows add up to the figure shown there. The company filter applies only
    ''' when empresas is not empty, and the work filter only when consideraObra is True.
    ''' </summary>
    Public Function ConsultarLancFiscalDetalhamentoAuditoriaContabil(ano As Integer, empresas As String, obra As String, contaContabil As String, numMsc As Integer, consideraObra As Boolean) As Recordset

        Dim sql As String
        Dim LancFiscal As New LancFiscal

        sql = $"SELECT Conta_lf, Desc_plc, Valor_lf, Acao_lf, Tipo_lf, TipoProc_lf, Empresa_lf, Ano_lf,
       Historico_lf, NumSeq_lf, Data_lf, ContaCPartida_lf, Obra_lf, Num_lf, NumMsc_lf, IDLanc_lf, Doc_lf
FROM   LancFiscal 
INNER JOIN PlanoContas 
	ON  NumMsc_plc = NumMsc_lf 
	AND Ano_plc = Ano_lf 
	AND Conta_plc = Conta_lf 
WHERE  Conta_lf = '{Replace(contaContabil, "'", "''")}'
       AND NumMsc_lf = {numMsc}
       AND Ano_lf = {ano}
       AND Tipo_lf <> 7
"

        If String.IsNullOrEmpty(empresas) = False Then
            sql = $"{sql}       AND Empresa_lf IN ( {FormatarListaCodigos(empresas)})" + vbCrLf
        End If

        If consideraObra Then
            sql = $"{sql}       AND Obra_lf = '{Replace(obra, "'", "''")}'" + vbCrLf
        End If

        Return LancFiscal.ExecuteSql(sql)

    End Function

    ''' <summary>
    ''' Parses each comma-separated item as an integer using the invariant culture and joins the
    ''' results back with commas, so " 007, 12" becomes "7,12". Surrounding spaces and a sign are
    ''' accepted. An empty item, as in "1,,2" or a trailing comma, or any non-numeric text throws a
    ''' FormatException.
    ''' </summary>
    Private Shared Function FormatarListaCodigos(codigos As String) As String
        Dim itens As New List(Of String)
        For Each item As String In codigos.Split(","c)
            Dim codigo As Integer = Integer.Parse(item, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture)
            itens.Add(codigo.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", itens)
    End Function

#End Region

#Region "Delete's"

    ''' <summary>
    ''' Deletes an audit's children and then, unless the second argument is False, the header as
    ''' well, all in one transaction. Passing False clears every child row but keeps the header. Any
    ''' failure rolls back every delete made so far and is rethrown.
    ''' </summary>
    Public Sub ExcluirAuditoriaContabil(numAuditoriaContabil As Integer, Optional ExcluirAuditoriaContabil As Boolean = True)

        Dim auditoriaContabil = New AuditoriaContabil
        Dim transMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim sql As New StringBuilder

        Try

            'Inicia Transação
            transMgr.BeginTransaction()

            ' Payable details are reached through the join to their conciliation, so they have to
            ' be deleted before the conciliations are removed.
            sql.AppendLine("DELETE AuditoriaContabilContasAPagar From AuditoriaContabilContasAPagar")
            sql.AppendLine("     INNER Join AuditoriaContabilConciliacao ")
            sql.AppendLine("              ON  AuditoriaContabilConciliacao.Num_accl = AuditoriaContabilContasAPagar.NumAccl_acca ")
            sql.AppendLine($"   WHERE AuditoriaContabilConciliacao.NumAudc_accl = {numAuditoriaContabil} ")

            auditoriaContabil.ExecuteSql(sql.ToString())

            'Executa métodos para exclusão das pendências das tabelas vinculadas
            ExcluirConciliacaoAuditoriaContabil(numAuditoriaContabil)
            ' Children go before the header, so no row is left pointing at a header number that no
            ' longer exists.
            ExcluirContaContabilAuditoriaContabil(numAuditoriaContabil)
            ExcluirObraAuditoriaContabil(numAuditoriaContabil)
            ExcluirEmpresaAuditoriaContabil(numAuditoriaContabil)

            If ExcluirAuditoriaContabil = True Then
                sql.Clear()
                sql.AppendFormat("DELETE FROM AuditoriaContabil WHERE Num_audc = {0} ", numAuditoriaContabil)
                auditoriaContabil.ExecuteSql(sql.ToString())
            End If

            'Finaliza Transação
            transMgr.CommitTransaction()

        Catch ex As Exception

            'Desfaz a Transação em caso de erro
            transMgr.RollbackTransaction()

            'Repassa o erro para a tela
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Removes every company link of the audit. It opens no transaction itself, so it shares the
    ''' caller's transaction when called from ExcluirAuditoriaContabil.
    ''' </summary>
    Public Sub ExcluirEmpresaAuditoriaContabil(numAuditoriaContabil As Integer)

        Dim auditoriaContabil = New AuditoriaContabil
        Dim sql As New StringBuilder

        Try

            sql.AppendFormat("DELETE FROM AuditoriaContabilEmpresa WHERE NumAudc_ace = {0} ", numAuditoriaContabil)
            auditoriaContabil.ExecuteSql(sql.ToString())

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes every work link of the audit, with no transaction of its own.
    ''' </summary>
    Public Sub ExcluirObraAuditoriaContabil(numAuditoriaContabil As Integer)

        Dim auditoriaContabil = New AuditoriaContabil
        Dim sql As New StringBuilder

        Try

            sql.AppendFormat("DELETE FROM AuditoriaContabilObra WHERE NumAudc_aco = {0} ", numAuditoriaContabil)
            auditoriaContabil.ExecuteSql(sql.ToString())

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes every account link of the audit, with no transaction of its own.
    ''' </summary>
    Public Sub ExcluirContaContabilAuditoriaContabil(numAuditoriaContabil As Integer)

        Dim auditoriaContabil = New AuditoriaContabil
        Dim sql As New StringBuilder

        Try

            sql.AppendFormat("DELETE FROM AuditoriaContabilContaContabil WHERE NumAudc_acc = {0} ", numAuditoriaContabil)
            auditoriaContabil.ExecuteSql(sql.ToString())

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the payable details through their join to the conciliations first, and then the
    ''' conciliations themselves, because the details are found only through that join.
    ''' </summary>
    Public Sub ExcluirConciliacaoAuditoriaContabil(numAuditoriaContabil As Integer)

        Dim auditoriaContabil = New AuditoriaContabil
        Dim sql As New StringBuilder

        Try

            sql.AppendLine("DELETE FROM AuditoriaContabilContasAPagar ")
            sql.AppendLine("FROM AuditoriaContabilContasAPagar ")
            sql.AppendLine("INNER JOIN AuditoriaContabilConciliacao ")
            sql.AppendLine("   On AuditoriaContabilConciliacao.Num_accl =  AuditoriaContabilContasAPagar.NumAccl_acca")
            sql.AppendLine($" WHERE AuditoriaContabilConciliacao.NumAudc_accl = {numAuditoriaContabil}")
            auditoriaContabil.ExecuteSql(sql.ToString())

            sql.AppendFormat("DELETE FROM AuditoriaContabilConciliacao WHERE NumAudc_accl = {0} ", numAuditoriaContabil)
            auditoriaContabil.ExecuteSql(sql.ToString())

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Sub

#Region "Exclusão Individual"

    ''' <summary>
    ''' Removes a single company link, identified by the audit number together with the company
    ''' code.
    ''' </summary>
    Public Sub ExcluirEmpresaAuditoriaContabil(numAuditoriaContabil As Integer, empresa As Integer)

        Dim auditoriaContabil = New AuditoriaContabil
        Dim sql As New StringBuilder

        Try

            sql.AppendLine("DELETE FROM AuditoriaContabilEmpresa ")
            sql.AppendLine($" WHERE NumAudc_ace = {numAuditoriaContabil}")
            sql.AppendLine($"    And Empresa_ace = {empresa}")
            auditoriaContabil.ExecuteSql(sql.ToString())

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes a single work link, identified by audit, company and work code. The work code is
    ''' quoted with its single quotes doubled.
    ''' </summary>
    Public Sub ExcluirObraAuditoriaContabil(numAuditoriaContabil As Integer, empresa As Integer, obra As String)

        Dim auditoriaContabil = New AuditoriaContabil
        Dim sql As New StringBuilder

        Try

            sql.AppendLine("DELETE FROM AuditoriaContabilObra ")
            sql.AppendLine($" WHERE NumAudc_aco = {numAuditoriaContabil}")
            sql.AppendLine($"    And Empresa_aco = {empresa}")
            sql.AppendLine($"    And Obra_aco = '{Replace(obra, "'", "''")}'")
            auditoriaContabil.ExecuteSql(sql.ToString())

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes a single account link of the audit. The account code is compared as text, with its
    ''' single quotes doubled.
    ''' </summary>
    Public Sub ExcluirContaContabilAuditoriaContabil(numAuditoriaContabil As Integer, contaContabil As String)

        Dim auditoriaContabil = New AuditoriaContabil
        Dim sql As New StringBuilder

        Try

            sql.AppendLine("DELETE FROM AuditoriaContabilContaContabil ")
            sql.AppendLine($" WHERE NumAudc_acc = {numAuditoriaContabil}")
            sql.AppendLine($"    AND Conta_acc = '{Replace(contaContabil, "'", "''")}'")

            auditoriaContabil.ExecuteSql(sql.ToString())

        Catch ex As Exception
            'Repassa o erro para a tela
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Deletes fiscal entries directly from LancFiscal by company, year and NumSeq, with no
    ''' transaction and no catch of its own.
    ''' </summary>
    Public Sub ExcluirLancFiscalAuditoriaContabil(empresa As Integer, NumSeq As Double, ano As Integer)

        Dim LancFiscal As New LancFiscal
        Dim sql As New StringBuilder

        sql.AppendLine("DELETE FROM LancFiscal")
        sql.AppendLine($"WHERE Empresa_lf = {empresa}")
        sql.AppendLine($"    AND Ano_lf = {ano}")
        sql.AppendLine($"    AND NumSeq_lf = {NumSeq}")

        LancFiscal.ExecuteSql(sql.ToString())


    End Sub

#End Region

#End Region

#Region "Implementação Filtros"

    ''' <summary>
    ''' Reads the session temp table #EmpresaVinculoSocietario, which must already exist on this
    ''' connection because this method does not create it. It keeps only companies whose mask is set
    ''' up for the given year, and the aliases match the column names of AuditoriaContabilEmpresa.
    ''' </summary>
    Public Function ConsultarEmpresasVinculoSocietario(Ano As Integer) As Recordset
        Dim Empresas As New Repositorio.Empresas
        Dim sql As String

        sql = "SELECT Empresa_evs AS Empresa_ace, DescEmpresaSelecionada_evs AS Desc_emp, Mascara_evs AS NumMsc_ace, DescMascara_evs AS Descr_msc, User_evs AS UsrCad_ace " & vbCrLf &
              "FROM #EmpresaVinculoSocietario as Emp " & vbCrLf &
              "INNER JOIN MascaraGeralEmpresa ON MascaraGeralEmpresa.Empresa_mge = Emp.Empresa_evs " & vbCrLf &
              $" AND MascaraGeralEmpresa.Ano_mge  = {Ano} " & vbCrLf &
              " AND MascaraGeralEmpresa.NumMsc_mge = Emp.Mascara_evs"

        Return Empresas.ExecuteSql(sql)

    End Function

    ''' <summary>
    ''' Looks up the person linked to a login. The inner join drops any user with no Pessoas row,
    ''' and the login is quoted with its single quotes doubled.
    ''' </summary>
    Public Function ConsultarUsuarioPessoaRelatorio(usuario As String) As Recordset

        Dim Usuarios As New Usuarios
        Dim sql As String

        sql = "SELECT Pessoas.nome_pes, Pessoas.cpf_pes, Usuarios.Login_usr, Usuarios.Nome_usr, Pessoas.tipo_pes " & vbCrLf &
              "  FROM Usuarios " & vbCrLf &
              "INNER JOIN dbo.Pessoas  " & vbCrLf &
              "	ON cod_pes = Usuarios.CodPes_usr " & vbCrLf &
              "WHERE Login_usr = '" & Replace(usuario, "'", "''") & "'"

        Return Usuarios.ExecuteSql(sql)

    End Function

#End Region

End Class
