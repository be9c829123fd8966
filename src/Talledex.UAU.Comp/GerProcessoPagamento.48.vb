' Builds SQL Server scripts that rewrite the bank data (person, bank, agency, account) attached to
' payment process parcels, and fills parcels that have none from a person's registered account.
' The two Gravar builders emit, per parcel, a DELETE from DeletarDadosBancariosParcelaProcessoSQL
' followed by an INSERT. They then append ReplicarDadosBancariosNoGrupo, which copies the first
' bank entry to parcels sharing a group found by BuscarParcelasProcessosAgrupados. The builders
' return script text for the caller to run, while PreencherParcelasProcessoSemDadosComContaPessoa
' inserts rows directly. The remaining public functions pass a PDF path or Pix copy-and-paste text
' to an IQrCodePagamento service.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Injector.Clientes

Partial Public Class GerProcessoPagamento
    Implements IDisposable

#Region "Dados Bancarios"
    Private Function GravarDadosBancariosIguaisNasParcelasProcessoSQL(ByRef processo As ProcessoPagamento) As String
        Try
            Dim sqlCommand As New Text.StringBuilder

            ' The entries are copied because the list is cleared below. Only the first copied
            ' entry is handed back to AdicionarDadosBancarioParcProc, so every parcel below gets
            ' that entry's bank data and later entries are dropped.
            Dim listaDadosBancariosAuxliar As New List(Of DadosBancarioParcProcInfo)

            For Each item In processo.ListaDadosBancarioParcProc.ToList()
                listaDadosBancariosAuxliar.Add(item)
            Next

            ' Excluindo os dados bancarios antigos de todas as parcelas não enviadas do processo
            processo.PreencherListaProcessoNaoEnviado(processo.ListaDadosBancarioParcProc(0).Empresa_dbp, processo.ListaDadosBancarioParcProc(0).Obra_dbp.Trim.ToUpper(), processo.ListaDadosBancarioParcProc(0).NumProc_dbp)
            processo.ListaDadosBancarioParcProc.Clear()
            'Inserindo novo dados
            processo.AdicionarDadosBancarioParcProc(listaDadosBancariosAuxliar(0))


            Dim CodPessoa As Integer = processo.ListaDadosBancarioParcProc(0).CodPessoa_dbp
            Dim Banco As Short = processo.ListaDadosBancarioParcProc(0).Banco_dbp
            Dim Agencia As String = processo.ListaDadosBancarioParcProc(0).Agencia_dbp.Trim.ToUpper()
            Dim Conta As String = processo.ListaDadosBancarioParcProc(0).Conta_dbp.Trim.ToUpper()
            ' CodPessoaAnterior is the supplier from the first entry of listaDadosProc. Comparing
            ' it with CodPessoa decides whether parcels without a substitute beneficiary also get
            ' one set.
            Dim CodPessoaAnterior As Integer = processo.listaDadosProc(0).CodForn_Proc

            ' inserindo os dados bancarios iguais para as parcelas cujo beneficiario substituto e o proprio portador
            For Each parcela In (From p In processo.ListaParcProc Where p.CodPesNovoBeneficiario_proc = CodPessoa).ToList()
                Dim dadosBancarios As New DadosBancarioParcProcInfo
                dadosBancarios.Empresa_dbp = parcela.Empresa_proc
                dadosBancarios.Obra_dbp = parcela.Obra_Proc.Trim.ToUpper
                dadosBancarios.NumProc_dbp = parcela.Num_Proc
                dadosBancarios.NumParcProc_dbp = parcela.NumParc_Proc
                dadosBancarios.CodPessoa_dbp = CodPessoa
                dadosBancarios.Banco_dbp = Banco
                dadosBancarios.Agencia_dbp = Agencia
                dadosBancarios.Conta_dbp = Conta

                ' Each statement gets its own ';'. The DELETE precedes the INSERT, so a rerun
                ' replaces the parcel's row instead of adding another, provided the DELETE's join
                ' conditions match it.
                sqlCommand.AppendLine($"{DeletarDadosBancariosParcelaProcessoSQL(dadosBancarios.Empresa_dbp, dadosBancarios.Obra_dbp, dadosBancarios.NumProc_dbp, dadosBancarios.NumParcProc_dbp)};")
                sqlCommand.AppendLine($"{InsertDadosBancariosParcelaProcessoSQL(dadosBancarios)};")
            Next

            ' Parcels with no substitute beneficiary (0) also receive the portador's data. If
            ' CodPessoa itself is 0, the same parcels match both loops, and the second
            ' delete-then-insert pair replaces the first.
            For Each parcela In (From p In processo.ListaParcProc Where p.CodPesNovoBeneficiario_proc = 0).ToList

                Dim dadosBancarios As New DadosBancarioParcProcInfo
                dadosBancarios.Empresa_dbp = parcela.Empresa_proc
                dadosBancarios.Obra_dbp = parcela.Obra_Proc.Trim.ToUpper
                dadosBancarios.NumProc_dbp = parcela.Num_Proc
                dadosBancarios.NumParcProc_dbp = parcela.NumParc_Proc
                dadosBancarios.CodPessoa_dbp = CodPessoa
                dadosBancarios.Banco_dbp = Banco
                dadosBancarios.Agencia_dbp = Agencia
                dadosBancarios.Conta_dbp = Conta

                sqlCommand.AppendLine($"{DeletarDadosBancariosParcelaProcessoSQL(dadosBancarios.Empresa_dbp, dadosBancarios.Obra_dbp, dadosBancarios.NumProc_dbp, dadosBancarios.NumParcProc_dbp)};")
                sqlCommand.AppendLine($"{InsertDadosBancariosParcelaProcessoSQL(dadosBancarios)};")


                ' Example: supplier 10 and bank entry person 25 produce an UPDATE setting the
                ' parcel's beneficiary to 25, but only where that column is still NULL.
                If CodPessoaAnterior <> CodPessoa Then
                    sqlCommand.AppendLine($"{AtualizarBeneficiarioParcelaProcessoSQL(dadosBancarios)};")
                End If
            Next

            ' replicando novos dados bancarios para todos os parcelas do grupo
            sqlCommand.AppendLine(ReplicarDadosBancariosNoGrupo(processo))

            Return sqlCommand.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function GravarDadosBancariosDiferentesNasParcelasProcessoSQL(ByRef processo As ProcessoPagamento) As String
        Dim SqlCommand As New Text.StringBuilder
        Try

            ' Unlike the builder above, each entry keeps its own parcel number and bank data, and
            ' ListaParcProc is not consulted.
            For Each dadosBancarios In processo.ListaDadosBancarioParcProc.ToList()

                SqlCommand.AppendLine($"{DeletarDadosBancariosParcelaProcessoSQL(dadosBancarios.Empresa_dbp, dadosBancarios.Obra_dbp, dadosBancarios.NumProc_dbp, dadosBancarios.NumParcProc_dbp)};")
                SqlCommand.AppendLine($"{InsertDadosBancariosParcelaProcessoSQL(dadosBancarios)};")

            Next
            ' No ';' is added here because each statement from ReplicarDadosBancariosNoGrupo
            ' already ends with one.
            SqlCommand.AppendLine(ReplicarDadosBancariosNoGrupo(processo))

            Return SqlCommand.ToString
        Catch ex As Exception

            ' On any error the statements built so far are returned, so the caller can receive a
            ' partial script instead of an exception.
            Return SqlCommand.ToString
        End Try
    End Function

    Private Function ReplicarDadosBancariosNoGrupo(ByRef processo As ProcessoPagamento) As String
        ' replicando novos dados bancarios para todos os parcelas do grupo
        Dim sqlCommand As New Text.StringBuilder
        Try
            ' An empty list also results from any error inside BuscarParcelasProcessosAgrupados,
            ' and then nothing is replicated.
            Dim ListaParcela = BuscarParcelasProcessosAgrupados(processo)

            ' Only grouped parcels are rewritten, and a Nothing group counts as empty. A parcel
            ' can appear twice, once from the process and once from its group, giving two
            ' delete-insert pairs whose net effect is one row.
            For Each parcela In ListaParcela.Where(Function(p) (If(p.Grupo_Proc, "") <> String.Empty)).ToList()
                Dim dadosBancarios As New DadosBancarioParcProcInfo
                dadosBancarios.Empresa_dbp = parcela.Empresa_proc
                dadosBancarios.Obra_dbp = parcela.Obra_Proc
                dadosBancarios.NumProc_dbp = parcela.Num_Proc
                dadosBancarios.NumParcProc_dbp = parcela.NumParc_Proc
                ' Every group parcel takes the first bank entry's person and account, even when
                ' the other builder wrote distinct data per parcel. Obra is not normalized here
                ' because the DELETE and INSERT builders trim and uppercase it.
                dadosBancarios.CodPessoa_dbp = processo.ListaDadosBancarioParcProc(0).CodPessoa_dbp
                dadosBancarios.Banco_dbp = processo.ListaDadosBancarioParcProc(0).Banco_dbp
                dadosBancarios.Agencia_dbp = processo.ListaDadosBancarioParcProc(0).Agencia_dbp
                dadosBancarios.Conta_dbp = processo.ListaDadosBancarioParcProc(0).Conta_dbp

                sqlCommand.AppendLine($"{DeletarDadosBancariosParcelaProcessoSQL(dadosBancarios.Empresa_dbp, dadosBancarios.Obra_dbp, dadosBancarios.NumProc_dbp, dadosBancarios.NumParcProc_dbp)};")
                sqlCommand.AppendLine($"{InsertDadosBancariosParcelaProcessoSQL(dadosBancarios)};")

            Next

            Return sqlCommand.ToString

        Catch ex As Exception

            Return sqlCommand.ToString
        End Try
    End Function

    Private Function BuscarParcelasProcessosAgrupados(processo As ProcessoPagamento) As List(Of Parc_ProcInfo)
        Try
            Dim listaGrupo As New List(Of String)

            ' Groups are looked up only within the first bank entry's company. An empty bank list
            ' throws here, and the Catch returns an empty list.
            Dim empresa As Short = processo.ListaDadosBancarioParcProc(0).Empresa_dbp

            Dim ListaParcela As List(Of Parc_ProcInfo)
            ListaParcela = CarregarParcelaProcessoNaoEnviadoPelaLista(processo.ListaDadosBancarioParcProc)

            ' Grupo_Proc.Trim throws on a Nothing group, which also ends in the Catch and discards
            ' every parcel. Distinct loads each group only once.
            listaGrupo = (From p In ListaParcela Where p.Grupo_Proc.Trim <> String.Empty Select p.Grupo_Proc).Distinct.ToList

            For Each grupo As String In listaGrupo.ToList
                ListaParcela.AddRange(CarregarProcessoNaoEnviadoPeloGrupo(empresa, grupo))
            Next

            Return ListaParcela

        Catch ex As Exception
            Return New List(Of Parc_ProcInfo)
        End Try
    End Function
