' Loads, deletes and saves the bank-detail rows (DadosBancarioParcProc) linked to payment-process
' installments (Parc_Proc), mostly through SQL text into which values are interpolated with single
' quotes doubled. Each query runs on a repository object created in a Using block. Deletion works
' per installment key, but widens to every installment of the same company and group when the
' installment has a group; the process-level delete repeats this for each installment of the
' process. Saving validates the process, builds one statement batch, runs it inside a transaction,
' then purges bank rows of installments whose payment type is no longer 'Débito Eletrônico'.
' Lookups of installments rethrow errors, while the bank-data loaders fall back to an empty list
' or a placeholder object.
Partial Public Class GerProcessoPagamento

#Region "DADOS BANCARIOS"

    ''' <summary>
    ''' The group filter is appended with AND after the shared select text, so that text must end in
    ''' a condition these lines can extend. The group value is trimmed, upper-cased and has quotes
    ''' doubled, so " ab'c " is matched as 'AB''C'.
    ''' </summary>
    Private Function CarregarProcessoNaoEnviadoPeloGrupo(empresa As Short _
                                                       , grupo As String) As List(Of Repositorio.Parc_ProcInfo)
        Try
            Using processoPagementoObjeto As New Repositorio.Dados_Proc()
                processoPagementoObjeto.CarregarConsulta($"{SelectCamposParcProcSQL()}
   AND Parc_Proc.Empresa_proc    = {empresa}
   AND Parc_Proc.Grupo_proc      ='{grupo.Trim().ToUpper().Replace("'", "''")}';")
                ' An empty result set returns a new empty list rather than Nothing, so callers can
                ' loop without a null check.
                If processoPagementoObjeto.DefaultView.EOF = False Then
                    Return processoPagementoObjeto.GetToList(Of Repositorio.Parc_ProcInfo)().Distinct().ToList()
                End If
            End Using
            Return New List(Of Repositorio.Parc_ProcInfo)

        Catch ex As Exception
            ' Rethrows the original exception unchanged, so callers see the same error and stack
            ' trace as without the Try.
            Throw
        End Try
    End Function

    Public Function CarregarParcelasProcessoNaoEnviado(empresa As Short _
                                                     , obra As String _
                                                     , numProcesso As Integer) As List(Of Repositorio.Parc_ProcInfo)
        Try
            Using processoPagementoObjeto As New Repositorio.Parc_Proc()
                ' obra is trimmed and upper-cased before matching, and its quotes are doubled so a
                ' value such as O'BRA stays inside the literal as 'O''BRA'. A Nothing obra throws
                ' here, before any query runs.
                processoPagementoObjeto.CarregarConsulta($"{SelectCamposParcProcSQL()}
   AND Parc_Proc.Empresa_proc    = {empresa}
   AND Parc_Proc.Obra_Proc       ='{obra.Trim().ToUpper().Replace("'", "''")}'
   AND Parc_Proc.Num_Proc        = {numProcesso};")
                If processoPagementoObjeto.DefaultView.EOF = False Then
                    Return processoPagementoObjeto.GetToList(Of Repositorio.Parc_ProcInfo)().Distinct().ToList()
                End If
                ' Reached only when the query returned no rows, so an unknown company, obra or
                ' process gives an empty list.
                Return New List(Of Repositorio.Parc_ProcInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function CarregarParcelaProcessoNaoEnviadoPelaChave(empresa As Short _
                                                             , obra As String _
                                                             , numProcesso As Integer _
                                                             , numParcela As Integer) As Repositorio.Parc_ProcInfo
        Try
            Using processoPagementoObjeto As New Repositorio.Parc_Proc()
                ' All four key columns are filtered, so the query targets a single installment,
                ' and GetInfoData turns the loaded data into one info object.
                processoPagementoObjeto.CarregarConsulta($"{SelectCamposParcProcSQL()}
   AND Parc_Proc.Empresa_proc = {empresa}
   AND Parc_Proc.Obra_Proc    ='{obra.Trim().ToUpper().Replace("'", "''")}'
   AND Parc_Proc.Num_Proc     = {numProcesso}
   AND Parc_Proc.NumParc_Proc = {numParcela};")
                Return processoPagementoObjeto.GetInfoData()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns each bank-data entry into a bracketed condition on its four installment keys and joins
    ''' them with OR. The closing 0=1 absorbs the trailing OR, so two entries give (A) OR (B) OR
    ''' 0=1, and an empty list gives AND ( 0=1 ), which matches no rows. Unlike the other loaders,
    ''' there is no EOF check and no Distinct here.
    ''' </summary>
    Public Function CarregarParcelaProcessoNaoEnviadoPelaLista(listaDadosBancario As List(Of Repositorio.DadosBancarioParcProcInfo)) As List(Of Repositorio.Parc_ProcInfo)
        Try
            Dim sqlParcela As New Text.StringBuilder()
            For Each dadobanco In listaDadosBancario.ToList()
                sqlParcela.AppendLine($"
   (   Parc_Proc.Empresa_proc = {dadobanco.Empresa_dbp}
   AND Parc_Proc.Obra_Proc    ='{dadobanco.Obra_dbp.Trim().ToUpper().Replace("'", "''")}'
   AND Parc_Proc.Num_Proc     = {dadobanco.NumProc_dbp}
   AND Parc_Proc.NumParc_Proc = {dadobanco.NumParcProc_dbp}) OR ")
            Next
            sqlParcela.AppendLine(" 0=1 ")

            Using processoPagementoObjeto As New Repositorio.Parc_Proc()
                processoPagementoObjeto.CarregarConsulta($"{SelectCamposParcProcSQL()}
AND ({sqlParcela});")
                Return processoPagementoObjeto.GetToList(Of Repositorio.Parc_ProcInfo)()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Carregar todas as parcelas do processo agrupado pelo grupo
    ''' </summary>
    Public Function CarregarParcelasProcessoAgrupado(empresa As Short _
                                                   , grupo As String) As List(Of Repositorio.Parc_ProcInfo)
        Try
            Using processoPagementoObjeto As New Repositorio.Parc_Proc()
                processoPagementoObjeto.CarregarConsulta($"{SelectCamposParcProcSQL()}
   AND Parc_Proc.Empresa_proc = {empresa}
   AND Parc_Proc.Grupo_Proc   ='{grupo.Trim().ToUpper().Replace("'", "''")}';")

                ' There is no EOF check, so the result comes straight from GetToList followed by
                ' Distinct.
                Return processoPagementoObjeto.GetToList(Of Repositorio.Parc_ProcInfo)().Distinct().ToList()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function PossuiFavorecidoHCM(strChave As String) As Boolean
        Try
            Using processoPagementoObjeto As New Repositorio.Parc_Proc()
                ' The key is compared against the concatenation company|obra|process|1|. For
                ' company 1, obra OB01 and process 25, strChave must be exactly 1|OB01|25|1| to
                ' match. Only existence matters, so top 1 1 stops at the first hit and the answer
                ' is whether any row came back.
                processoPagementoObjeto.CarregarConsulta($"select top 1 1 from PendenciaFinanceiraHCMPagamento pfhp where (CAST(pfhp.EmpresaProc_pfhp AS VARCHAR) + '|' + pfhp.ObraProc_pfhp  + '|' +  CAST(pfhp.NumProc_pfhp  AS VARCHAR) + '|1|') = '{strChave?.Replace("'", "''")}'")
                Return Not processoPagementoObjeto.DefaultView.EOF
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The base query has no WHERE clause, so callers append AND conditions that extend the ON
    ''' clause of the last INNER JOIN, which filters the result the same way. The inner joins keep
    ''' only bank rows that have a person and a bank, and whose installment has status 0 or 1 and
    ''' type 'Débito Eletrônico'. The PesBanco columns come from a LEFT JOIN, so missing account
    ''' settings read as 0 instead of NULL. EhFornecedor_proc is 0 only when the installment's new
    ''' beneficiary, with NULL read as 0, equals the row's person: beneficiary NULL and person 57
    ''' gives 1.
    ''' </summary>
    Private Function SelectCamposDadosBancarioParcProcSQL() As String
        Return "
SELECT DadosBancarioParcProc.Id_dbp, DadosBancarioParcProc.Empresa_dbp, DadosBancarioParcProc.Obra_dbp
     , DadosBancarioParcProc.NumProc_dbp, DadosBancarioParcProc.NumParcProc_dbp, Pessoas.Nome_pes, Bancos.Nome_banco
     , ISNULL(DadosBancarioParcProc.CodPessoa_dbp, 0) AS CodPessoa_dbp
     , ISNULL(DadosBancarioParcProc.Banco_dbp,     0) AS Banco_dbp
     , ISNULL(DadosBancarioParcProc.Agencia_dbp,  '') AS Agencia_dbp
     , ISNULL(DadosBancarioParcProc.Conta_dbp,    '') AS Conta_dbp
     , ISNULL(PesBanco.Padrao_pcb,                 0) AS Padrao_pcb
     , ISNULL(PesBanco.TipoConta_pcb,              0) AS TipoConta_pcb
     , ISNULL(PesBanco.DebitoAutomatico_pcb,       0) AS DebitoAutomatico_pcb
     , ISNULL(PesBanco.NomeAg_pcb,                 0) AS NomeAg_pcb
     , CASE WHEN ISNULL(Parc_Proc.CodPesNovoBeneficiario_proc, 0) = DadosBancarioParcProc.CodPessoa_dbp 
          THEN 0
          ELSE 1
       END EhFornecedor_proc
FROM   DadosBancarioParcProc
INNER JOIN Pessoas
   ON  Pessoas.cod_pes = DadosBancarioParcProc.CodPessoa_dbp
INNER JOIN Bancos
   ON  Bancos.Numero_banco = DadosBancarioParcProc.Banco_dbp
LEFT JOIN PesBanco
   ON  PesBanco.Pes_pcb     = DadosBancarioParcProc.CodPessoa_dbp
   AND PesBanco.Banco_pcb   = DadosBancarioParcProc.Banco_dbp
   AND PesBanco.Agencia_pcb = DadosBancarioParcProc.Agencia_dbp
   AND PesBanco.Conta_pcb   = DadosBancarioParcProc.Conta_dbp
INNER JOIN Parc_Proc
   ON  Parc_Proc.Empresa_proc = DadosBancarioParcProc.Empresa_dbp
   AND Parc_Proc.Obra_Proc    = DadosBancarioParcProc.Obra_dbp
   AND Parc_Proc.Num_Proc     = DadosBancarioParcProc.NumProc_dbp
   AND Parc_Proc.NumParc_Proc = DadosBancarioParcProc.NumParcProc_dbp
   AND Parc_Proc.StatusParc_proc IN (0, 1)
   AND Parc_Proc.TipoChq_Proc = 'Débito Eletrônico'
INNER JOIN  Dados_Proc
   ON  Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc
   AND Dados_Proc.Obra_Proc    = Parc_Proc.Obra_Proc
   AND Dados_Proc.Num_Proc     = Parc_Proc.Num_Proc
"
    End Function


    ''' <summary>
    ''' Carregar os dados bancarios para serem ligados nas parcelas não emitidas de um processo
    ''' </summary>
    Public Function CarregarDadosBancarioParcelasProcessoNaoEnviado(empresa As Short _
                                                                  , obra As String _
                                                                  , numProcesso As Integer) As List(Of Repositorio.DadosBancarioParcProcInfo)
        Try
            Using ProcessoPagementoObjeto As New Repositorio.DadosBancarioParcProc()
                ' These filters attach to the Dados_Proc join condition of
                ' SelectCamposDadosBancarioParcProcSQL, which acts as the WHERE clause.
                ProcessoPagementoObjeto.CarregarConsulta($"{SelectCamposDadosBancarioParcProcSQL()}
   AND DadosBancarioParcProc.Empresa_dbp = {empresa}
   AND DadosBancarioParcProc.Obra_dbp    ='{obra.Trim().ToUpper().Replace("'", "''")}'
   AND DadosBancarioParcProc.NumProc_dbp = {numProcesso};")
                Return ProcessoPagementoObjeto.GetToList(Of Repositorio.DadosBancarioParcProcInfo)()
            End Using
        Catch ex As Exception
            ' Any failure, including a bad query or connection, yields an empty list, so callers
            ' cannot tell an error from having no bank data.
            Return New List(Of Repositorio.DadosBancarioParcProcInfo)
        End Try
    End Function

    Public Function CarregarListaDadosBancarioPelaParcelaProcessoVB6(empresa As Short _
                                                                   , obra As String _
                                                                   , numProcesso As Integer _
                                                                   , numParcela As Integer) As Repositorio.DadosBancarioParcProc
        Try
            Using DadosBancarioParcProcObjeto As New Repositorio.DadosBancarioParcProc()
                ' Unlike the shared select, Parc_Proc, Dados_Proc and ContasPagas are LEFT JOINed
                ' with no status filter. A bank row is returned even when its installment is
                ' missing from Parc_Proc or has a different type. EhFornecedor_proc uses the
                ' installment's new beneficiary, or the ContasPagas one when that is NULL; if both
                ' are NULL the comparison is not true, so the flag is 1.
                DadosBancarioParcProcObjeto.CarregarConsulta($"
SELECT DadosBancarioParcProc.Id_dbp, DadosBancarioParcProc.Empresa_dbp, DadosBancarioParcProc.Obra_dbp
     , DadosBancarioParcProc.NumProc_dbp, DadosBancarioParcProc.NumParcProc_dbp, Pessoas.Nome_pes, Bancos.Nome_banco
     , ISNULL(DadosBancarioParcProc.CodPessoa_dbp, 0) AS CodPessoa_dbp
     , ISNULL(DadosBancarioParcProc.Banco_dbp,     0) AS Banco_dbp
     , ISNULL(DadosBancarioParcProc.Agencia_dbp,  '') AS Agencia_dbp
     , ISNULL(DadosBancarioParcProc.Conta_dbp,    '') AS Conta_dbp
     , ISNULL(PesBanco.Padrao_pcb,                 0) AS Padrao_pcb
     , ISNULL(PesBanco.TipoConta_pcb,              0) AS TipoConta_pcb
     , ISNULL(PesBanco.DebitoAutomatico_pcb,       0) AS DebitoAutomatico_pcb
     , ISNULL(PesBanco.NomeAg_pcb,                 0) AS NomeAg_pcb
     , CASE WHEN ISNULL(Parc_Proc.CodPesNovoBeneficiario_proc, Contaspagas.CodPesNovoBeneficiario_pag) = DadosBancarioParcProc.CodPessoa_dbp
          THEN 0
          ELSE 1
       END EhFornecedor_proc
FROM   DadosBancarioParcProc
INNER JOIN Pessoas
   ON  Pessoas.cod_pes = DadosBancarioParcProc.CodPessoa_dbp
INNER JOIN Bancos
   ON  Bancos.Numero_banco = DadosBancarioParcProc.Banco_dbp
LEFT JOIN PesBanco
   ON  PesBanco.Pes_pcb     = DadosBancarioParcProc.CodPessoa_dbp
   AND PesBanco.Banco_pcb   = DadosBancarioParcProc.Banco_dbp
   AND PesBanco.Agencia_pcb = DadosBancarioParcProc.Agencia_dbp
   AND PesBanco.Conta_pcb   = DadosBancarioParcProc.Conta_dbp
LEFT JOIN Parc_Proc
   ON  Parc_Proc.Empresa_proc = DadosBancarioParcProc.Empresa_dbp
   AND Parc_Proc.Obra_Proc    = DadosBancarioParcProc.Obra_dbp
   AND Parc_Proc.Num_Proc     = DadosBancarioParcProc.NumProc_dbp
   AND Parc_Proc.NumParc_Proc = DadosBancarioParcProc.NumParcProc_dbp
   AND Parc_Proc.TipoChq_Proc = 'Débito Eletrônico'
LEFT JOIN  Dados_Proc
   ON  Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc
   AND Dados_Proc.Obra_Proc    = Parc_Proc.Obra_Proc
   AND Dados_Proc.Num_Proc     = Parc_Proc.Num_Proc
LEFT JOIN ContasPagas
   ON  ContasPagas.Empresa_pag  = DadosBancarioParcProc.Empresa_dbp
   AND ContasPagas.ObraProc_Pag = DadosBancarioParcProc.Obra_dbp
   AND ContasPagas.NumProc_Pag  = DadosBancarioParcProc.NumProc_dbp
   AND ContasPagas.NumParc_Pag  = DadosBancarioParcProc.NumParcProc_dbp
   AND ContasPagas.TipoChq_Pag  = 'Débito Eletrônico'
WHERE  DadosBancarioParcProc.Empresa_dbp     = {empresa}
   AND DadosBancarioParcProc.Obra_dbp        ='{obra.Trim().ToUpper().Replace("'", "''")}'
   AND DadosBancarioParcProc.NumProc_dbp     = {numProcesso}
   AND DadosBancarioParcProc.NumParcProc_dbp = {numParcela};")
                ' The loaded repository object itself is returned, not a list of info objects.
                Return DadosBancarioParcProcObjeto
            End Using
        Catch ex As Exception
            ' Any error returns the placeholder from BuscarDadosBancariosVazio instead of
            ' throwing.
            Return BuscarDadosBancariosVazio()
        End Try
    End Function

    ''' <summary>
    ''' Loads primary key 0, so callers that hit a query error still receive a DadosBancarioParcProc
    ''' object rather than Nothing.
    ''' </summary>
    Private Function BuscarDadosBancariosVazio() As Repositorio.DadosBancarioParcProc
        Using cont As New Repositorio.DadosBancarioParcProc()
            cont.LoadByPrimaryKey(0)
            Return cont
        End Using
    End Function


    Public Function CarregarContasSelecionarDadosBancarioVB6(codPessoa As Integer) As Repositorio.PesBanco
        Try
            Using DadosBancarioParcProcObjeto As New Repositorio.PesBanco()
                ' Lists every account of the person except those with TipoConta_pcb 2, and adds
                ' the person's name from Pessoas. The INNER JOIN drops accounts whose person row
                ' is missing.
                DadosBancarioParcProcObjeto.CarregarConsulta($"
SELECT PesBanco.*
     , Pessoas.nome_pes 
FROM   PesBanco
INNER JOIN Pessoas
   ON  Pessoas.cod_pes = PesBanco.Pes_pcb
WHERE  PesBanco.Pes_pcb        = {codPessoa}
   AND PesBanco.TipoConta_pcb <> 2;")
                Return DadosBancarioParcProcObjeto
            End Using
        Catch ex As Exception
            ' On error, callers get the placeholder from BuscarContasVazio instead of an
            ' exception.
            Return BuscarContasVazio()
        End Try
    End Function

    ''' <summary>
    ''' Plays the same role as BuscarDadosBancariosVazio, using the four-part PesBanco key with
    ''' empty and zero values.
    ''' </summary>
    Private Function BuscarContasVazio() As Repositorio.PesBanco
        Using cont As New Repositorio.PesBanco()
            cont.LoadByPrimaryKey("", 0, "", 0)
            Return cont
        End Using
    End Function

    ''' <summary>
    ''' Has no company or process filter, so it removes bank rows in every company whose installment
    ''' type is now anything other than 'Débito Eletrônico'. Bank rows without a matching
    ''' installment are left alone by the INNER JOIN.
    ''' </summary>
    Private Sub ApagarDadosBancariosParcelasProcessoEmissaoDiferente()
        Try
            Using contaPagarRep As New Repositorio.DadosBancarioParcProc()
                contaPagarRep.ExecuteSql("
DELETE FROM DadosBancarioParcProc 
FROM   DadosBancarioParcProc
INNER JOIN Parc_Proc
   ON  Parc_Proc.Empresa_proc = DadosBancarioParcProc.Empresa_dbp
   AND Parc_Proc.Obra_Proc    = DadosBancarioParcProc.Obra_dbp
   AND Parc_Proc.Num_Proc     = DadosBancarioParcProc.NumProc_dbp
   AND Parc_Proc.NumParc_Proc = DadosBancarioParcProc.NumParcProc_dbp
WHERE Parc_Proc.TipoChq_Proc <> 'Débito Eletrônico'")
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ApagarDadosBancariosParcelaProcessoPelaChave(empresa As Short _
                                                           , obra As String _
                                                           , numProcesso As Integer _
                                                           , numParcela As Integer)
        Try
            ' The installment is reloaded by its key so that its Grupo_Proc decides how far the
            ' delete reaches.
            Dim primeiraParcela As Repositorio.Parc_ProcInfo = CarregarParcelaProcessoNaoEnviadoPelaChave(empresa, obra, numProcesso, numParcela)
            ' Every batch starts with this statement, whichever branch runs.
            Dim sqlDelete As String = "DELETE FROM DadosBancarioParcProc WHERE Empresa_dbp = 0;"
            ' An installment without a group clears only its own bank row. A grouped one clears
            ' the rows of every installment sharing its company and group. For example, a group
            ' holding 10/1, 10/2 and 11/1 appends three DELETE statements.
            If (primeiraParcela.Grupo_Proc = String.Empty) Then
                sqlDelete = $"
DELETE FROM DadosBancarioParcProc 
WHERE  DadosBancarioParcProc.Empresa_dbp     = {empresa}
   AND DadosBancarioParcProc.Obra_dbp        ='{obra.Trim().ToUpper().Replace("'", "''")}'
   AND DadosBancarioParcProc.NumProc_dbp     = {numProcesso} 
   AND DadosBancarioParcProc.NumParcProc_dbp = {numParcela};"
            Else
                ' Errors in this lookup propagate. An empty group runs only the opening
                ' company-0 statement.
                Dim listaParcelasMesmoGrupo As List(Of Repositorio.Parc_ProcInfo) = CarregarProcessoNaoEnviadoPeloGrupo(empresa, primeiraParcela.Grupo_Proc)
                For Each parcela In listaParcelasMesmoGrupo.ToList()
                    sqlDelete = $"{sqlDelete}
DELETE FROM DadosBancarioParcProc 
WHERE  DadosBancarioParcProc.Empresa_dbp     = {parcela.Empresa_proc}
   AND DadosBancarioParcProc.Obra_dbp        ='{parcela.Obra_Proc.Trim().ToUpper().Replace("'", "''")}'
   AND DadosBancarioParcProc.NumProc_dbp     = {parcela.Num_Proc} 
   AND DadosBancarioParcProc.NumParcProc_dbp = {parcela.NumParc_Proc};"
                Next
            End If


            ' The whole statement batch goes to the database in a single ExecuteSql call.
            Using contaPagarRep As New Repositorio.DadosBancarioParcProc()
                contaPagarRep.ExecuteSql(sqlDelete)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub ApagarDadosBancariosParcelasDoProcesso(empresa As Short _
                                                    , obra As String _
                                                    , numProcesso As Integer)
        Try
            ' Each installment is passed to the key-based delete, so a grouped installment also
            ' clears the rest of its group. Later calls for the same group rerun deletes on rows
            ' that are already gone, which changes nothing.
            Dim listParcelas As List(Of Repositorio.Parc_ProcInfo) = CarregarParcelasProcessoNaoEnviado(empresa, obra, numProcesso)
            For Each parcela In listParcelas.ToList()
                ApagarDadosBancariosParcelaProcessoPelaChave(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gravar os dados bancarios para serem ligados nas parcelas não emitidas de um processo
    ''' definirDadosIguais = True | Todas as parcelas devem receber os mesmos dados bancarios da primerira parcela
    ''' definirDadosIguais = False | Gravar somente o estado, uma parcela de cada vez
    ''' </summary>
    Public Function GravarDadosBancariosProcesso(processo As ProcessoPagamento _
                                               , definirDadosIguais As Boolean) As Boolean
        ' Starts as Nothing so the catch block rolls back only when a transaction was actually
        ' obtained.
        Dim transacao As DAL.TransactionMgr = Nothing
        Try
            ' An invalid process returns False before any SQL is built or run.
            If (Not processo.Valido()) Then
                Return False
            End If
            Dim sqlGravar As New Text.StringBuilder()

            ' The flag picks one of the two batch builders; both results go through the same
            ' transaction below.
            If (definirDadosIguais) Then
                sqlGravar.AppendLine(GravarDadosBancariosIguaisNasParcelasProcessoSQL(processo).ToString())

            Else
                sqlGravar.AppendLine(GravarDadosBancariosDiferentesNasParcelasProcessoSQL(processo).ToString())
            End If
            ' The SQL text is built before the transaction begins, so an error while building it
            ' returns False with no rollback.
            transacao = DAL.TransactionMgr.ThreadTransactionMgr()
            transacao.BeginTransaction()

            Using contaPagarRep As New Repositorio.DadosBancarioParcProc()
                contaPagarRep.ExecuteSql(sqlGravar.ToString())
            End Using

            transacao.CommitTransaction()
            ' Runs after the commit, outside the transaction. If it throws, the catch still makes
            ' the method return False even though the main batch was already committed.
            ApagarDadosBancariosParcelasProcessoEmissaoDiferente()
            Return True
        Catch ex As Exception
            If transacao IsNot Nothing Then transacao.RollbackTransaction()
            ' Errors are swallowed, so the only signal of failure to the caller is False.
            Return False
        End Try
    End Function


#End Region
End Class
