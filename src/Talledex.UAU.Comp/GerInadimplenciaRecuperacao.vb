' Manages recovery of overdue sale payments across four tables. The first holds general stages,
' each with a days-overdue threshold (InadimpEtapaGeral), plus their notes. The others hold
' recovery records for sale parcels (InadimpRecup), the stages opened inside each recovery
' (InadimpEtapa), and those stages' notes. Save, delete and status-change methods run inside the
' per-thread TransactionMgr transaction, pick insert or alter by a zero key, and number new rows
' as the current maximum plus one. Reads either load repository entities with Where filters or run
' hand-built SQL through SqlClientEntity, doubling apostrophes in string inputs.
' ConsultarGridRecuperacao merges existing recoveries with overdue sales from
' ConsultarParcelasInadimplentesGridRecuperacao into one in-memory recordset, with one column per
' stage from EtapasGeraisAtivasEUtilizadas.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public members, including the enums and the UAUADODB.Recordset results, to
''' COM callers. Apart from the dispose flag the class keeps no state, so each call builds its own
''' repository entities.
''' </summary>
<ComClass()>
Public Class GerInadimplenciaRecuperacao
    Implements System.IDisposable

#Region "Tratamento Tabela InadimpEtapaGeral"

    ''' <summary>
    ''' Result of ExcluirEtapa. Excluiu (0) means the stage was deleted. HaObs (1) means notes still
    ''' reference it, and HaEtapa (2) means a recovery stage uses it; in those two cases nothing is
    ''' deleted.
    ''' </summary>
    Public Enum TipoExcluirEtapa
        Excluiu
        HaObs
        HaEtapa
    End Enum

    ''' <summary>
    ''' Sets Num_ieg to the table-wide MAX(Num_ieg) plus one, then inserts the row. GravarEtapa
    ''' calls it and supplies the transaction. Example: existing stages 1, 2 and 5 give a new
    ''' Num_ieg of 6.
    ''' </summary>
    Private Sub InserirEtapa(ByVal Info As Repositorio.InadimpEtapaGeralInfo)
        Try
            Dim oInadimpEtapaGeral As New Repositorio.InadimpEtapaGeral
            oInadimpEtapaGeral.Aggregate.Num_ieg.Function = AggregateParameter.Func.Max
            oInadimpEtapaGeral.Aggregate.Num_ieg.Alias = "MaxEtapa"
            oInadimpEtapaGeral.Query.Load()
            Dim MaxEtapa As Integer
            ' On an empty table MAX returns NULL, so numbering starts at 1.
            If oInadimpEtapaGeral.IsColumnNull("MaxEtapa") Then
                MaxEtapa = 1
            Else
                MaxEtapa = CType(oInadimpEtapaGeral.DefaultView.Fields("MaxEtapa").Value + 1, Integer)
            End If

            ' The insert uses a fresh entity so the aggregate settings loaded above do not carry
            ' into it.
            oInadimpEtapaGeral = New Repositorio.InadimpEtapaGeral
            ' Overwrites the key the caller passed; GravarEtapa only reaches this path when that
            ' key was 0.
            Info.Num_ieg = MaxEtapa
            oInadimpEtapaGeral.Insert(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates an existing stage by key with no existence check, inside GravarEtapa's transaction.
    ''' </summary>
    Private Sub AlterarEtapa(ByVal Info As Repositorio.InadimpEtapaGeralInfo)
        Try
            Dim oInadimpEtapaGeral As New Repositorio.InadimpEtapaGeral
            oInadimpEtapaGeral.Alter(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a general stage only when nothing references it. Notes are checked before recovery
    ''' stages, so a stage with both reports HaObs. Each early exit rolls back the transaction
    ''' opened here before returning.
    ''' </summary>
    Public Function ExcluirEtapa(ByVal Num_ieg As Integer) As TipoExcluirEtapa
        Try
            Dim Transaction As TransactionMgr
            Transaction = TransactionMgr.ThreadTransactionMgr
            Transaction.BeginTransaction()

            Try
                Dim oInadimpEtapaGeral As New Repositorio.InadimpEtapaGeral
                Dim oInadimpEtapaGeralObs As New Repositorio.InadimpEtapaGeralObs
                Dim oInadimpEtapa As New Repositorio.InadimpEtapa

                ' EOF being false means at least one note row exists for this stage.
                If Not ConsultarObservacoesPorEtapa(Num_ieg).DefaultView.EOF Then
                    Transaction.RollbackTransaction()
                    Return TipoExcluirEtapa.HaObs
                End If

                ' Any InadimpEtapa row that points at this general stage, active or inactive,
                ' blocks the delete.
                If Not ConsultarInadimpEtapasPorEtapaGeral(Num_ieg).DefaultView.EOF Then
                    Transaction.RollbackTransaction()
                    Return TipoExcluirEtapa.HaEtapa
                End If


                oInadimpEtapaGeral.Delete(Num_ieg)
                Transaction.CommitTransaction()
                Return TipoExcluirEtapa.Excluiu
            Catch ex As Exception
                Transaction.RollbackTransaction()
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves a stage. A Num_ieg of 0 means a new row with a generated key; any other value alters
    ''' that row. Both paths commit together or roll back on error.
    ''' </summary>
    Public Sub GravarEtapa(ByVal oInadimpEtapaGeralInfo As Repositorio.InadimpEtapaGeralInfo)
        Try
            Dim Transaction As TransactionMgr
            Transaction = TransactionMgr.ThreadTransactionMgr
            Transaction.BeginTransaction()
            Try
                If oInadimpEtapaGeralInfo.Num_ieg = 0 Then
                    InserirEtapa(oInadimpEtapaGeralInfo)
                Else
                    AlterarEtapa(oInadimpEtapaGeralInfo)
                End If
                Transaction.CommitTransaction()

            Catch ex As Exception
                Transaction.RollbackTransaction()
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the stage whose Num_ieg equals the code. The returned entity is empty when nothing
    ''' matches.
    ''' </summary>
    Public Function ConsultarEtapaPorCodigo(ByVal codigoEtapa As Integer) As Repositorio.InadimpEtapaGeral
        Try
            Dim oInadimpEtapaGeral As New Repositorio.InadimpEtapaGeral
            oInadimpEtapaGeral.Where.Num_ieg.Operator = WhereParameter.Operand.Equal
            oInadimpEtapaGeral.Where.Num_ieg.Value = codigoEtapa
            oInadimpEtapaGeral.Query.Load()
            Return oInadimpEtapaGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Enum AtivoInativoEtapa
        Ativo
        Inativo
        Todos
    End Enum
    Public Function ConsultarEtapas(ByVal ativoInativo As AtivoInativoEtapa) As Repositorio.InadimpEtapaGeral
        Try
            Dim oInadimpEtapaGeral As New Repositorio.InadimpEtapaGeral
            If ativoInativo <> AtivoInativoEtapa.Todos Then
                oInadimpEtapaGeral.Where.AtInat_ieg.Operator = WhereParameter.Operand.Equal
                oInadimpEtapaGeral.Where.AtInat_ieg.Value = ativoInativo
            End If
            oInadimpEtapaGeral.Query.Load()
            Return oInadimpEtapaGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Tratamento Tabela InadimpEtapaGeralObs"
    ''' <summary>
    ''' Numbers notes per stage: Num_igo is the largest Num_igo for the same NumIeg_igo plus one, or
    ''' 1 for the first note. Example: stage 3 with notes 1 and 2 gets note 3, whatever numbers
    ''' other stages' notes use.
    ''' </summary>
    Private Sub InserirObservacaoEtapa(ByVal Info As Repositorio.InadimpEtapaGeralObsInfo)
        Try
            Dim oInadimpEtapaGeralObs As New Repositorio.InadimpEtapaGeralObs
            ' Only the value is set, leaving the entity's default operator; this scopes the MAX
            ' below to this stage's notes.
            oInadimpEtapaGeralObs.Where.NumIeg_igo.Value = Info.NumIeg_igo
            oInadimpEtapaGeralObs.Aggregate.Num_igo.Function = AggregateParameter.Func.Max
            oInadimpEtapaGeralObs.Aggregate.Num_igo.Alias = "MaxCod"
            oInadimpEtapaGeralObs.Query.Load()
            Dim MaxCod As Integer
            If oInadimpEtapaGeralObs.IsColumnNull("MaxCod") Then
                MaxCod = 1
            Else
                MaxCod = CType(oInadimpEtapaGeralObs.DefaultView.Fields("MaxCod").Value + 1, Integer)
            End If
            oInadimpEtapaGeralObs = New Repositorio.InadimpEtapaGeralObs
            Info.Num_igo = MaxCod
            oInadimpEtapaGeralObs.Insert(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates an existing note by key inside GravarObservacaoEtapa's transaction.
    ''' </summary>
    Private Sub AlterarObservacaoEtapa(ByVal Info As Repositorio.InadimpEtapaGeralObsInfo)
        Try
            Dim oInadimpEtapaGeralObs As New Repositorio.InadimpEtapaGeralObs
            oInadimpEtapaGeralObs.Alter(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the note identified by stage and note number and returns True after commit. A
    ''' failure rolls back and propagates rather than returning False.
    ''' </summary>
    Public Function ExcluirObservacaoEtapa(ByVal Num_igo As Integer, ByVal NumIeg_igo As Integer) As Boolean
        Try
            Dim Transaction As TransactionMgr
            Transaction = TransactionMgr.ThreadTransactionMgr
            Transaction.BeginTransaction()

            Try
                Dim oInadimpEtapaGeralObs As New Repositorio.InadimpEtapaGeralObs
                ' Delete takes the stage number before the note number, the reverse of this
                ' method's parameter order.
                oInadimpEtapaGeralObs.Delete(NumIeg_igo, Num_igo)
                Transaction.CommitTransaction()
                Return True
            Catch ex As Exception
                Transaction.RollbackTransaction()
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Num_igo 0 means a new note numbered within its stage; any other value alters that note. Both
    ''' paths share one transaction.
    ''' </summary>
    Public Sub GravarObservacaoEtapa(ByVal oInadimpEtapaGeralObsInfo As Repositorio.InadimpEtapaGeralObsInfo)
        Try
            Dim Transaction As TransactionMgr
            Transaction = TransactionMgr.ThreadTransactionMgr
            Transaction.BeginTransaction()
            Try
                If oInadimpEtapaGeralObsInfo.Num_igo = 0 Then
                    InserirObservacaoEtapa(oInadimpEtapaGeralObsInfo)
                Else
                    AlterarObservacaoEtapa(oInadimpEtapaGeralObsInfo)
                End If
                Transaction.CommitTransaction()

            Catch ex As Exception
                Transaction.RollbackTransaction()
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads a note by its two-part key; the entity is empty when no such note exists.
    ''' </summary>
    Public Function ConsultarObservacaoEtapaPorChavePrimaria(ByVal Num_igo As Integer, ByVal NumIeg_igo As Integer) As Repositorio.InadimpEtapaGeralObs
        Try
            Dim oInadimpEtapaGeralObs As New Repositorio.InadimpEtapaGeralObs
            oInadimpEtapaGeralObs.Where.Num_igo.Operator = WhereParameter.Operand.Equal
            oInadimpEtapaGeralObs.Where.Num_igo.Value = Num_igo
            oInadimpEtapaGeralObs.Where.NumIeg_igo.Operator = WhereParameter.Operand.Equal
            oInadimpEtapaGeralObs.Where.NumIeg_igo.Value = NumIeg_igo
            oInadimpEtapaGeralObs.Query.Load()
            Return oInadimpEtapaGeralObs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists one stage's notes with an extra codObs column. ExcluirEtapa also uses it as an
    ''' existence check.
    ''' </summary>
    Public Function ConsultarObservacoesPorEtapa(ByVal NumIeg_igo As Integer) As Repositorio.InadimpEtapaGeralObs
        Try
            Dim oInadimpEtapaGeralObs As New Repositorio.InadimpEtapaGeralObs
            oInadimpEtapaGeralObs.Query.AddResultColumn(Repositorio.InadimpEtapaGeralObs.ColumnNames.NumIeg_igo)
            oInadimpEtapaGeralObs.Query.AddResultColumn(Repositorio.InadimpEtapaGeralObs.ColumnNames.Num_igo)
            oInadimpEtapaGeralObs.Query.AddResultColumn(Repositorio.InadimpEtapaGeralObs.ColumnNames.Obs_igo)
            oInadimpEtapaGeralObs.Query.AddResultColumn(Repositorio.InadimpEtapaGeralObs.ColumnNames.DataCad_igo)
            oInadimpEtapaGeralObs.Query.AddResultColumn(Repositorio.InadimpEtapaGeralObs.ColumnNames.UsrCad_igo)
            ' ROW_NUMBER numbers the returned rows 1, 2, 3 and so on. After the Where, all rows
            ' share one NumIeg_igo, so this ORDER BY column does not decide which note gets which
            ' number.
            oInadimpEtapaGeralObs.Query.AddResultExpression("(ROW_NUMBER() OVER(ORDER BY " & Repositorio.InadimpEtapaGeralObs.ColumnNames.NumIeg_igo & " ASC))", "codObs")

            oInadimpEtapaGeralObs.Where.NumIeg_igo.Operator = WhereParameter.Operand.Equal
            oInadimpEtapaGeralObs.Where.NumIeg_igo.Value = NumIeg_igo

            oInadimpEtapaGeralObs.Query.Load()
            Return oInadimpEtapaGeralObs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every note of every stage, unfiltered.
    ''' </summary>
    Public Function ConsultarObservacoes() As Repositorio.InadimpEtapaGeralObs
        Try
            Dim oInadimpEtapaGeralObs As New Repositorio.InadimpEtapaGeralObs
            oInadimpEtapaGeralObs.Query.Load()
            Return oInadimpEtapaGeralObs
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Tratamento de grid Recuperação com base em ContasReceber"


    ''' <summary>
    ''' Builds SQL listing overdue sales with no active recovery, one row per sale, in the same
    ''' column layout as ConsultarGridRecuperacao's base query so rows can be copied by name. A sale
    ''' qualifies when its earliest parcel due before dataCadastro is at least as overdue as some
    ''' active stage's threshold. Its work must also be in listaEmpObr and linked to the user in
    ''' ObrUsr.
    ''' </summary>
    Public Function ConsultarParcelasInadimplentesGridRecuperacao(ByVal listaEmpObr As String, ByVal usuario As String, ByVal dataCadastro As Date) As UAUADODB.Recordset

        Dim BE As New SqlClientEntity

        Dim strsqlRec As New StringBuilder
        Try

            'Grid de Recuperação com base em Contas a Receber
            strsqlRec.AppendLine("SELECT 0 AS Num_iep,")
            strsqlRec.AppendLine("	   ParcelasAtrasadas.Empresa_prc AS Empresa_iep, ")
            strsqlRec.AppendLine("	   ParcelasAtrasadas.Obra_Prc AS Obra_iep, ")
            strsqlRec.AppendLine("	   ParcelasAtrasadas.NumVend_prc AS NumVend_iep,")
            strsqlRec.AppendLine("	   Data_Prc,")
            strsqlRec.AppendLine("	   Cliente_Prc,")
            strsqlRec.AppendLine("	   nome_pes,")
            strsqlRec.AppendLine("	   ParcelasAtrasadas.DiasDeAtraso AS DiasDeAtraso,")
            strsqlRec.AppendLine("	   Obras.descr_obr, ")
            strsqlRec.AppendLine("	   Empresas.Desc_emp,")
            strsqlRec.AppendLine("	   'FALSE' AS PossuiPendente,")
            strsqlRec.AppendLine("	   3 AS Status_iep")
            strsqlRec.AppendLine("FROM (")

            ' This derived table picks, per sale, the parcel key of its earliest parcel and that
            ' parcel's days overdue.
            strsqlRec.AppendLine("SELECT Parcelas.Empresa_prc, Parcelas.Obra_Prc, Parcelas.NumVend_prc, ")
            strsqlRec.AppendLine("MIN(Parcelas.NumParc_Prc) AS NumParc_Prc, MIN(Parcelas.Tipo_Prc) AS Tipo_Prc, ")
            strsqlRec.AppendLine("MIN(Parcelas.NumParcGer_Prc) AS NumParcGer_Prc, Parcelas.DiasDeAtraso ")

            strsqlRec.AppendLine("FROM ")
            ' Ordem numbers each sale's parcels by due date, then by parcel key, so Ordem = 1 is
            ' the earliest-due parcel.
            strsqlRec.AppendLine("     (SELECT Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Data_Prc, ROW_NUMBER() OVER (PARTITION BY Empresa_prc, Obra_Prc, NumVend_prc ORDER BY Data_Prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc) AS Ordem,")

            ' Days overdue run from the parcel's due date to today's date, written month/day/year
            ' in the SQL literal.
            strsqlRec.AppendFormat("   DATEDIFF(DAY, Data_prc, '{0}') AS DiasDeAtraso", Format(Now(), "MM/dd/yyyy"))
            strsqlRec.AppendLine("	    FROM ContasReceber")
            ' Only parcels due strictly before the reference date are considered.
            strsqlRec.AppendFormat("   WHERE Data_Prc < '{0}'", dataCadastro.ToString("MM/dd/yyyy"))
            strsqlRec.AppendLine("     GROUP BY Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Data_Prc")
            strsqlRec.AppendLine(") Parcelas")
            strsqlRec.AppendLine("INNER JOIN")
            ' MaioresParcelas gives each sale's largest days-overdue value, which belongs to its
            ' earliest-due parcel.
            strsqlRec.AppendLine("     (SELECT Empresa_prc, Obra_Prc, NumVend_prc, ")
            strsqlRec.AppendFormat("   MAX(DATEDIFF(DAY, Data_prc, GETDATE())) AS DiasDeAtraso ", dataCadastro.ToString("MM/dd/yyyy"))
            strsqlRec.AppendLine("     FROM ContasReceber")
            strsqlRec.AppendFormat("   WHERE Data_Prc < '{0}'", dataCadastro.ToString("MM/dd/yyyy"))
            strsqlRec.AppendLine("     GROUP BY Empresa_prc, Obra_Prc, NumVend_prc")
            strsqlRec.AppendLine("     ) MaioresParcelas")
            strsqlRec.AppendLine("ON MaioresParcelas.Empresa_prc = Parcelas.Empresa_prc")
            strsqlRec.AppendLine("AND MaioresParcelas.Obra_Prc = Parcelas.Obra_Prc")
            strsqlRec.AppendLine("AND MaioresParcelas.NumVend_prc = Parcelas.NumVend_prc")
            ' Requiring equal days together with Ordem = 1 keeps the earliest parcel row of each
            ' sale. Example: parcels due 40 and 10 days ago leave one row carrying 40 days.
            strsqlRec.AppendLine("AND MaioresParcelas.DiasDeAtraso = Parcelas.DiasDeAtraso AND Parcelas.Ordem = 1")

            ' Joins only active recoveries (Status_iep 0); the IS NULL test below then drops sales
            ' that already have one.
            strsqlRec.AppendLine("LEFT JOIN InadimpRecup")
            strsqlRec.AppendLine("     ON Parcelas.Empresa_prc = InadimpRecup.Empresa_iep")
            strsqlRec.AppendLine("     AND Parcelas.Obra_Prc = InadimpRecup.Obra_iep")
            strsqlRec.AppendLine("     AND Parcelas.NumVend_prc = InadimpRecup.NumVend_iep")
            strsqlRec.AppendLine("     AND InadimpRecup.Status_iep = 0")

            ' Pairs each sale row with every active general stage. The days test below keeps only
            ' pairs where the sale reached the threshold, and the GROUP BY folds them back to one
            ' row per sale. Example: thresholds 30 and 60 with a sale 40 days late leave one pair,
            ' so the sale is listed; at 20 days it is dropped. With no active stages the threshold
            ' is NULL and no sale passes.
            strsqlRec.AppendLine("LEFT JOIN InadimpEtapaGeral")
            strsqlRec.AppendLine("     ON InadimpEtapaGeral.AtInat_ieg = 0")

            ' Limits the result to works linked to the user in ObrUsr; the user name below has its
            ' apostrophes doubled.
            strsqlRec.AppendLine("INNER JOIN ObrUsr")
            strsqlRec.AppendLine("     ON Parcelas.Empresa_prc = ObrUsr.Emp_uo")
            strsqlRec.AppendLine("     AND Parcelas.Obra_Prc = ObrUsr.Obr_uo")

            strsqlRec.AppendLine("WHERE InadimpRecup.NumVend_iep IS NULL")
            strsqlRec.AppendFormat("AND ObrUsr.Usr_uo = '{0}'", Replace(usuario, "'", "''"))
            strsqlRec.AppendLine("AND MaioresParcelas.DiasDeAtraso >= InadimpEtapaGeral.DiasAtraso_ieg")
            strsqlRec.AppendLine("GROUP BY Parcelas.Empresa_prc, Parcelas.Obra_Prc, Parcelas.NumVend_prc, Parcelas.DiasDeAtraso")
            strsqlRec.AppendLine(") AS ParcelasAtrasadas")

            ' Joins back to ContasReceber on the full parcel key to fetch that parcel's due date
            ' and client.
            strsqlRec.AppendLine("INNER JOIN ContasReceber")
            strsqlRec.AppendLine("ON ContasReceber.Empresa_prc = ParcelasAtrasadas.Empresa_prc")
            strsqlRec.AppendLine("AND ContasReceber.Obra_Prc = ParcelasAtrasadas.Obra_Prc")
            strsqlRec.AppendLine("AND ContasReceber.NumVend_prc = ParcelasAtrasadas.NumVend_prc")
            strsqlRec.AppendLine("AND ContasReceber.NumParc_Prc = ParcelasAtrasadas.NumParc_Prc")
            strsqlRec.AppendLine("AND ContasReceber.Tipo_Prc = ParcelasAtrasadas.Tipo_Prc")
            strsqlRec.AppendLine("AND ContasReceber.NumParcGer_Prc = ParcelasAtrasadas.NumParcGer_Prc")
            strsqlRec.AppendLine("INNER JOIN Pessoas")
            strsqlRec.AppendLine("ON Pessoas.cod_pes = ContasReceber.Cliente_Prc")

            ' fn_ListEmpObr receives the comma-separated list with apostrophes doubled. Its
            ' Empresa and Obra columns restrict the sales to the requested works.
            strsqlRec.AppendFormat("INNER JOIN fn_ListEmpObr('{0}', ',')", Replace(listaEmpObr, "'", "''"))
            strsqlRec.AppendLine("ON ParcelasAtrasadas.Empresa_prc = Empresa")
            strsqlRec.AppendLine("AND ParcelasAtrasadas.Obra_Prc = Obra")

            ' Obras and Empresas supply the work and company descriptions shown in the grid.
            strsqlRec.AppendLine("INNER JOIN Obras")
            strsqlRec.AppendLine("ON ParcelasAtrasadas.Empresa_prc = Obras.Empresa_obr")
            strsqlRec.AppendLine("AND ParcelasAtrasadas.Obra_Prc = Obras.cod_obr")

            strsqlRec.AppendLine("INNER JOIN Empresas ")
            strsqlRec.AppendLine("ON ParcelasAtrasadas.Empresa_prc = Empresas.Codigo_emp")

            ' Runs the text as built through SqlClientEntity and returns the resulting recordset.
            Return BE.LoadSqlRecordset(strsqlRec.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Opens a recovery for one sale. It reruns the overdue-sale query narrowed to empresa, obra
    ''' and venda, then inserts an active InadimpRecup row for that sale's earliest overdue parcel.
    ''' Returns the new Num_iep, or 0 when the sale does not qualify. Unlike the grid query, the
    ''' recovery join has no status condition and there is no IS NULL filter, so an existing
    ''' recovery does not prevent the insert.
    ''' </summary>
    Public Function InseriParcelaInadimplente(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal usuario As String, ByVal dataCadastro As Date) As Integer

        Dim BE As New SqlClientEntity
        Dim strsqlAuxRec As New StringBuilder
        Dim codigoObs As Integer

        Try

            strsqlAuxRec.AppendLine("SELECT * FROM ( ")

            strsqlAuxRec.AppendLine("SELECT Parcelas.Empresa_prc, Parcelas.Obra_Prc, Parcelas.NumVend_prc, ")
            strsqlAuxRec.AppendLine("MIN(Parcelas.NumParc_Prc) AS NumParc_Prc, MIN(Parcelas.Tipo_Prc) AS Tipo_Prc, ")
            strsqlAuxRec.AppendLine("MIN(Parcelas.NumParcGer_Prc) AS NumParcGer_Prc, Parcelas.DiasDeAtraso ")

            strsqlAuxRec.AppendLine("FROM ")
            strsqlAuxRec.AppendLine("     (SELECT Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Data_Prc, ROW_NUMBER() OVER (PARTITION BY Empresa_prc, Obra_Prc, NumVend_prc ORDER BY Data_Prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc) AS Ordem,")

            strsqlAuxRec.AppendFormat("   DATEDIFF(DAY, Data_prc, '{0}') AS DiasDeAtraso", Format(Now(), "MM/dd/yyyy"))
            strsqlAuxRec.AppendLine("	    FROM ContasReceber")
            strsqlAuxRec.AppendFormat("   WHERE Data_Prc < '{0}'", dataCadastro.ToString("MM/dd/yyyy"))
            strsqlAuxRec.AppendLine("     GROUP BY Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Data_Prc")
            strsqlAuxRec.AppendLine(") Parcelas")
            strsqlAuxRec.AppendLine("INNER JOIN")
            strsqlAuxRec.AppendLine("     (SELECT Empresa_prc, Obra_Prc, NumVend_prc, ")
            strsqlAuxRec.AppendFormat("   MAX(DATEDIFF(DAY, Data_prc, GETDATE())) AS DiasDeAtraso ", dataCadastro.ToString("MM/dd/yyyy"))
            strsqlAuxRec.AppendLine("     FROM ContasReceber")
            strsqlAuxRec.AppendFormat("   WHERE Data_Prc < '{0}'", dataCadastro.ToString("MM/dd/yyyy"))
            strsqlAuxRec.AppendLine("     GROUP BY Empresa_prc, Obra_Prc, NumVend_prc")
            strsqlAuxRec.AppendLine("     ) MaioresParcelas")
            strsqlAuxRec.AppendLine("ON MaioresParcelas.Empresa_prc = Parcelas.Empresa_prc")
            strsqlAuxRec.AppendLine("AND MaioresParcelas.Obra_Prc = Parcelas.Obra_Prc")
            strsqlAuxRec.AppendLine("AND MaioresParcelas.NumVend_prc = Parcelas.NumVend_prc")
            strsqlAuxRec.AppendLine("AND MaioresParcelas.DiasDeAtraso = Parcelas.DiasDeAtraso AND Parcelas.Ordem = 1")

            strsqlAuxRec.AppendLine("LEFT JOIN InadimpRecup")
            strsqlAuxRec.AppendLine("     ON Parcelas.Empresa_prc = InadimpRecup.Empresa_iep")
            strsqlAuxRec.AppendLine("     AND Parcelas.Obra_Prc = InadimpRecup.Obra_iep")
            strsqlAuxRec.AppendLine("     AND Parcelas.NumVend_prc = InadimpRecup.NumVend_iep")

            strsqlAuxRec.AppendLine("LEFT JOIN InadimpEtapaGeral")
            strsqlAuxRec.AppendLine("     ON InadimpEtapaGeral.AtInat_ieg = 0")

            strsqlAuxRec.AppendLine("INNER JOIN ObrUsr")
            strsqlAuxRec.AppendLine("     ON Parcelas.Empresa_prc = ObrUsr.Emp_uo")
            strsqlAuxRec.AppendLine("     AND Parcelas.Obra_Prc = ObrUsr.Obr_uo")

            strsqlAuxRec.AppendFormat("AND ObrUsr.Usr_uo = '{0}'", Replace(usuario, "'", "''"))
            strsqlAuxRec.AppendLine("AND MaioresParcelas.DiasDeAtraso >= InadimpEtapaGeral.DiasAtraso_ieg")
            strsqlAuxRec.AppendLine("GROUP BY Parcelas.Empresa_prc, Parcelas.Obra_Prc, Parcelas.NumVend_prc, Parcelas.DiasDeAtraso")
            strsqlAuxRec.AppendLine(") AS Consulta")
            strsqlAuxRec.AppendFormat("WHERE Consulta.Empresa_prc = {0}", empresa)
            strsqlAuxRec.AppendFormat("AND Consulta.Obra_Prc = '{0}'", Replace(obra, "'", "''"))
            strsqlAuxRec.AppendFormat("AND Consulta.NumVend_prc = {0}", venda)

            ' The lookup runs before the transaction begins; only the numbering and the insert
            ' happen inside it.
            Dim rs As UAUADODB.Recordset = BE.LoadSqlRecordset(strsqlAuxRec.ToString)

            Dim Transaction As TransactionMgr
            Transaction = TransactionMgr.ThreadTransactionMgr
            Transaction.BeginTransaction()

            Try

                ' Num_iep is numbered across the whole table: MAX plus one, or 1 when the table is
                ' empty. Example: a highest existing value of 41 gives 42.
                Dim oInadimpRecupObs As New Repositorio.InadimpRecup
                oInadimpRecupObs.Aggregate.Num_iep.Function = AggregateParameter.Func.Max
                oInadimpRecupObs.Aggregate.Num_iep.Alias = "MaxCodObs"
                oInadimpRecupObs.Query.Load()
                If oInadimpRecupObs.IsColumnNull("MaxCodObs") Then
                    codigoObs = 1
                Else
                    codigoObs = CType(oInadimpRecupObs.DefaultView.Fields("MaxCodObs").Value + 1, Integer)
                End If


                ' Only the first result row is read. The GROUP BY yields one row per sale and the
                ' outer Where narrows the result to this sale.
                If Not rs.EOF Then
                    Dim oRepositorioUnico As New InadimpRecupInfo

                    oRepositorioUnico.Num_iep = codigoObs
                    ' Empresa is stored as Short, so a value outside the Int16 range makes CType
                    ' throw, and the transaction is rolled back.
                    oRepositorioUnico.Empresa_iep = CType(rs.Fields("Empresa_prc").Value, Short)
                    oRepositorioUnico.Obra_iep = CType(rs.Fields("Obra_prc").Value, String)
                    oRepositorioUnico.NumVend_iep = CType(rs.Fields("NumVend_prc").Value, Integer)
                    oRepositorioUnico.NumParc_iep = CType(rs.Fields("NumParc_prc").Value, Integer)
                    oRepositorioUnico.TipoPrc_iep = CType(rs.Fields("Tipo_prc").Value, String)
                    oRepositorioUnico.NumParcGer_iep = CType(rs.Fields("NumParcGer_prc").Value, Integer)
                    oRepositorioUnico.DataCad_iep = dataCadastro
                    oRepositorioUnico.UsrCad_iep = usuario
                    ' Ativo is 0, the status value that the filters and UPDATE texts in this class
                    ' treat as active.
                    oRepositorioUnico.Status_iep = StatusRecuperacao.Ativo

                    oInadimpRecupObs = New Repositorio.InadimpRecup
                    oInadimpRecupObs.Insert(oRepositorioUnico)
                Else
                    ' When no sale qualifies, the transaction commits with no change and 0 is
                    ' returned.
                    codigoObs = 0
                End If

                Transaction.CommitTransaction()
                Return codigoObs
            Catch ex As Exception
                Transaction.RollbackTransaction()
                Throw
            End Try


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the overdue-sale row for one sale using the same earliest-parcel and stage-threshold
    ''' logic, without the ObrUsr user restriction. The recordset is empty when the sale does not
    ''' qualify.
    ''' </summary>
    Public Function ConsultarParcelaInadimplente(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal dataCadastro As Date) As UAUADODB.Recordset

        Dim BE As New SqlClientEntity
        Dim strsqlAuxRec As New StringBuilder

        Try

            strsqlAuxRec.AppendLine("SELECT * FROM ( ")

            strsqlAuxRec.AppendLine("SELECT Parcelas.Empresa_prc, Parcelas.Obra_Prc, Parcelas.NumVend_prc, ")
            strsqlAuxRec.AppendLine("MIN(Parcelas.NumParc_Prc) AS NumParc_Prc, MIN(Parcelas.Tipo_Prc) AS Tipo_Prc, ")
            strsqlAuxRec.AppendLine("MIN(Parcelas.NumParcGer_Prc) AS NumParcGer_Prc, Parcelas.DiasDeAtraso ")

            strsqlAuxRec.AppendLine("FROM ")
            strsqlAuxRec.AppendLine("     (SELECT Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Data_Prc, ROW_NUMBER() OVER (PARTITION BY Empresa_prc, Obra_Prc, NumVend_prc ORDER BY Data_Prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc) AS Ordem,")

            strsqlAuxRec.AppendFormat("   DATEDIFF(DAY, Data_prc, '{0}') AS DiasDeAtraso", Format(Now(), "MM/dd/yyyy"))
            strsqlAuxRec.AppendLine("	    FROM ContasReceber")
            strsqlAuxRec.AppendFormat("   WHERE Data_Prc < '{0}'", dataCadastro.ToString("MM/dd/yyyy"))
            strsqlAuxRec.AppendLine("     GROUP BY Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Data_Prc")
            strsqlAuxRec.AppendLine(") Parcelas")
            strsqlAuxRec.AppendLine("INNER JOIN")
            strsqlAuxRec.AppendLine("     (SELECT Empresa_prc, Obra_Prc, NumVend_prc, ")
            strsqlAuxRec.AppendFormat("   MAX(DATEDIFF(DAY, Data_prc, GETDATE())) AS DiasDeAtraso ", dataCadastro.ToString("MM/dd/yyyy"))
            strsqlAuxRec.AppendLine("     FROM ContasReceber")
            strsqlAuxRec.AppendFormat("   WHERE Data_Prc < '{0}'", dataCadastro.ToString("MM/dd/yyyy"))
            strsqlAuxRec.AppendLine("     GROUP BY Empresa_prc, Obra_Prc, NumVend_prc")
            strsqlAuxRec.AppendLine("     ) MaioresParcelas")
            strsqlAuxRec.AppendLine("ON MaioresParcelas.Empresa_prc = Parcelas.Empresa_prc")
            strsqlAuxRec.AppendLine("AND MaioresParcelas.Obra_Prc = Parcelas.Obra_Prc")
            strsqlAuxRec.AppendLine("AND MaioresParcelas.NumVend_prc = Parcelas.NumVend_prc")
            strsqlAuxRec.AppendLine("AND MaioresParcelas.DiasDeAtraso = Parcelas.DiasDeAtraso AND Parcelas.Ordem = 1")

            strsqlAuxRec.AppendLine("LEFT JOIN InadimpRecup")
            strsqlAuxRec.AppendLine("     ON Parcelas.Empresa_prc = InadimpRecup.Empresa_iep")
            strsqlAuxRec.AppendLine("     AND Parcelas.Obra_Prc = InadimpRecup.Obra_iep")
            strsqlAuxRec.AppendLine("     AND Parcelas.NumVend_prc = InadimpRecup.NumVend_iep")

            strsqlAuxRec.AppendLine("LEFT JOIN InadimpEtapaGeral")
            strsqlAuxRec.AppendLine("     ON InadimpEtapaGeral.AtInat_ieg = 0")

            ' With no active stages the LEFT JOIN leaves the threshold NULL, and this comparison
            ' excludes every row.
            strsqlAuxRec.AppendLine("WHERE MaioresParcelas.DiasDeAtraso >= InadimpEtapaGeral.DiasAtraso_ieg")
            strsqlAuxRec.AppendLine("GROUP BY Parcelas.Empresa_prc, Parcelas.Obra_Prc, Parcelas.NumVend_prc, Parcelas.DiasDeAtraso")
            strsqlAuxRec.AppendLine(") AS Consulta")
            ' The numeric keys go in as formatted integers; the work code is quoted with its
            ' apostrophes doubled.
            strsqlAuxRec.AppendFormat("WHERE Consulta.Empresa_prc = {0}", empresa)
            strsqlAuxRec.AppendFormat("AND Consulta.Obra_Prc = '{0}'", Replace(obra, "'", "''"))
            strsqlAuxRec.AppendFormat("AND Consulta.NumVend_prc = {0}", venda)

            Return BE.LoadSqlRecordset(strsqlAuxRec.ToString)


        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Tratamento Tabela InadimpRecup"

    ''' <summary>
    ''' Retorna uma string sql para alterar uma recuperação
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetornarSqlAlterarStatusRecuperacao(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer, ByVal tipoParc As String, ByVal numParcGer As Integer, ByVal status As Integer, Optional ByVal executar As Boolean = False) As String
        ' Builds an UPDATE that changes Status_iep only on the active (0) recovery row with this
        ' full parcel key, so running it twice has no further effect. With executar True the
        ' statement runs immediately and an empty string is returned; this method opens no
        ' transaction of its own. Otherwise the text is returned for the caller to run alongside
        ' other statements.
        Try
            Dim strSql As New StringBuilder
            strSql.AppendLine("UPDATE InadimpRecup ")
            strSql.AppendFormat("SET Status_iep = {0} ", status)
            strSql.AppendFormat("WHERE Empresa_iep = {0} ", empresa)
            strSql.AppendFormat("AND Obra_iep = '{0}' ", Replace(obra, "'", "''"))
            strSql.AppendFormat("AND NumVend_iep = {0} ", venda)
            strSql.AppendFormat("AND NumParc_iep = {0} ", numParc)
            strSql.AppendFormat("AND TipoPrc_iep = '{0}' ", Replace(tipoParc, "'", "''"))
            strSql.AppendFormat("AND NumParcGer_iep = {0} ", numParcGer)
            strSql.AppendLine("AND Status_iep = 0")


            If executar Then
                Dim auxInad As New Repositorio.InadimpRecup
                auxInad.ExecuteSql(strSql.ToString)

                strSql = Nothing

                Return String.Empty

            Else
                Return strSql.ToString
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the sale has at least one recovery with Status_iep 0 (active), for any
    ''' parcel.
    ''' </summary>
    Public Function VerificaSeVendaPossuiRecuperacaoAtiva(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer) As Boolean
        Try

            Dim oInadimpRecup As New Repositorio.InadimpRecup
            oInadimpRecup.Where.Empresa_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.Empresa_iep.Value = empresa
            oInadimpRecup.Where.Obra_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.Obra_iep.Value = obra
            oInadimpRecup.Where.NumVend_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.NumVend_iep.Value = venda
            oInadimpRecup.Where.Status_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.Status_iep.Value = 0

            oInadimpRecup.Query.Load()

            Return Not oInadimpRecup.DefaultView.EOF

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sale-level variant: the UPDATE covers every active recovery of the sale, whatever the
    ''' parcel. The text is only returned here, not executed.
    ''' </summary>
    Public Function RetornarSqlAlterarStatusRecuperacao(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal status As Integer) As String
        Try

            Dim strSql As New StringBuilder
            strSql.AppendLine("UPDATE InadimpRecup ")
            strSql.AppendFormat("SET Status_iep = {0} ", status)
            strSql.AppendFormat("WHERE Empresa_iep = {0} ", empresa)
            strSql.AppendFormat("AND Obra_iep = '{0}' ", Replace(obra, "'", "''"))
            strSql.AppendFormat("AND NumVend_iep = {0} ", venda)
            strSql.AppendLine("AND Status_iep = 0")

            Return strSql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the active recovery for the parcel key and builds an UPDATE that inactivates its
    ''' active stages, recording the user and end date, then returns True. Returns False and leaves
    ''' stringSQL untouched when no active recovery exists. data is inserted verbatim, so it must
    ''' already be a SQL date literal or expression. With executar True the statement runs through
    ''' the loaded entity and stringSQL comes back empty.
    ''' </summary>
    Public Function RetornarSqlInativarEtapaAtivaDaRecuperacao(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer, ByVal tipoParc As String, ByVal numParcGer As Integer, ByVal usuario As String, ByVal data As String, ByRef stringSQL As String, Optional ByVal executar As Boolean = False) As Boolean
        Try

            Dim strSql As New StringBuilder

            Dim oInadimpRecup As Repositorio.InadimpRecup = Me.ConsultarRecuperacao(empresa, obra, venda, numParc, tipoParc, numParcGer, StatusRecuperacao.Ativo)
            ' ConsultarRecuperacao has already loaded this query; this call runs it again with the
            ' same filters.
            oInadimpRecup.Query.Load()

            If oInadimpRecup.DefaultView.RecordCount > 0 Then
                strSql.AppendLine("UPDATE InadimpEtapa ")
                strSql.AppendLine("SET AtInat_ine = 1 ")
                strSql.AppendFormat(", UsrFinalizou_ine = '{0}' ", Replace(usuario, "'", "''"))
                strSql.AppendFormat(", DataFim_ine = {0} ", data)
                ' Num_iep is read from the entity's current row after loading, so a single
                ' recovery's stages are targeted.
                strSql.AppendFormat("WHERE NumIep_ine = {0} ", oInadimpRecup.Num_iep)
                ' AtInat_ine = 0 limits the change to stages still open; finished stages keep
                ' their existing end date and finishing user.
                strSql.AppendLine("AND AtInat_ine = 0")

                stringSQL = strSql.ToString

                If executar Then
                    Dim auxInad As Repositorio.InadimpRecup = oInadimpRecup
                    auxInad.ExecuteSql(stringSQL.ToString)
                    stringSQL = String.Empty
                End If

                Return True

            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sale-level variant: returns the UPDATE text for the active stages of the sale's active
    ''' recovery. Returns an empty string when the sale has none. Nothing runs here, and data must
    ''' already be embeddable SQL.
    ''' </summary>
    Public Function RetornarSqlInativarEtapaAtivaDaRecuperacao(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal usuario As String, ByVal data As String) As String
        Try
            Dim strSql As New StringBuilder

            Dim oInadimpRecup As Repositorio.InadimpRecup = Me.ConsultarRecuperacao(empresa, obra, venda, StatusRecuperacao.Ativo)
            oInadimpRecup.Query.Load()

            If oInadimpRecup.DefaultView.RecordCount > 0 Then
                strSql.AppendLine("UPDATE InadimpEtapa ")
                strSql.AppendLine("SET AtInat_ine = 1 ")
                strSql.AppendFormat(", UsrFinalizou_ine = '{0}' ", Replace(usuario, "'", "''"))
                strSql.AppendFormat(", DataFim_ine = {0} ", data)
                strSql.AppendFormat("WHERE NumIep_ine = {0} ", oInadimpRecup.Num_iep)
                strSql.AppendLine("AND AtInat_ine = 0")
            End If

            Return strSql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works like the sale-level variant, but finds the recovery through a parcel list and uses
    ''' today's date formatted by MetodosGerais.FormatarDataBD as the end date. Returns an empty
    ''' string when no active recovery matches.
    ''' </summary>
    Public Function RetornarSqlInativarEtapaAtivaDaRecuperacaoPorParcela(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroVenda As Integer, ByVal listaParcelas As String, ByVal usuarioLogado As String) As String
        Try
            Dim strSql As New StringBuilder

            Dim oInadimpRecup As Repositorio.InadimpRecup = Me.ConsultarRecuperacaoPorParcela(codigoEmpresa, codigoObra, numeroVenda, StatusRecuperacao.Ativo, listaParcelas)
            oInadimpRecup.Query.Load()

            If oInadimpRecup.DefaultView.RecordCount > 0 Then
                strSql.AppendLine("UPDATE InadimpEtapa ")
                strSql.AppendLine("SET AtInat_ine = 1 ")
                strSql.AppendFormat(", UsrFinalizou_ine = '{0}' ", Replace(usuarioLogado, "'", "''"))
                strSql.AppendFormat(", DataFim_ine = {0} ", MetodosGerais.FormatarDataBD(Date.Today, False))
                strSql.AppendFormat("WHERE NumIep_ine = {0} ", oInadimpRecup.Num_iep)
                strSql.AppendLine("AND AtInat_ine = 0")
            End If

            Return strSql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Values stored in Status_iep: Ativo 0, Concluido 1, Cancelado 2. The literal 0 in this
    ''' class's SQL strings and filters corresponds to Ativo.
    ''' </summary>
    Public Enum StatusRecuperacao
        Ativo
        Concluido
        Cancelado
    End Enum

    ''' <summary>
    ''' Altera o status da recuperação
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="venda"></param>
    ''' <param name="numParc"></param>
    ''' <param name="tipoParc"></param>
    ''' <param name="numParcGer"></param>
    ''' <param name="status"></param>
    ''' <remarks></remarks>
    Public Sub AlterarStatusRecuperacao(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer, ByVal tipoParc As String, ByVal numParcGer As Integer, ByVal status As StatusRecuperacao)
        ' Changes only an active recovery with this parcel key; if none exists the call does
        ' nothing. Every column is copied into a new Info, so Alter writes the row back unchanged
        ' except for the status. The lookup runs before the transaction begins.
        Try
            Dim oInadimpRecup As Repositorio.InadimpRecup = Me.ConsultarRecuperacao(empresa, obra, venda, numParc, tipoParc, numParcGer, StatusRecuperacao.Ativo)
            If Not oInadimpRecup.DefaultView.EOF Then

                Dim oInadimpRecupInfo As New Repositorio.InadimpRecupInfo
                oInadimpRecupInfo.Num_iep = oInadimpRecup.Num_iep
                oInadimpRecupInfo.Empresa_iep = oInadimpRecup.Empresa_iep
                oInadimpRecupInfo.Obra_iep = oInadimpRecup.Obra_iep
                oInadimpRecupInfo.NumVend_iep = oInadimpRecup.NumVend_iep
                oInadimpRecupInfo.NumParc_iep = oInadimpRecup.NumParc_iep
                oInadimpRecupInfo.TipoPrc_iep = oInadimpRecup.TipoPrc_iep
                oInadimpRecupInfo.NumParcGer_iep = oInadimpRecup.NumParcGer_iep
                oInadimpRecupInfo.DataCad_iep = oInadimpRecup.DataCad_iep
                oInadimpRecupInfo.UsrCad_iep = oInadimpRecup.UsrCad_iep
                oInadimpRecupInfo.Status_iep = status

                Dim Transaction As TransactionMgr
                Transaction = TransactionMgr.ThreadTransactionMgr
                Transaction.BeginTransaction()

                Try
                    ' A fresh entity performs the Alter, so the lookup entity's filters play no
                    ' part in it.
                    oInadimpRecup = New Repositorio.InadimpRecup
                    oInadimpRecup.Alter(oInadimpRecupInfo)
                    Transaction.CommitTransaction()
                Catch ex As Exception
                    Transaction.RollbackTransaction()
                    Throw
                End Try
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera o status da recuperação
    ''' </summary>
    ''' <param name="condigoRecup"></param>
    ''' <param name="status"></param>
    ''' <remarks></remarks>
    Public Sub AlterarStatusRecuperacao(ByVal condigoRecup As Integer, ByVal status As StatusRecuperacao)
        ' Changes the status of recovery condigoRecup only while it is still active; a concluded
        ' or cancelled recovery is left alone. GetInfoData copies the current row, so only
        ' Status_iep differs in what Alter writes.
        Try
            Dim oInadimpRecup As Repositorio.InadimpRecup = Me.ConsultarRecuperacao(condigoRecup, StatusRecuperacao.Ativo)
            If Not oInadimpRecup.DefaultView.EOF Then

                Dim oInadimpRecupInfo As Repositorio.InadimpRecupInfo = oInadimpRecup.GetInfoData

                oInadimpRecupInfo.Status_iep = status

                Dim Transaction As TransactionMgr
                Transaction = TransactionMgr.ThreadTransactionMgr
                Transaction.BeginTransaction()

                Try
                    oInadimpRecup = New Repositorio.InadimpRecup
                    oInadimpRecup.Alter(oInadimpRecupInfo)
                    Transaction.CommitTransaction()
                Catch ex As Exception
                    Transaction.RollbackTransaction()
                    Throw
                End Try
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads recoveries matching the full parcel key and the given status; the entity is empty when
    ''' none match.
    ''' </summary>
    Public Function ConsultarRecuperacao(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer, ByVal tipoParc As String, ByVal numParcGer As Integer, ByVal status As StatusRecuperacao) As Repositorio.InadimpRecup
        Try
            Dim oInadimpRecup As New Repositorio.InadimpRecup
            oInadimpRecup.Where.Empresa_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.Empresa_iep.Value = empresa
            oInadimpRecup.Where.Obra_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.Obra_iep.Value = obra
            oInadimpRecup.Where.NumVend_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.NumVend_iep.Value = venda
            oInadimpRecup.Where.NumParc_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.NumParc_iep.Value = numParc
            oInadimpRecup.Where.TipoPrc_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.TipoPrc_iep.Value = tipoParc
            oInadimpRecup.Where.NumParcGer_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.NumParcGer_iep.Value = numParcGer
            oInadimpRecup.Where.Status_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.Status_iep.Value = status
            oInadimpRecup.Query.Load()
            Return oInadimpRecup
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the sale's recoveries that have the given status, for any parcel.
    ''' </summary>
    Public Function ConsultarRecuperacao(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal status As StatusRecuperacao) As Repositorio.InadimpRecup
        Try
            Dim oInadimpRecup As New Repositorio.InadimpRecup
            oInadimpRecup.Where.Empresa_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.Empresa_iep.Value = empresa
            oInadimpRecup.Where.Obra_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.Obra_iep.Value = obra
            oInadimpRecup.Where.NumVend_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.NumVend_iep.Value = venda
            oInadimpRecup.Where.Status_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.Status_iep.Value = status
            oInadimpRecup.Query.Load()
            Return oInadimpRecup
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the recovery with this Num_iep only if it also has the given status.
    ''' </summary>
    Public Function ConsultarRecuperacao(ByVal codigoRecup As Integer, ByVal status As StatusRecuperacao) As Repositorio.InadimpRecup
        Try
            Dim oInadimpRecup As New Repositorio.InadimpRecup
            oInadimpRecup.Where.Num_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.Num_iep.Value = codigoRecup
            oInadimpRecup.Where.Status_iep.Operator = WhereParameter.Operand.Equal
            oInadimpRecup.Where.Status_iep.Value = status
            oInadimpRecup.Query.Load()
            Return oInadimpRecup
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the sale's recoveries with the given status whose parcel appears in listaParcela. The
    ''' result of fn_MontarCondicaoTresCampos, called on the list with ',' as separator, is
    ''' inner-joined. Its PrimeiroCampo, SegundoCampo and TerceiroCampo must equal NumParcGer_iep,
    ''' NumParc_iep and TipoPrc_iep respectively.
    ''' </summary>
    Public Function ConsultarRecuperacaoPorParcela(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroVenda As Integer, ByVal status As StatusRecuperacao, ByVal listaParcela As String) As Repositorio.InadimpRecup
        Try
            Dim oInadimpRecup As New Repositorio.InadimpRecup
            oInadimpRecup.Joins.Add("SELECT * FROM fn_MontarCondicaoTresCampos('" & Replace(listaParcela, "'", "''") & "',',')", "ParcReneg", JoinParameter.enumJoinType.InnerJoin, True)

            oInadimpRecup.Joins("ParcReneg").NumParcGer_iep.JoinColumn = "PrimeiroCampo"
            oInadimpRecup.Joins("ParcReneg").NumParc_iep.JoinColumn = "SegundoCampo"
            oInadimpRecup.Joins("ParcReneg").TipoPrc_iep.JoinColumn = "TerceiroCampo"

            ' Only values are set here, so the comparison uses the entity's default operator.
            oInadimpRecup.Where.Empresa_iep.Value = codigoEmpresa
            oInadimpRecup.Where.Obra_iep.Value = codigoObra
            oInadimpRecup.Where.NumVend_iep.Value = numeroVenda
            oInadimpRecup.Where.Status_iep.Value = status
            oInadimpRecup.Query.Load()
            Return oInadimpRecup
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Builds the recovery grid as an in-memory recordset. It lists existing recoveries whose
    ''' status is not in listaDeStatus, optionally only those with an active stage assigned to
    ''' usuarioResponsavel, then overdue sales without a recovery. After the base columns come one
    ''' integer column per stage (Etapa plus Num_ieg), then DiasDeAtrasoDaEtapa, TituloEtapa and
    ''' PossuiEtapa. A stage column gets 1 when it is the recovery's active stage and 2 more when it
    ''' is the highest threshold reached, so 3 means both.
    ''' </summary>
    Public Function ConsultarGridRecuperacao(ByVal listaEmpObr As String, ByVal listaDeStatus As String, ByVal usuarioLogin As String, Optional ByVal usuarioResponsavel As String = "") As UAUADODB.Recordset
        Try
            Dim oInadimpRecup As New Repositorio.InadimpRecup
            Dim Rec2 As New UAUADODB.Recordset
            Dim Rec3 As New UAUADODB.Recordset

            Dim sqlContasReceber As New StringBuilder


            oInadimpRecup.Query.AddResultColumn(Repositorio.InadimpRecup.ColumnNames.Num_iep)
            oInadimpRecup.Query.AddResultColumn(Repositorio.InadimpRecup.ColumnNames.Empresa_iep)
            oInadimpRecup.Query.AddResultColumn(Repositorio.InadimpRecup.ColumnNames.Obra_iep)
            oInadimpRecup.Query.AddResultColumn(Repositorio.InadimpRecup.ColumnNames.NumVend_iep)

            ' Due date and client come from the joined ContasReceber/Recebidas subquery; days
            ' overdue are counted from that due date to today.
            oInadimpRecup.Query.AddResultExpression("ContasReceber.Data_prc", "Data_prc")
            oInadimpRecup.Query.AddResultExpression("ContasReceber.Cliente_Prc", "Cliente_Prc")
            oInadimpRecup.Query.AddResultColumn("Nome_pes")
            oInadimpRecup.Query.AddResultExpression("DATEDIFF(DAY, ContasReceber.Data_prc, '" & Format(Date.Today, "MM/dd/yyyy") & "')", "DiasDeAtraso")

            oInadimpRecup.Query.AddResultColumn("Descr_obr")
            oInadimpRecup.Query.AddResultColumn("Desc_emp")
            ' Across the grouped stage rows, MAX is 1 when any joined stage has a non-zero
            ' Pendente_ine, giving 'TRUE'. A recovery with no stages yields NULL, which maps to 0
            ' and 'FALSE'.
            oInadimpRecup.Query.AddResultExpression("CASE WHEN MAX(CASE WHEN InadimpEtapa.Pendente_ine = 0 THEN 0 ELSE (CASE WHEN InadimpEtapa.Pendente_ine IS NULL THEN 0 ELSE 1 END) END) = 0 THEN 'FALSE' ELSE 'TRUE' END", "PossuiPendente")
            oInadimpRecup.Query.AddResultColumn(Repositorio.InadimpRecup.ColumnNames.Status_iep)

            'Sql para buscar dados do contasreceber e retornar tambem recebidas
            sqlContasReceber.AppendLine("	SELECT Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Data_Prc, Cliente_Prc from ContasReceber")
            ' The UNION with Recebidas keeps a recovery listed after its parcel has been received,
            ' with DataVenci_rec serving as the due date.
            sqlContasReceber.AppendLine("	UNION")
            sqlContasReceber.AppendLine("	SELECT Empresa_rec, Obra_rec, NumVend_rec, NumParc_rec, Tipo_rec, NumParcGer_rec, DataVenci_rec, Cliente_rec from Recebidas")

            ' Inner join on the full parcel key; a recovery whose parcel is in neither table drops
            ' out of the grid.
            oInadimpRecup.Joins.Add(sqlContasReceber.ToString, "ContasReceber", JoinParameter.enumJoinType.InnerJoin, True)

            oInadimpRecup.Joins("ContasReceber").Empresa_iep.JoinColumn = Repositorio.ContasReceber.ColumnNames.Empresa_prc
            oInadimpRecup.Joins("ContasReceber").Obra_iep.JoinColumn = Repositorio.ContasReceber.ColumnNames.Obra_Prc
            oInadimpRecup.Joins("ContasReceber").NumVend_iep.JoinColumn = Repositorio.ContasReceber.ColumnNames.NumVend_prc
            oInadimpRecup.Joins("ContasReceber").NumParc_iep.JoinColumn = Repositorio.ContasReceber.ColumnNames.NumParc_Prc
            oInadimpRecup.Joins("ContasReceber").TipoPrc_iep.JoinColumn = Repositorio.ContasReceber.ColumnNames.Tipo_Prc
            oInadimpRecup.Joins("ContasReceber").NumParcGer_iep.JoinColumn = Repositorio.ContasReceber.ColumnNames.NumParcGer_Prc

            ' Limits the grid to works in listaEmpObr, with apostrophes in the list doubled.
            oInadimpRecup.Joins.Add(String.Format("SELECT * FROM fn_ListEmpObr('{0}',',')", Replace(listaEmpObr, "'", "''")), "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
            oInadimpRecup.Joins("EmpObras").Empresa_iep.JoinColumn = "Empresa"
            oInadimpRecup.Joins("EmpObras").Obra_iep.JoinColumn = "Obra"

            ' A left join, so a row with no matching client record still appears, with a null
            ' name.
            oInadimpRecup.Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftJoin)
            oInadimpRecup.Joins("Pessoas").AddJoinCondition(oInadimpRecup.Joins("ContasReceber"), Repositorio.ContasReceber.Parameters.Cliente_Prc, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

            oInadimpRecup.Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
            oInadimpRecup.Joins("Obras").Empresa_iep.JoinColumn = "Empresa_obr"
            oInadimpRecup.Joins("Obras").Obra_iep.JoinColumn = "Cod_obr"

            oInadimpRecup.Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
            oInadimpRecup.Joins("Empresas").Empresa_iep.JoinColumn = "Codigo_emp"

            ' Left-joins every stage of the recovery, feeding PossuiPendente and the
            ' responsible-user filter; the GROUP BY folds these rows back to one per recovery.
            oInadimpRecup.Joins.Add("InadimpEtapa", JoinParameter.enumJoinType.LeftJoin)
            oInadimpRecup.Joins("InadimpEtapa").Num_iep.JoinColumn = "NumIep_ine"

            oInadimpRecup.Query.OpenParenthesis()
            ' NotIn drops recoveries whose status appears in listaDeStatus.
            oInadimpRecup.Where.Status_iep.Operator = WhereParameter.Operand.NotIn
            oInadimpRecup.Where.Status_iep.Value = listaDeStatus
            oInadimpRecup.Query.CloseParenthesis()

            ' This filter applies to the left-joined stage rows, so only recoveries with an active
            ' stage (AtInat_ine 0) assigned to that user remain.
            If Not String.IsNullOrEmpty(usuarioResponsavel) Then
                oInadimpRecup.Query.AddConjunction(WhereParameter.Conj.And_)
                oInadimpRecup.Query.OpenParenthesis()
                oInadimpRecup.Query.AddWhereParemeter(WhereParameter.Conj.And_, "UsrResp_ine", SqlDbType.VarChar, WhereParameter.Operand.Equal, usuarioResponsavel)
                oInadimpRecup.Query.AddWhereParemeter(WhereParameter.Conj.And_, "AtInat_ine", SqlDbType.TinyInt, WhereParameter.Operand.Equal, 0)
                oInadimpRecup.Query.CloseParenthesis()
            End If

            ' Groups on every non-aggregated selected column plus the parcel key, so each recovery
            ' yields one row.
            oInadimpRecup.Query.AddGroupBy(Repositorio.InadimpRecup.ColumnNames.Num_iep)
            oInadimpRecup.Query.AddGroupBy(Repositorio.InadimpRecup.ColumnNames.Empresa_iep)
            oInadimpRecup.Query.AddGroupBy(Repositorio.InadimpRecup.ColumnNames.Obra_iep)
            oInadimpRecup.Query.AddGroupBy(Repositorio.InadimpRecup.ColumnNames.NumVend_iep)
            oInadimpRecup.Query.AddGroupBy(Repositorio.InadimpRecup.ColumnNames.NumParc_iep)
            oInadimpRecup.Query.AddGroupBy(Repositorio.InadimpRecup.ColumnNames.TipoPrc_iep)
            oInadimpRecup.Query.AddGroupBy(Repositorio.InadimpRecup.ColumnNames.NumParcGer_iep)
            oInadimpRecup.Query.AddGroupBy(Repositorio.InadimpRecup.ColumnNames.DataCad_iep)
            oInadimpRecup.Query.AddGroupBy(Repositorio.InadimpRecup.ColumnNames.UsrCad_iep)
            oInadimpRecup.Query.AddGroupBy(Repositorio.InadimpRecup.ColumnNames.Status_iep)
            oInadimpRecup.Query.AddGroupBy(Repositorio.ContasReceber.ColumnNames.Data_Prc)
            oInadimpRecup.Query.AddGroupBy(Repositorio.ContasReceber.ColumnNames.Cliente_Prc)
            oInadimpRecup.Query.AddGroupBy("Nome_pes")
            oInadimpRecup.Query.AddGroupBy("Descr_obr")
            oInadimpRecup.Query.AddGroupBy("Desc_emp")

            oInadimpRecup.Query.Load()

            ' The stages arrive ordered by DiasAtraso_ieg ascending, and the loops below rely on
            ' that order to keep the highest threshold reached.
            Rec2 = Me.EtapasGeraisAtivasEUtilizadas(listaEmpObr)

            Dim rsFinal As New UAUADODB.Recordset
            With oInadimpRecup.DefaultView
                Dim QtdFields As Integer
                ' Copies the base query's column names, types and sizes so rows can be copied by
                ' position.
                For QtdFields = 0 To .Fields.Count - 1
                    rsFinal.Fields.Append(.Fields(QtdFields).Name, .Fields(QtdFields).Type, .Fields(QtdFields).DefinedSize)
                Next

                ' Adds one column per stage. The stage query's UNION removes duplicate rows, so
                ' each Num_ieg yields a single column name.
                While Not Rec2.EOF
                    rsFinal.Fields.Append("Etapa" & Rec2.Fields("Num_ieg").Value, UAUADODB.DataTypeEnum.adInteger, 0)
                    Rec2.MoveNext()
                End While

                rsFinal.Fields.Append("DiasDeAtrasoDaEtapa", UAUADODB.DataTypeEnum.adInteger, 0)
                rsFinal.Fields.Append("TituloEtapa", UAUADODB.DataTypeEnum.adVarChar, 100)
                rsFinal.Fields.Append("PossuiEtapa", UAUADODB.DataTypeEnum.adVarChar, 100)

                ' Opens the recordset with no source connection, making it an in-memory recordset
                ' built from the appended fields.
                rsFinal.Open(System.Reflection.Missing.Value, System.Reflection.Missing.Value, -1, -1)

                While Not .EOF
                    rsFinal.AddNew()
                    For QtdFields = 0 To .Fields.Count - 1
                        rsFinal.Fields(QtdFields).Value = .Fields(QtdFields).Value
                    Next

                    ' The stage columns sit right after the copied base columns, so indexes
                    ' Colunas to Colunas + stages − 1 are exactly the Etapa columns; each is reset
                    ' to 0 for every row.
                    Dim Colunas As Integer = .Fields.Count
                    For i = Colunas To Colunas + (Rec2.RecordCount - 1)
                        rsFinal.Fields(i).Value = 0 'Grava 0 nos campos vazios.
                    Next

                    Dim Etapa As String = ""
                    Dim TituloEtapa As String = ""
                    Dim DiasDeAtrasoEtapa As String = ""

                    Rec2.MoveFirst()

                    ' Stages are in ascending order, so the last match wins. Example: thresholds
                    ' 30, 60 and 90 with a row 75 days overdue leave the 60-day stage in Etapa,
                    ' TituloEtapa and DiasDeAtrasoEtapa.
                    While Not Rec2.EOF
                        If (.Fields("DiasDeAtraso").Value >= Rec2.Fields("DiasAtraso_ieg").Value) Then
                            Etapa = "Etapa" & Rec2.Fields("Num_ieg").Value
                            TituloEtapa = Rec2.Fields("TituloEtapa_ieg").Value
                            DiasDeAtrasoEtapa = Rec2.Fields("DiasAtraso_ieg").Value
                        End If
                        Rec2.MoveNext()
                    End While

                    ' For a real recovery, its active InadimpEtapa, if any, sets the matching
                    ' stage column to 1. That column exists because EtapasGeraisAtivasEUtilizadas
                    ' includes stages used by active recovery stages in these works.
                    If .Fields("Num_iep").Value > 0 Then
                        Dim oInadimpEtapa As New Repositorio.InadimpEtapa
                        oInadimpEtapa.Where.NumIep_ine.Operator = WhereParameter.Operand.Equal
                        oInadimpEtapa.Where.NumIep_ine.Value = .Fields("Num_iep").Value
                        oInadimpEtapa.Where.AtInat_ine.Operator = WhereParameter.Operand.Equal
                        oInadimpEtapa.Where.AtInat_ine.Value = 0
                        oInadimpEtapa.Query.Load()
                        If Not oInadimpEtapa.DefaultView.EOF Then
                            rsFinal.Fields("Etapa" & oInadimpEtapa.DefaultView.Fields("NumIeg_ine").Value).Value = 1
                        End If
                        ' PossuiEtapa here records only that a recovery record exists (Num_iep >
                        ' 0), whether or not an active stage was found.
                        rsFinal.Fields("PossuiEtapa").Value = "TRUE"
                    Else
                        rsFinal.Fields("PossuiEtapa").Value = "FALSE"
                    End If

                    ' Adding 2 turns a column already set to 1 into 3. Example: an active 60-day
                    ' stage on a row 75 days overdue makes that column read 3.
                    If Etapa <> "" Then
                        rsFinal.Fields(Etapa).Value += 2
                        rsFinal.Fields("TituloEtapa").Value = TituloEtapa
                        rsFinal.Fields("DiasDeAtrasoDaEtapa").Value = DiasDeAtrasoEtapa
                    Else
                        ' When no threshold is reached, the title column receives 0 and so does
                        ' the days column.
                        rsFinal.Fields("TituloEtapa").Value = 0
                        rsFinal.Fields("DiasDeAtrasoDaEtapa").Value = 0
                    End If

                    rsFinal.Update()
                    oInadimpRecup.DefaultView.MoveNext()
                End While

                ' Overdue sales without an active recovery, computed as of today for the logged-in
                ' user. Their column names match the base columns, so values are copied by name.
                Rec3 = Me.ConsultarParcelasInadimplentesGridRecuperacao(listaEmpObr, usuarioLogin, Date.Today)

                While Not Rec3.EOF
                    rsFinal.AddNew()
                    Dim qtdCamposRec3 As Integer
                    For qtdCamposRec3 = 0 To Rec3.Fields.Count - 1
                        rsFinal.Fields(Rec3.Fields(qtdCamposRec3).Name).Value = Rec3.Fields(qtdCamposRec3).Value
                    Next

                    ' Rec3 has the same twelve columns in the same order as the base query, so
                    ' this index range again covers exactly the stage columns.
                    Dim Colunas As Integer = Rec3.Fields.Count
                    For i = Colunas To Colunas + (Rec2.RecordCount - 1)
                        rsFinal.Fields(i).Value = 0 'Grava 0 nos campos vazios.
                    Next

                    Dim Etapa As String = ""
                    Dim TituloEtapa As String = ""
                    Dim DiasDeAtrasoEtapa As String = ""

                    Rec2.MoveFirst()

                    While Not Rec2.EOF
                        If Rec3.Fields("DiasDeAtraso").Value >= Rec2.Fields("DiasAtraso_ieg").Value Then
                            Etapa = "Etapa" & Rec2.Fields("Num_ieg").Value
                            TituloEtapa = Rec2.Fields("TituloEtapa_ieg").Value
                            DiasDeAtrasoEtapa = Rec2.Fields("DiasAtraso_ieg").Value
                        End If
                        Rec2.MoveNext()
                    End While

                    ' These rows have no recovery, so a stage column can only be 0 or 2.
                    ' PossuiEtapa is set to 'FALSE' only when a threshold was found; otherwise it
                    ' stays unset.
                    If Etapa <> "" Then
                        rsFinal.Fields(Etapa).Value += 2
                        rsFinal.Fields("TituloEtapa").Value = TituloEtapa
                        rsFinal.Fields("DiasDeAtrasoDaEtapa").Value = DiasDeAtrasoEtapa
                        rsFinal.Fields("PossuiEtapa").Value = "FALSE"
                    Else
                        rsFinal.Fields("TituloEtapa").Value = 0
                        rsFinal.Fields("DiasDeAtrasoDaEtapa").Value = 0
                    End If

                    rsFinal.Update()
                    Rec3.MoveNext()
                End While

            End With

            ' Rewinds to the first row when there is one, so callers read from the start.
            If rsFinal.RecordCount > 0 Then rsFinal.MoveFirst()
            Return rsFinal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cancels the active recovery codigoRecup and returns False when its parcel no longer exists
    ''' in ContasReceber. Returns True when the parcel is still there, or when no active recovery
    ''' has that code. The cancellation runs in its own transaction inside AlterarStatusRecuperacao.
    ''' </summary>
    Public Function ValidarParcelaEmContasReceber(ByVal codigoRecup As Integer) As Boolean
        Try
            Dim oInadimpRecup As Repositorio.InadimpRecup = Me.ConsultarRecuperacao(codigoRecup, StatusRecuperacao.Ativo)
            If Not oInadimpRecup.DefaultView.EOF Then
                Dim oContasReceber As New Repositorio.ContasReceber
                oContasReceber.Where.Empresa_prc.Operator = WhereParameter.Operand.Equal
                oContasReceber.Where.Empresa_prc.Value = oInadimpRecup.Empresa_iep
                oContasReceber.Where.Obra_Prc.Operator = WhereParameter.Operand.Equal
                oContasReceber.Where.Obra_Prc.Value = oInadimpRecup.Obra_iep
                oContasReceber.Where.NumVend_prc.Operator = WhereParameter.Operand.Equal
                oContasReceber.Where.NumVend_prc.Value = oInadimpRecup.NumVend_iep
                oContasReceber.Where.NumParc_Prc.Operator = WhereParameter.Operand.Equal
                oContasReceber.Where.NumParc_Prc.Value = oInadimpRecup.NumParc_iep
                oContasReceber.Where.Tipo_Prc.Operator = WhereParameter.Operand.Equal
                oContasReceber.Where.Tipo_Prc.Value = oInadimpRecup.TipoPrc_iep
                oContasReceber.Where.NumParcGer_Prc.Operator = WhereParameter.Operand.Equal
                oContasReceber.Where.NumParcGer_Prc.Value = oInadimpRecup.NumParcGer_iep
                oContasReceber.Query.Load()
                If oContasReceber.DefaultView.EOF Then
                    Me.AlterarStatusRecuperacao(codigoRecup, StatusRecuperacao.Cancelado)
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "Tratamento Tabela InadimpEtapa"

    ''' <summary>
    ''' Lists distinct users (login and name) responsible for at least one active recovery stage. A
    ''' given nomeResponsavel is passed unchanged to a LIKE comparison on the name, so any wildcards
    ''' must come from the caller.
    ''' </summary>
    Public Function ConsultarResponsaveis(Optional ByVal nomeResponsavel As String = "") As Repositorio.Usuarios
        Dim auxUsuario As New Repositorio.Usuarios

        auxUsuario.Query.Distinct = True
        auxUsuario.Query.AddResultColumn(Repositorio.Usuarios.ColumnNames.Login_usr)
        auxUsuario.Query.AddResultColumn(Repositorio.Usuarios.ColumnNames.Nome_usr)

        auxUsuario.Joins.Add("InadimpEtapa", JoinParameter.enumJoinType.InnerJoin)
        auxUsuario.Joins("InadimpEtapa").Login_usr.JoinColumn = Repositorio.InadimpEtapa.ColumnNames.UsrResp_ine

        auxUsuario.Query.OpenParenthesis()
        auxUsuario.Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, Repositorio.InadimpEtapa.ColumnNames.AtInat_ine, SqlDbType.TinyInt, WhereParameter.Operand.Equal, 0)
        auxUsuario.Query.CloseParenthesis()

        If nomeResponsavel <> "" Then
            auxUsuario.Query.AddConjunction(WhereParameter.Conj.And_)
            auxUsuario.Query.OpenParenthesis()
            auxUsuario.Where.Nome_usr.Operator = WhereParameter.Operand.Like
            auxUsuario.Where.Nome_usr.Value = nomeResponsavel
            auxUsuario.Query.CloseParenthesis()
        End If

        auxUsuario.Query.Load()

        Return auxUsuario
    End Function

    ''' <summary>
    ''' Retorna todos as etapas Gerais que estão ativas ou estão sendo usadas em recuperações ativas por ordem de dias
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EtapasGeraisAtivasEUtilizadas(ByVal listaEmpObr As String) As UAUADODB.Recordset
        ' Returns active general stages plus any stage, even inactive, still referenced by an
        ' active InadimpEtapa of a recovery in the listed works. UNION removes duplicates and rows
        ' are ordered by DiasAtraso_ieg ascending. ConsultarGridRecuperacao depends on both the
        ' one-row-per-stage set and that ascending order.
        Try
            Dim sqlEtapasGer As New StringBuilder
            Dim BE As New SqlClientEntity

            sqlEtapasGer.AppendLine("SELECT InadimpEtapaGeral.* ")
            sqlEtapasGer.AppendLine("FROM InadimpEtapaGeral")
            sqlEtapasGer.AppendLine("WHERE AtInat_ieg = 0")
            sqlEtapasGer.AppendLine("UNION")
            sqlEtapasGer.AppendLine("SELECT InadimpEtapaGeral.*")
            sqlEtapasGer.AppendLine("FROM InadimpEtapa")
            sqlEtapasGer.AppendLine("INNER JOIN InadimpEtapaGeral")
            sqlEtapasGer.AppendLine("ON InadimpEtapaGeral.Num_ieg = InadimpEtapa.NumIeg_ine")
            sqlEtapasGer.AppendLine("INNER JOIN InadimpRecup")
            sqlEtapasGer.AppendLine("ON InadimpRecup.Num_iep = InadimpEtapa.NumIep_ine")
            sqlEtapasGer.AppendFormat("INNER JOIN fn_ListEmpObr('{0}', ',')", Replace(listaEmpObr, "'", "''"))
            sqlEtapasGer.AppendLine("ON InadimpRecup.Empresa_iep = Empresa")
            sqlEtapasGer.AppendLine("AND InadimpRecup.Obra_iep = Obra")
            sqlEtapasGer.AppendLine("WHERE AtInat_ine = 0")
            sqlEtapasGer.AppendLine("ORDER BY DiasAtraso_ieg")


            Return BE.LoadSqlRecordset(sqlEtapasGer.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Insere uma etapa de uma recuperação.
    ''' </summary>
    ''' <param name="Info"></param>
    ''' <remarks></remarks>
    Private Function InserirInadimpEtapa(ByVal Info As Repositorio.InadimpEtapaInfo) As Integer
        ' Numbers stages within a recovery: Num_ine is that recovery's largest Num_ine plus one,
        ' or 1 for its first stage, and is returned to the caller. Example: recovery 12 with
        ' stages 1 and 2 gets stage 3.
        Try
            Dim oInadimpEtapaGeral As New Repositorio.InadimpEtapa
            oInadimpEtapaGeral.Where.NumIep_ine.Value = Info.NumIep_ine
            oInadimpEtapaGeral.Aggregate.Num_ine.Function = AggregateParameter.Func.Max
            oInadimpEtapaGeral.Aggregate.Num_ine.Alias = "MaxCod"
            oInadimpEtapaGeral.Query.Load()
            Dim MaxCod As Integer
            If oInadimpEtapaGeral.IsColumnNull("MaxCod") Then
                MaxCod = 1
            Else
                MaxCod = CType(oInadimpEtapaGeral.DefaultView.Fields("MaxCod").Value + 1, Integer)
            End If

            oInadimpEtapaGeral = New Repositorio.InadimpEtapa
            Info.Num_ine = MaxCod
            oInadimpEtapaGeral.Insert(Info)

            Return MaxCod

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Altera uma etapa de uma recuperação.
    ''' </summary>
    ''' <param name="Info"></param>
    ''' <remarks></remarks>
    Private Sub AlterarInadimpEtapa(ByVal Info As Repositorio.InadimpEtapaInfo)
        ' Updates an existing recovery stage by key inside GravarInadimpEtapa's transaction.
        Try
            Dim oInadimpEtapaGeral As New Repositorio.InadimpEtapa
            oInadimpEtapaGeral.Alter(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava uma nova etapa de uma recuperação ou altera uma etapa de uma recuperação existente
    ''' </summary>
    ''' <param name="Info"></param>
    ''' <remarks></remarks>
    Public Function GravarInadimpEtapa(ByVal Info As Repositorio.InadimpEtapaInfo) As Integer
        ' Num_ine 0 inserts with a generated number; any other value alters. Both paths return the
        ' stage number, so after an insert the caller receives the new key.
        Try
            Dim Transaction As TransactionMgr
            Transaction = TransactionMgr.ThreadTransactionMgr
            Transaction.BeginTransaction()

            Try
                Dim retornoInsercao As Integer
                If Info.Num_ine = 0 Then
                    retornoInsercao = InserirInadimpEtapa(Info)
                Else
                    AlterarInadimpEtapa(Info)
                    retornoInsercao = Info.Num_ine
                End If

                Transaction.CommitTransaction()
                Return retornoInsercao

            Catch ex As Exception
                Transaction.RollbackTransaction()
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta uma etapa de uma recuperação com base no campo chave composta
    ''' </summary>
    ''' <param name="codigoEtapa"></param>
    ''' <param name="codigoRecup"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarInadimpEtapa(ByVal codigoEtapa As Integer, ByVal codigoRecup As Integer) As Repositorio.InadimpEtapa
        ' Loads a recovery stage by stage number and recovery code; the entity is empty when none
        ' is found.
        Try
            Dim oInadimpEtapa As New Repositorio.InadimpEtapa
            oInadimpEtapa.Where.Num_ine.Operator = WhereParameter.Operand.Equal
            oInadimpEtapa.Where.Num_ine.Value = codigoEtapa
            oInadimpEtapa.Where.NumIep_ine.Operator = WhereParameter.Operand.Equal
            oInadimpEtapa.Where.NumIep_ine.Value = codigoRecup
            oInadimpEtapa.Query.Load()
            Return oInadimpEtapa
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarGridInadimpEtapasPorRecuperacao(ByVal codigoRecup As Integer, ByVal ativoInativo As AtivoInativoEtapa) As Repositorio.InadimpEtapa
        Try
            Dim oInadimpEtapa As New Repositorio.InadimpEtapa

            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapa.ColumnNames.AtInat_ine)
            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapa.ColumnNames.DataFim_ine)
            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapa.ColumnNames.DataInicio_ine)
            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapa.ColumnNames.Descr_ine)
            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapa.ColumnNames.Num_ine)
            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapa.ColumnNames.NumIeg_ine)
            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapa.ColumnNames.NumIep_ine)
            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapa.ColumnNames.Pendente_ine)
            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapa.ColumnNames.UsrCad_ine)
            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapa.ColumnNames.UsrFinalizou_ine)
            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapa.ColumnNames.UsrResp_ine)
            oInadimpEtapa.Query.AddResultColumn(Repositorio.InadimpEtapaGeral.ColumnNames.TituloEtapa_ieg)
            oInadimpEtapa.Joins.Add("InadimpEtapaGeral", JoinParameter.enumJoinType.InnerJoin)
            oInadimpEtapa.Joins("InadimpEtapaGeral").NumIeg_ine.JoinColumn = _
                Repositorio.InadimpEtapaGeral.ColumnNames.Num_ieg


            oInadimpEtapa.Where.NumIep_ine.Operator = WhereParameter.Operand.Equal
            oInadimpEtapa.Where.NumIep_ine.Value = codigoRecup
            If ativoInativo <> AtivoInativoEtapa.Todos Then
                oInadimpEtapa.Where.AtInat_ine.Operator = WhereParameter.Operand.Equal
                oInadimpEtapa.Where.AtInat_ine.Value = ativoInativo
            End If
            oInadimpEtapa.Query.Load()

            Return oInadimpEtapa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta todas as etapas de uma Recuperação.
    ''' </summary>
    ''' <param name="codigoRecup"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarInadimpEtapasPorRecuperacao(ByVal codigoRecup As Integer) As Repositorio.InadimpEtapa
        ' All stages of a recovery, active or inactive.
        Try
            Dim oInadimpEtapa As New Repositorio.InadimpEtapa
            oInadimpEtapa.Where.NumIep_ine.Operator = WhereParameter.Operand.Equal
            oInadimpEtapa.Where.NumIep_ine.Value = codigoRecup
            oInadimpEtapa.Query.Load()
            Return oInadimpEtapa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' All recovery stages that use a given general stage; ExcluirEtapa relies on this to block
    ''' deleting a stage in use.
    ''' </summary>
    Public Function ConsultarInadimpEtapasPorEtapaGeral(ByVal codigoEtapaGeral As Integer) As Repositorio.InadimpEtapa
        Try
            Dim oInadimpEtapa As New Repositorio.InadimpEtapa
            oInadimpEtapa.Where.NumIeg_ine.Operator = WhereParameter.Operand.Equal
            oInadimpEtapa.Where.NumIeg_ine.Value = codigoEtapaGeral
            oInadimpEtapa.Query.Load()
            Return oInadimpEtapa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Trás todas as etapas ativas de uma recuperação específica
    ''' </summary>
    ''' <param name="codigoRecup"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarInadimpEtapaAtivaPorRecuperacao(ByVal codigoRecup As Integer) As Repositorio.InadimpEtapa
        ' Only the active stages (AtInat_ine 0) of a recovery.
        Try
            Dim oInadimpEtapa As New Repositorio.InadimpEtapa
            oInadimpEtapa.Where.NumIep_ine.Operator = WhereParameter.Operand.Equal
            oInadimpEtapa.Where.NumIep_ine.Value = codigoRecup
            oInadimpEtapa.Where.AtInat_ine.Operator = WhereParameter.Operand.Equal
            oInadimpEtapa.Where.AtInat_ine.Value = 0
            oInadimpEtapa.Query.Load()
            Return oInadimpEtapa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes a recovery stage only when it has no notes; if notes exist it rolls back and returns
    ''' False. Delete takes the recovery code before the stage number.
    ''' </summary>
    Public Function ExcluirInadimpEtapa(ByVal codigoEtapa As Integer, ByVal codigoRecup As Integer) As Boolean
        Try
            Dim Transaction As TransactionMgr
            Transaction = TransactionMgr.ThreadTransactionMgr
            Transaction.BeginTransaction()

            Try
                Dim oInadimpEtapa As New Repositorio.InadimpEtapa
                Dim oInadimpEtapaObs As New Repositorio.InadimpEtapaObs

                If Not ConsultarObservacoesEtapaRecupPorEtapa(codigoEtapa, codigoRecup).DefaultView.EOF Then
                    Transaction.RollbackTransaction()
                    Return False
                End If

                oInadimpEtapa.Delete(codigoRecup, codigoEtapa)

                Transaction.CommitTransaction()
                Return True
            Catch ex As Exception
                Transaction.RollbackTransaction()
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Altera o status de uma etapa ativa de uma recuperação para inativo, sendo que a etapa que está sendo
    ''' inativada é a última inserida na tela, por isso é necessário utilizar a rotina de 
    ''' </summary>
    ''' <param name="codigoRecup"></param>
    ''' <param name="usuarioFinalizou"></param>
    ''' <remarks></remarks>
    Public Sub ConcluirEtapaAtivaDeUmaRecuperacao(ByVal codigoRecup As Integer, ByVal usuarioFinalizou As String)
        ' Finishes a recovery's active stage by setting AtInat_ine to 1 with the finishing user
        ' and today's date. GetInfoData takes the entity's current row, so with several active
        ' stages only that one changes. With none, the transaction commits with no change.
        Try
            Dim Transaction As TransactionMgr
            Transaction = TransactionMgr.ThreadTransactionMgr()
            Transaction.BeginTransaction()
            Try
                Dim oInadimpEtapa As New Repositorio.InadimpEtapa
                Dim oInadimpEtapaInfo As New Repositorio.InadimpEtapaInfo
                oInadimpEtapa.Where.NumIep_ine.Operator = WhereParameter.Operand.Equal
                oInadimpEtapa.Where.NumIep_ine.Value = codigoRecup
                oInadimpEtapa.Where.AtInat_ine.Operator = WhereParameter.Operand.Equal
                oInadimpEtapa.Where.AtInat_ine.Value = 0
                oInadimpEtapa.Query.Load()
                If Not oInadimpEtapa.DefaultView.EOF Then
                    oInadimpEtapaInfo = oInadimpEtapa.GetInfoData
                    oInadimpEtapaInfo.AtInat_ine = 1
                    oInadimpEtapaInfo.UsrFinalizou_ine = usuarioFinalizou
                    oInadimpEtapaInfo.DataFim_ine = Date.Today
                    oInadimpEtapa.Alter(oInadimpEtapaInfo)
                End If
                Transaction.CommitTransaction()
            Catch ex As Exception
                Transaction.RollbackTransaction()
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Tratamento Tabela InadimpEtapaObs"

    ''' <summary>
    ''' Grava uma nova observação para uma etapa da recuperação ou uma observação de uma etapa da recuperação existente.
    ''' </summary>
    ''' <param name="Info"></param>
    ''' <remarks></remarks>
    Private Sub InserirObservacaoEtapaRecup(ByVal Info As Repositorio.InadimpEtapaObsInfo)
        ' Numbers notes within a recovery stage: Num_ino is the largest Num_ino for the same
        ' recovery and stage plus one, or 1 for the first note. Example: stage 2 of recovery 12
        ' with notes 1 to 4 gets note 5.
        Try
            Dim oInadimpEtapaRecupObs As New Repositorio.InadimpEtapaObs
            oInadimpEtapaRecupObs.Where.NumIep_ino.Value = Info.NumIep_ino
            oInadimpEtapaRecupObs.Where.NumIne_ino.Value = Info.NumIne_ino
            oInadimpEtapaRecupObs.Aggregate.Num_ino.Function = AggregateParameter.Func.Max
            oInadimpEtapaRecupObs.Aggregate.Num_ino.Alias = "MaxCod"
            oInadimpEtapaRecupObs.Query.Load()
            Dim MaxCod As Integer
            If oInadimpEtapaRecupObs.IsColumnNull("MaxCod") Then
                MaxCod = 1
            Else
                MaxCod = CType(oInadimpEtapaRecupObs.DefaultView.Fields("MaxCod").Value + 1, Integer)
            End If
            oInadimpEtapaRecupObs = New Repositorio.InadimpEtapaObs
            Info.Num_ino = MaxCod
            oInadimpEtapaRecupObs.Insert(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava uma nova observação para uma etapa da recuperação ou uma observação de uma etapa da recuperação existente.
    ''' </summary>
    ''' <param name="Info"></param>
    ''' <remarks></remarks>
    Private Sub AlterarObservacaoEtapaRecup(ByVal Info As Repositorio.InadimpEtapaObsInfo)
        ' Updates an existing note by key inside GravarObservacaoEtapaRecup's transaction.
        Try
            Dim oInadimpEtapaRecupObs As New Repositorio.InadimpEtapaObs
            oInadimpEtapaRecupObs.Alter(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava uma nova observação para uma etapa da recuperação ou uma observação de uma etapa da recuperação existente.
    ''' </summary>
    ''' <param name="Info"></param>
    ''' <remarks></remarks>
    Public Sub GravarObservacaoEtapaRecup(ByVal Info As Repositorio.InadimpEtapaObsInfo)
        ' Num_ino 0 inserts a note numbered within its recovery and stage; any other value alters
        ' that note. Both share one transaction.
        Try
            Dim Transaction As TransactionMgr
            Transaction = TransactionMgr.ThreadTransactionMgr
            Transaction.BeginTransaction()
            Try
                If Info.Num_ino = 0 Then
                    Me.InserirObservacaoEtapaRecup(Info)
                Else
                    Me.AlterarObservacaoEtapaRecup(Info)
                End If

                Transaction.CommitTransaction()
            Catch ex As Exception
                Transaction.RollbackTransaction()
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui uma observação de uma etapa da recuperação
    ''' </summary>
    ''' <param name="NumIep_ino"></param>
    ''' <param name="NumIne_ino"></param>
    ''' <param name="Num_ino"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExcluirObservacaoEtapaRecup(ByVal NumIep_ino As Integer, ByVal NumIne_ino As Integer, ByVal Num_ino As Integer) As Boolean
        ' Deletes a note by its three-part key and returns True after commit; failures roll back
        ' and propagate.
        Try
            Dim Transaction As TransactionMgr
            Transaction = TransactionMgr.ThreadTransactionMgr
            Transaction.BeginTransaction()

            Try
                Dim oInadimpEtapaRecupObs As New Repositorio.InadimpEtapaObs
                oInadimpEtapaRecupObs.Delete(NumIep_ino, NumIne_ino, Num_ino)
                Transaction.CommitTransaction()
                Return True
            Catch ex As Exception
                Transaction.RollbackTransaction()
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Notes of one stage within one recovery; ExcluirInadimpEtapa relies on it to block deletion.
    ''' It has no Try block, so errors propagate directly.
    ''' </summary>
    Public Function ConsultarObservacoesEtapaRecupPorEtapa(ByVal codigoEtapa As Integer, ByVal codigoRecup As Integer) As Repositorio.InadimpEtapaObs
        Dim oInadimpEtapaObs As New Repositorio.InadimpEtapaObs
        oInadimpEtapaObs.Where.NumIne_ino.Operator = WhereParameter.Operand.Equal
        oInadimpEtapaObs.Where.NumIne_ino.Value = codigoEtapa
        oInadimpEtapaObs.Where.NumIep_ino.Operator = WhereParameter.Operand.Equal
        oInadimpEtapaObs.Where.NumIep_ino.Value = codigoRecup
        oInadimpEtapaObs.Query.Load()
        Return oInadimpEtapaObs
    End Function

    ''' <summary>
    ''' All notes of every stage of a recovery.
    ''' </summary>
    Public Function ConsultarObservacoesEtapaRecup(ByVal codigoRecup As Integer) As Repositorio.InadimpEtapaObs
        Dim oInadimpEtapaObs As New Repositorio.InadimpEtapaObs
        oInadimpEtapaObs.Where.NumIep_ino.Operator = WhereParameter.Operand.Equal
        oInadimpEtapaObs.Where.NumIep_ino.Value = codigoRecup
        oInadimpEtapaObs.Query.Load()
        Return oInadimpEtapaObs
    End Function

#End Region


#Region "IDisposable Support"
    ''' <summary>
    ''' Set on the first Dispose call; the class holds no resources, so disposing only marks it as
    ''' disposed.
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

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