#End Region

    Private Function DeletarDadosBancarioProcessoSQL(ByVal empresa As Short, ByVal obra As String, ByVal numProcesso As Integer) As String
        Try
            ' This uses SQL Server's DELETE with a second FROM and joins. Only rows whose parcel
            ' is 'Débito Eletronico', has StatusParc_proc 0 or 1 and has a Dados_Proc header are
            ' removed. Obra is trimmed and uppercased with quotes doubled, matching how the INSERT
            ' stores it.
            Return $"
DELETE 
FROM DadosBancarioParcProc
FROM DadosBancarioParcProc
INNER JOIN Parc_Proc
   ON  Parc_Proc.Empresa_proc = DadosBancarioParcProc.Empresa_dbp
   AND Parc_Proc.Obra_Proc    = DadosBancarioParcProc.Obra_dbp
   AND Parc_Proc.Num_Proc     = DadosBancarioParcProc.NumProc_dbp
   AND Parc_Proc.NumParc_Proc = DadosBancarioParcProc.NumParcProc_dbp
   AND Parc_Proc.TipoChq_Proc = 'Débito Eletronico'
   AND Parc_Proc.StatusParc_proc IN (0,1)
INNER JOIN Dados_Proc
   ON  Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc
   AND Dados_Proc.Obra_Proc    = Parc_Proc.Obra_Proc
   AND Dados_Proc.Num_Proc     = Parc_Proc.Num_Proc
WHERE  DadosBancarioParcProc.Empresa_dbp = {empresa} 
   AND DadosBancarioParcProc.Obra_dbp    ='{obra.Trim.ToUpper.Replace("'", "''")}'
   AND DadosBancarioParcProc.NumProc_dbp = {numProcesso} "

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Function DeletarDadosBancariosParcelaProcessoSQL(ByVal empresa As Short, ByVal obra As String, ByVal numProcesso As Integer, ByVal numParcela As Integer) As String
        Try
            ' This appends to the WHERE clause of the process-level DELETE, so that text must keep
            ' ending in its WHERE clause. Example: empresa 1, obra 'ob1', process 7, parcel 3
            ' removes only parcel 3's row of OB1/7.
            Return $"{DeletarDadosBancarioProcessoSQL(empresa, obra, numProcesso)}
AND DadosBancarioParcProc.NumParcProc_dbp = {numParcela}"
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Function InsertDadosBancariosParcelaProcessoSQL(dados As DadosBancarioParcProcInfo) As String
        Try
            ' An Obra of "ab'c " is written as 'AB''C'. A Nothing Obra, Agencia or Conta throws,
            ' and the Catch returns an empty string, so the caller appends a bare ';'.
            Return $"
INSERT INTO DadosBancarioParcProc
  ( Empresa_dbp, Obra_dbp, NumProc_dbp, NumParcProc_dbp, CodPessoa_dbp, Banco_dbp, Agencia_dbp, Conta_dbp)
VALUES
  ( {dados.Empresa_dbp}, '{dados.Obra_dbp.Trim.ToUpper.Replace("'", "''")}', {dados.NumProc_dbp}, {dados.NumParcProc_dbp}, {dados.CodPessoa_dbp}, {dados.Banco_dbp}, '{dados.Agencia_dbp.Trim.ToUpper.Replace("'", "''")}', '{dados.Conta_dbp.Trim.ToUpper.Replace("'", "''")}' )"
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Function AtualizarBeneficiarioParcelaProcessoSQL(dados As DadosBancarioParcProcInfo) As String
        Try
            ' The beneficiary is set only where none is recorded, so an existing substitute is
            ' kept. Obra is only quoted, not trimmed or uppercased; the 'Iguais' builder passes an
            ' already normalized value.
            Return $"
UPDATE Parc_Proc SET CodPesNovoBeneficiario_proc = {dados.CodPessoa_dbp}
FROM Parc_Proc
WHERE  (CodPesNovoBeneficiario_proc IS NULL )
   AND Empresa_proc = {dados.Empresa_dbp}
   AND Obra_Proc    ='{If(dados.Obra_dbp, "").Replace("'", "''")}'
   AND Num_Proc     = {dados.NumProc_dbp}
   AND NumParc_Proc = {dados.NumParcProc_dbp} 
"
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

#Region "atualizar beneficiario parcela "

    Public Function PreencherParcelasProcessoSemDadosComContaPessoa(ByVal empresa As Short, ByVal obra As String, ByVal numProcesso As Integer, ByVal codPessoa As Integer) As Boolean
        Try
            Dim ListaParcelas = RetornaListaParcelasProcessoSemDadosBancariosnNaoEnviados(empresa, obra, numProcesso)

            ' An empty list means no parcel lacks bank data. A query error goes to the Catch
            ' below and returns False.
            If ListaParcelas.Count < 1 Then Return True

            Dim banco = BuscarContaPadraoOuPrimeiraDaPessoa(codPessoa)

            ' Banco 0 is what BuscarContaPadraoOuPrimeiraDaPessoa returns when the person has no
            ' eligible account or the lookup fails, so nothing is inserted.
            If banco.Banco_pcb = 0 Then Return False

            ' Rows are inserted one at a time through the repository object. If one insert fails,
            ' the Catch returns False, and nothing here removes the rows already inserted.
            Using dadosBancarios As New DadosBancarioParcProc

                For Each parcela In ListaParcelas.ToList()
                    Dim dadosBancario As New DadosBancarioParcProcInfo
                    dadosBancario.Empresa_dbp = parcela.Empresa_proc
                    dadosBancario.Obra_dbp = parcela.Obra_Proc
                    dadosBancario.NumProc_dbp = parcela.Num_Proc
                    dadosBancario.NumParcProc_dbp = parcela.NumParc_Proc
                    dadosBancario.CodPessoa_dbp = codPessoa
                    dadosBancario.Banco_dbp = banco.Banco_pcb
                    dadosBancario.Agencia_dbp = banco.Agencia_pcb.Trim.ToUpper
                    dadosBancario.Conta_dbp = banco.Conta_pcb.Trim.ToUpper

                    dadosBancarios.Insert(dadosBancario)
                Next
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function BuscarContaPadraoOuPrimeiraDaPessoa(ByVal codPessoa As Integer) As PesBancoInfo
        Try

            ' Accounts with TipoConta_pcb 2 are skipped. Sorting Padrao_pcb descending puts a
            ' default account first; without one, the lowest bank and then the lowest account
            ' wins.
            Dim SQL = $"
SELECT TOP 1 PesBanco.*
FROM PesBanco
WHERE  PesBanco.TipoConta_pcb <> 2
   AND PesBanco.Pes_pcb        = {codPessoa}  
ORDER BY PesBanco.Padrao_pcb DESC, PesBanco.Banco_pcb, PesBanco.Conta_pcb;"


            Using dadosBancaiosPessoa As New PesBanco
                dadosBancaiosPessoa.CarregarConsulta(SQL)

                ' EOF means no row matched. The fallback here and in the Catch carries Banco 0,
                ' the marker that callers test for.
                If Not dadosBancaiosPessoa.DefaultView.EOF Then
                    Return dadosBancaiosPessoa.GetToList(Of PesBancoInfo).FirstOrDefault
                Else
                    Return New PesBancoInfo(codPessoa, 0, "", "", 0, "", 0, False)
                End If
            End Using


        Catch ex As Exception
            Return New PesBancoInfo(codPessoa, 0, "", "", 0, "", 0, False)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' The LEFT JOIN with Id_dbp IS NULL keeps only parcels with no row in DadosBancarioParcProc.
    ''' Any error is rethrown.
    ''' </summary>
    Private Function RetornaListaParcelasProcessoSemDadosBancariosnNaoEnviados(ByVal empresa As Short, ByVal obra As String, ByVal numProcesso As Integer) As List(Of Parc_ProcInfo)

        Try
            Using dadosBancariosParcela As New Parc_Proc

                ' The appended JOIN and WHERE refer to Parc_Proc columns, so
                ' SelectCamposParcProcSQL must end with a FROM over Parc_Proc. Obra is matched as
                ' given, without trimming or uppercasing.
                dadosBancariosParcela.CarregarConsulta($"{SelectCamposParcProcSQL()}
LEFT JOIN DadosBancarioParcProc
   ON  DadosBancarioParcProc.Empresa_dbp     = Parc_Proc.Empresa_proc
   AND DadosBancarioParcProc.Obra_dbp        = Parc_Proc.Obra_Proc
   AND DadosBancarioParcProc.NumProc_dbp     = Parc_Proc.Num_Proc
   AND DadosBancarioParcProc.NumParcProc_dbp = Parc_Proc.NumParc_Proc
WHERE  DadosBancarioParcProc.Id_dbp IS NULL
   AND Parc_Proc.Empresa_proc = {empresa} 
   AND Parc_Proc.Obra_Proc    ='{If(obra, "").Replace("'", "''")}'
   AND Parc_Proc.Num_Proc     = {numProcesso};")


                Return dadosBancariosParcela.GetToList(Of Parc_ProcInfo).Distinct.ToList
            End Using
        Catch ex As Exception
            Throw
        End Try




    End Function

    Public Function ObterQRCode(caminhoPdf As String, ByRef txid As String, ByRef copiaECola As String) As String
        Try
            ' A new IQrCodePagamento is obtained from the factory on each call. txid and
            ' copiaECola are passed ByRef, so values set by the service reach the caller, and
            ' errors are rethrown unchanged.
            Return FabricaServicos.CriarInstanciaObjeto(Of UAU.Pagamentos.Interfaces.IQrCodePagamento).ObterTXIDPixCopiaCola(caminhoPdf, txid, copiaECola)
        Catch ex As Exception

            Throw
        End Try
    End Function

    Public Function DecodificaPixCopiaCola(pixCopiaCola As String, ByRef txid As String) As String
        Try
            ' txid is passed ByRef, so the service's decoded value reaches the caller.
            Return FabricaServicos.CriarInstanciaObjeto(Of UAU.Pagamentos.Interfaces.IQrCodePagamento).RetornaTxidDecodificado(pixCopiaCola, txid)
        Catch ex As Exception

            Throw
        End Try
    End Function

    Public Function RetornarChavePixCopiaCola(pixCopiaCola As String) As String
        Try
            ' Each call obtains a fresh service instance and returns its result directly.
            Return FabricaServicos.CriarInstanciaObjeto(Of UAU.Pagamentos.Interfaces.IQrCodePagamento).RetornaChavePix(pixCopiaCola)
        Catch ex As Exception

            Throw
        End Try
    End Function

    Public Function ObterLinhaDigitavel(ByVal caminhoPdf As String, ByRef linhaDigitavel As String) As String
        Try
            ' linhaDigitavel is passed ByRef, so the value the service reads from the PDF reaches
            ' the caller.
            Return FabricaServicos.CriarInstanciaObjeto(Of UAU.Pagamentos.Interfaces.IQrCodePagamento).ObterLinhaDigitavel(caminhoPdf, linhaDigitavel)
        Catch ex As Exception

            Throw
        End Try
    End Function

End Class
