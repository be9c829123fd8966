' Validates whether a payment process (processo de pagamento) or one of its parcels may be
' excluded. It returns a Portuguese message explaining the first rule that blocks it, or an empty
' string when none does. ValidacoesExclusaoProcesso reads empresa, obra, processo, parcel and
' TipoDoc_Proc from the given Dados_Proc row, then runs an ordered chain of checks. The helpers
' here each build a SQL query, run it through a new DAL.SqlClientEntity, and turn any returned row
' into a blocking message. ConsultarDadosProcessoEParcela reloads the full process/parcel row,
' whose ValPagar_proc and flags later checks read, and every method rethrows exceptions unchanged.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.Infra.Ioc
Imports Talledex.UAU.ConfigInadimplencia
Imports Talledex.UAU.Seguranca
Imports Talledex.UAU.GestaoArmazenamentos
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.Pessoas.Services
Imports Talledex.UAU.TeldeLin


Partial Public Class GerProcessoPagamento
    Implements IDisposable

#Region "Métodos Privados"

    ''' <summary>
    ''' Loads one parcel of a process, together with its process header and DadosProcParam settings,
    ''' into a new Dados_Proc. Callers read the result through GetColumn, for example ValPagar_proc,
    ''' Adiantamento_ProcPar and Conf_Proc in ValidacoesExclusaoProcesso.
    ''' </summary>
    Private Function ConsultarDadosProcessoEParcela(empresa As Integer, obra As String, processo As Integer, parcela As Integer) As Dados_Proc
        Try
            Dim dadosProcesso As New Dados_Proc
            Dim consulta As New Text.StringBuilder
            ' Nothing becomes an empty string and each single quote is doubled, so an obra such as
            ' O'1 is written as 'O''1' inside the quoted literal of the WHERE clause; the same
            ' preparation is repeated in every query method below.
            Dim obraSql As String = If(obra, String.Empty).Replace("'", "''")

            ' Header columns that share a name with Parc_Proc.* columns get bracketed aliases such
            ' as [Dados_Proc.Num_Proc], so they do not collide with the parcel's own columns.
            ' ValPagar_proc is value plus acréscimo minus desconto, e.g. 1000 + 50 - 20 = 1030.
            ' Because of the INNER JOINs, no row comes back when the obra's status_obr is neither
            ' at most 1 nor exactly 3, or when Empresas has no match.
            consulta.Append(String.Format("SELECT Parc_Proc.*,
                                Dados_Proc.Empresa_proc  AS [Dados_Proc.Empresa_Proc],
                                Dados_Proc.Num_Proc      AS [Dados_Proc.Num_Proc],
                                Dados_Proc.Obra_Proc     AS [Dados_Proc.Obra_Proc],
                                Dados_Proc.IntExt_Proc   AS [Dados_Proc.IntExt_Proc],
                                Dados_Proc.User_Proc,
                                Dados_Proc.CodForn_Proc,
                                Dados_Proc.Data_Proc,
                                DadosProcParam.PorcJuro_ProcPar,
                                DadosProcParam.PorcMulta_ProcPar,
                                DadosProcParam.TipoJuro_ProcPar,
                                DadosProcParam.NumCidPracaPgto_ProcPar,
                                DadosProcParam.Adiantamento_ProcPar,
                                Dados_Proc.NumCot_Proc,
                                Dados_Proc.TipoDoc_Proc,
                                Dados_Proc.Contato_Proc,
                                Dados_Proc.CodMed_Proc,
                                Dados_Proc.EmpPaga_Proc,
                                Dados_Proc.EmpFatura_Proc,
                                Dados_Proc.Contrato_Proc,
                                Dados_Proc.OrdemCompra_Proc,
                                Dados_Proc.CategProc_proc,
                                Dados_Proc.Anexos_proc,
                                Dados_Proc.NumEnt_Proc,
                                Dados_Proc.IntExt_Proc,
                                VincProcVend.Venda_Vpv   AS VendaTransFinac,
                                (
                                    (Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) - Parc_Proc.DescParc_Proc
                                )                        AS ValPagar_proc
                        FROM   Dados_Proc WITH(NOLOCK)
                                INNER JOIN Parc_Proc WITH(NOLOCK)
                                    ON  Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc
                                    AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc
                                    AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc
                                LEFT JOIN Pessoas WITH(NOLOCK)
                                    ON  Dados_Proc.CodForn_Proc = Pessoas.cod_pes
                                LEFT JOIN VincProcVend WITH(NOLOCK)
                                    ON  Dados_Proc.Empresa_proc = VincProcVend.EmpresaProc_Vpv
                                    AND Dados_Proc.Num_Proc = VincProcVend.Proc_Vpv
                                    AND Dados_Proc.Obra_Proc = VincProcVend.ObraProc_Vpv
                                LEFT JOIN CategoriasDeMovFin WITH(NOLOCK)
                                    ON  Parc_Proc.CategMovFin_Proc = CategoriasDeMovFin.Codigo_cmf
                                LEFT JOIN Bancos WITH(NOLOCK)
                                    ON  Bancos.Numero_banco = Parc_Proc.banContParc_proc
                                LEFT JOIN CCorrente WITH(NOLOCK)
                                    ON  CCorrente.Empresa_banco = Parc_Proc.Empresa_proc
                                    AND CCorrente.Numero_banco = Parc_Proc.banContParc_proc
                                    AND CCorrente.Conta_banco = Parc_Proc.Conta_Proc
                                LEFT JOIN Pessoas Pessoas1 WITH(NOLOCK)
                                    ON  Dados_Proc.EmpPaga_Proc = Pessoas1.cod_pes
                                LEFT JOIN Pessoas Pessoas2 WITH(NOLOCK)
                                    ON  Dados_Proc.EmpFatura_Proc = Pessoas2.cod_pes
                                INNER JOIN Obras WITH(NOLOCK)
                                    ON  Cod_obr = Parc_Proc.obra_proc
                                    AND Empresa_obr = Parc_Proc.Empresa_Proc
                                    AND (Obras.status_obr <= 1 OR Obras.status_obr = 3)
                                INNER JOIN Empresas WITH(NOLOCK)
                                    ON  Empresas.Codigo_emp = Dados_Proc.Empresa_proc
                                LEFT JOIN DadosProcParam WITH(NOLOCK)
                                    ON  Dados_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar
                                    AND Dados_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar
                                    AND Dados_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar
                                LEFT JOIN Departamentos WITH(NOLOCK)
                                    ON  Departamentos.Cod_cad = DadosProcParam.CodDepartamento_ProcPar
                                LEFT JOIN Pessoas        AS Pessoas3 WITH(NOLOCK)
                                    ON  Parc_Proc.CodPesNovoBeneficiario_proc = Pessoas3.cod_pes
                        WHERE Dados_proc.Empresa_proc = {0}
                                AND Dados_proc.Obra_Proc = '{1}'
                                AND Dados_proc.Num_Proc =  {2}
                                AND Parc_proc.NumParc_Proc = {3}", empresa, obraSql, processo, parcela))

            ' The built SQL is handed to loadDefaultView on the new object, and that object is
            ' what the caller reads with GetColumn afterwards.
            dadosProcesso.loadDefaultView(consulta.ToString())

            Return dadosProcesso

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks whether the adiantamentos de contrato recorded for this process still cover what has
    ''' been linked to medições. It returns a message for the first adiantamento whose linked total
    ''' exceeds the value available, or an empty string. valorParcela is the amount being removed or
    ''' split off; fazAcompEnt, desconto and contTransf change both the formula and the wording of
    ''' the message.
    ''' </summary>
    Public Function VerificarAdiantamentoEmMedicao(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal valorParcela As Double, Optional ByVal fazAcompEnt As Boolean = False,
                                                   Optional ByVal desconto As Boolean = False, Optional ByVal contTransf As Integer = 0) As String
        Try
            Dim sql As New Text.StringBuilder
            Dim rs, rstLoc As UAUADODB.Recordset
            Dim entity As New DAL.SqlClientEntity
            Dim numProc As Integer
            Dim numAdiant As Integer
            Dim valParc As Double
            Dim totalParc As Double
            Dim mensagem As String = String.Empty
            Dim obraSql As String = If(obra, String.Empty).Replace("'", "''")

            ' Perc is Valor_AdCont divided by 100 and is used in the loop below as a fraction of
            ' the process total or of valorParcela.
            sql.Append(String.Format("SELECT Num_AdCont, Contrato_AdCont, Valor_AdCont / 100 as Perc
                           FROM AdiantamentoContrato
                          WHERE Empresa_AdCont = {0}
                            AND Obra_AdCont = '{1}'
                            AND NumProc_AdCont = {2}",
                            empresa, obraSql, processo))

            ' When contTransf is positive, that contract's adiantamento rows are left out of the
            ' check.
            If contTransf > 0 Then
                sql.AppendLine(String.Format(" AND Contrato_AdCont <> {0}", contTransf))
            End If

            rs = entity.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' The builder is reused for every later query, so it is cleared before each new
            ' statement.
            sql.Clear()

            'pego o valor total do processo de adiantamento de contrato
            If Not rs.EOF Then
                ' Adds the open parcels (StatusParc_proc other than 2, valued net of acréscimo and
                ' desconto) to the amounts already paid in ContasPagas. The Tipo column keeps the
                ' two rows distinct, so UNION cannot merge them when both sums are equal. An empty
                ' side sums to NULL, which the outer SUM skips, and COALESCE turns an all-empty
                ' result into 0.
                sql.Append(String.Format("SELECT COALESCE(SUM(Tab.Valor), 0) as Valor
                               FROM (
                             SELECT SUM(((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc)) As Valor, 0 As Tipo 
                               FROM Parc_Proc 
                              WHERE Empresa_proc = {0} And Obra_Proc = '{1}' AND Num_Proc = {2} AND StatusParc_proc <> 2 
                              UNION
                             SELECT SUM(ValorProc_Pag) as Valor, 1 as Tipo 
                               FROM ContasPagas
                              WHERE Empresa_pag = {3} And ObraProc_Pag = '{4}' AND NumProc_Pag = {5}
                              ) AS Tab", empresa, obraSql, processo, empresa, obraSql, processo))

                rstLoc = entity.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                ' totalParc is computed once, before the loop, and shared by every adiantamento
                ' examined in it.
                totalParc = Dbl(rstLoc.Fields("Valor").Value)

                'faço um loop para verificar se o valor já vínculado aos emprestimos de adiantamento
                Do While Not rs.EOF

                    ' Contrato_AdCont and Num_AdCont together identify the adiantamento whose
                    ' links are summed in VincAdiantMedicao below.
                    numProc = CInt(rs.Fields("Contrato_AdCont").Value)
                    numAdiant = CInt(rs.Fields("Num_AdCont").Value)

                    'caso esteja fazendo um acomp. de entrega, devo verificar se o valor ja vinculado é maior do que o % do valor da parcela
                    If Not fazAcompEnt Then
                        ' Without acompanhamento, the available value is the percentage of the
                        ' total minus the percentage of valorParcela: a total of 10000, Perc 0.3
                        ' and valorParcela 2000 give 3000 - 600 = 2400.
                        valParc = totalParc * Dbl(rs.Fields("Perc").Value) - (valorParcela * Dbl(rs.Fields("Perc").Value))
                    Else
                        ' With acompanhamento, only the percentage of valorParcela itself counts:
                        ' 2000 * 0.3 = 600.
                        valParc = valorParcela * Dbl(rs.Fields("Perc").Value)
                    End If

                    sql.Clear()
                    'verifico se o valor ja vinculado dos emprestimos de adiantamento é maior do que o valor disponivel
                    sql.Append(String.Format("SELECT COALESCE(SUM(Valor_AdMed),0) as Total
                                   FROM VincAdiantMedicao
                                  WHERE Empresa_AdMed = {0}
                                    AND Contrato_AdMed = {1}
                                    AND NumAdiant_AdMed = {2} ",
                                    empresa, numProc, numAdiant))

                    rstLoc = entity.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                    ' Blocks only when the linked total is strictly greater than valParc: with
                    ' valParc 2400, a linked total of 2500 blocks while exactly 2400 passes.
                    If valParc < Dbl(rstLoc.Fields("Total").Value) Then
                        ' The wording follows flag priority: desconto wins over fazAcompEnt or
                        ' contTransf, and the exclusion wording is used only when neither applies.
                        If desconto Then
                            mensagem = String.Concat("Nenhum desconto pode ser gerado para o processo [ ", CStr(processo), " ]." & vbCrLf & vbCrLf)
                        ElseIf fazAcompEnt Or contTransf > 0 Then
                            mensagem = String.Concat("O processo [ ", CStr(processo), " ] não pode ser quebrado para este valor." & vbCrLf & vbCrLf)
                        Else
                            mensagem = String.Concat("O processo [ ", CStr(processo), " ] não pode ser excluído." & vbCrLf & vbCrLf)
                        End If
                        mensagem = String.Concat(mensagem, "Verifique no contrato de serviço [ ", CStr(numProc), " ] o valor já vínculado para o adiantamento [ ", CStr(numAdiant), " ].")
                        ' Returns on the first blocking adiantamento, so later rows of rs are not
                        ' examined.
                        Return mensagem
                    End If
                    rs.MoveNext()
                Loop
            End If

            ' Empty when the process has no adiantamento rows, or when none of them had more
            ' linked than was available.
            Return mensagem
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region


    ''' <summary>
    ''' Runs the exclusion rules in a fixed order and returns the first non-empty message; an empty
    ''' string means the process or parcel may be excluded. local selects which rules apply (0, 1,
    ''' 2, 4 and -1 are tested below). dadosProcParc must expose Empresa_Proc, Obra_proc, Num_Proc,
    ''' NumParc_Proc and TipoDoc_Proc.
    ''' </summary>
    Public Function ValidacoesExclusaoProcesso(ByVal dadosProcParc As Dados_Proc, local As Integer) As String
        Dim resultadoExecucao As New ResultadoExecucao
        Dim mensagemCamadasDeNegocios As String = String.Empty

        Try

            Dim empresa As Integer = 0
            Dim obra As String = String.Empty
            Dim processo As Integer = 0
            Dim numParc As Integer = 0
            Dim tipoDoc As Byte = 0
            Dim resultado As Integer = 0

            Dim dadosProcVerificacao As Dados_Proc
            resultadoExecucao.Sucesso = False

            empresa = dadosProcParc.GetColumn("Empresa_Proc")
            obra = dadosProcParc.GetColumn("Obra_proc")
            processo = dadosProcParc.GetColumn("Num_Proc")
            numParc = dadosProcParc.GetColumn("NumParc_Proc")
            tipoDoc = dadosProcParc.GetColumn("TipoDoc_Proc")

            'busco a quantidade de parcelas para saber se vai excluir o processo ou apenas a parcela
            resultado = RetornaQtdeDeParcelasDoProcesso(empresa, obra, processo, True)

            ' With a single parcel, removing it removes the whole process, so reembolso child
            ' processes are checked only in that case.
            If resultado = 1 Then

                dadosProcVerificacao = RetornarProcessosReembolso(empresa, obra, processo)

                'Se o processo possuir processos filhos de reembolso, não será possível excluir.
                If dadosProcVerificacao.RowCount > 0 Then
                    mensagemCamadasDeNegocios = String.Format("Não foi possível excluir o processo {0}, pois existem processos de reembolso vinculados.", processo)
                    mensagemCamadasDeNegocios &= vbNewLine
                    ' Each child is appended as "Proc: n Parc: m". Because the message is already
                    ' non-empty, every entry, the first included, gets a leading comma, e.g.
                    ' ",Proc: 10 Parc: 1,Proc: 11 Parc: 2".
                    Do While Not dadosProcVerificacao.DefaultView.EOF
                        mensagemCamadasDeNegocios += If(mensagemCamadasDeNegocios <> "", ",", "") & "Proc: " &
                                                     dadosProcVerificacao.GetColumn("Num_Proc") &
                                                     " Parc: " & dadosProcVerificacao.GetColumn("NumParc_proc")
                        dadosProcVerificacao.MoveNext()
                    Loop
                    Return mensagemCamadasDeNegocios
                End If
            End If

            ' According to their messages, Folha (18) and Adiantamento de Caixa (13) documents are
            ' rejected here, before the remaining checks run.
            If tipoDoc = 18 Then
                Return String.Format("O processo de pagamento número '{0}' não pode ser excluído por ser um processo de pagamento de Folha!", processo)
            End If

            If tipoDoc = 13 Then
                Return String.Format("O processo de número '{0}' é um processo de Adiantamento de Caixa e só poderá ser excluído pela tela de Caixa de Obra.", processo)
            End If

            ' The two calls differ only in the numeric arguments passed to TemVincConfAdmObra; a
            ' non-empty result from either stops the chain.
            mensagemCamadasDeNegocios = TemVincConfAdmObra(empresa, 0, 8, 4, obra, processo, numParc, 0, "")
            If Not String.IsNullOrEmpty(mensagemCamadasDeNegocios) Then
                Return mensagemCamadasDeNegocios
            End If

            mensagemCamadasDeNegocios = TemVincConfAdmObra(empresa, 0, 5, 2, obra, processo, numParc, 0, "")
            If Not String.IsNullOrEmpty(mensagemCamadasDeNegocios) Then
                Return mensagemCamadasDeNegocios
            End If

            ' ExisteHistoricoPat is consulted for the whole process, and any message it returns
            ' blocks the exclusion.
            mensagemCamadasDeNegocios = ExisteHistoricoPat(empresa, obra, processo, True)
            If Not String.IsNullOrEmpty(mensagemCamadasDeNegocios) Then
                Return mensagemCamadasDeNegocios
            End If

            ' dadosProcVerificacao is reused to hold the full process/parcel row. It must be
            ' loaded before the adiantamento check and the acompanhamento check below, both of
            ' which read its columns.
            dadosProcVerificacao = ConsultarDadosProcessoEParcela(empresa, obra, processo, numParc)

            ' The parcel's net value (ValPagar_proc) is passed as the amount being removed, with
            ' no acompanhamento, desconto or transfer contract. Any blocking message therefore
            ' uses the exclusion wording.
            mensagemCamadasDeNegocios = VerificarAdiantamentoEmMedicao(empresa, obra, processo, dadosProcVerificacao.GetColumn("ValPagar_proc"), False, False, 0)
            If Not String.IsNullOrEmpty(mensagemCamadasDeNegocios) Then
                Return mensagemCamadasDeNegocios
            End If

            ' CStr(local) Like "[012]" matches only the one-character strings 0, 1 and 2, so the
            ' devolução check runs for local 0, 1, 2 or -1. For any other value, AndAlso skips the
            ' database call.
            If (CStr(local) Like "[012]" Or local = -1) AndAlso Not ConsultarDevolucaoPorProcesso(empresa, obra, processo).Sucesso Then
                Return String.Format("O processo de pagamento {0} possui nota fiscal vinculada à um processo de devolução de material. É necessário excluir a devolução.", processo)
            End If

            ' For document types other than 3, a process with more than one parcel that
            ' VerificaProcAdContrato reports as adiantamento de contrato blocks the removal of any
            ' parcel. The value left in mensagem is appended as the contract list.
            If tipoDoc <> 3 Then
                Dim contratos As New Talledex.UAU.Comp.GerContratos()

                Dim mensagem As String = String.Empty
                If resultado > 1 AndAlso contratos.VerificaProcAdContrato(empresa, obra, processo, True, mensagem) Then

                    mensagemCamadasDeNegocios = "Não é possivel excluir nenhuma parcela deste processo, pois o mesmo é adiantamento de contrato."
                    mensagemCamadasDeNegocios &= String.Format("Empresa: {0}", empresa)
                    mensagemCamadasDeNegocios &= String.Format("Obra: {0}", obra)
                    mensagemCamadasDeNegocios &= String.Format("Processo: {0}", processo)
                    mensagemCamadasDeNegocios &= "Contrato(s): " & mensagem

                    Return mensagemCamadasDeNegocios
                End If
            End If

            ' Only for local 1 must every parcel of the process be free of emission and payment.
            If local = 1 Then
                mensagemCamadasDeNegocios = VerificaTodasParcelasContasApagarExcluirProc(empresa, obra, processo)
                If Not String.IsNullOrEmpty(mensagemCamadasDeNegocios) Then
                    Return mensagemCamadasDeNegocios
                End If
            End If

            ' Skipped for local 1 and 4. Depending on the Adiantamento_ProcPar flag, either types
            ' 0, 2, 10, 11 and 26 require a "Q" in Conf_Proc, or the antecipado entry check runs
            ' instead.
            If local <> 1 And local <> 4 Then
                If Not Dbl(dadosProcVerificacao.GetColumn("Adiantamento_ProcPar")) Then
                    ' Concatenating "" turns a null Conf_Proc into a string, so a missing
                    ' Conf_Proc is treated the same as one without "Q".
                    If (InStr(dadosProcVerificacao.GetColumn("Conf_Proc") & "", "Q") = 0 Or dadosProcVerificacao.GetColumn("Conf_Proc") & "" = "") _
                        And (New Byte() {0, 2, 10, 11, 26}).Contains(tipoDoc) Then

                        Return String.Format("O processo: {0} não pode ser excluído enquanto não for realizado o Acompanhamento de Entrega!", processo)
                    End If
                Else
                    mensagemCamadasDeNegocios = VerificaProcAntecipadoAoExcluirProc(empresa, obra, processo)
                    If Not String.IsNullOrEmpty(mensagemCamadasDeNegocios) Then
                        Return mensagemCamadasDeNegocios
                    End If
                End If
            End If

            ' For local 1 or 4, the parcel argument is 0, which drops the parcel, Tipo and Modo
            ' filters, so links on any parcel of the process block. Otherwise only the current
            ' parcel's AcrescDesc_Proc rows are considered.
            mensagemCamadasDeNegocios = verificarDescontoVinculadoExcluirProc(empresa, obra, processo, If(local <> 1 And local <> 4, numParc, 0))

            If Not String.IsNullOrEmpty(mensagemCamadasDeNegocios) Then
                Return mensagemCamadasDeNegocios
            End If

            ' Type-specific checks; any document type not listed here adds no check at this point.
            Select Case tipoDoc
                Case 0, 2, 9
                    'Verifica insumos aplicados no estoque
                    mensagemCamadasDeNegocios = VerificaInsumoSaidaExcluirProcesso(empresa, obra, processo)
                    If Not String.IsNullOrEmpty(mensagemCamadasDeNegocios) Then
                        Return mensagemCamadasDeNegocios
                    End If

                Case 11 'Patrimônio Comprado
                    mensagemCamadasDeNegocios = VerificaPatrimonioCompradoProcessoExclusao(empresa, obra, processo)
                    If Not String.IsNullOrEmpty(mensagemCamadasDeNegocios) Then
                        Return mensagemCamadasDeNegocios
                    End If

                Case 14 'Repasse de Aluguel
                    mensagemCamadasDeNegocios = VerificaVinculoRepasseAluguelExcluirProc(empresa, obra, processo, numParc)
                    If Not String.IsNullOrEmpty(mensagemCamadasDeNegocios) Then
                        Return mensagemCamadasDeNegocios
                    End If

            End Select


            ' The last rule comes from ValidarExclusaoProcessoTipoOperacao, and its failure
            ' message is returned as is.
            resultadoExecucao = ValidarExclusaoProcessoTipoOperacao(empresa, obra, processo, tipoDoc, 0)
            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao.Mensagem
            End If

            ' Reaching this line means every earlier check returned an empty message, so the
            ' result is empty.
            Return mensagemCamadasDeNegocios

        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "Funções"

    ''' <summary>
    ''' Lists every parcel of the process that has StatusParc_proc 1 in Parc_Proc or appears in
    ''' ContasPagas. It returns a message naming them, or an empty string when there are none.
    ''' </summary>
    Private Function VerificaTodasParcelasContasApagarExcluirProc(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As String

        Try

            Dim sql As New Text.StringBuilder
            Dim rst As UAUADODB.Recordset
            Dim entity As New DAL.SqlClientEntity
            Dim parcelas As String = String.Empty
            Dim obraSql As String = If(obra, String.Empty).Replace("'", "''")

            ' UNION removes duplicate parcel numbers and names the single column after the first
            ' SELECT, which is why the loop reads NumParc_proc for rows from both tables.
            sql.Append(String.Format("SELECT NumParc_proc FROM Parc_Proc 
                          WHERE Num_Proc = {0}
                            AND Obra_Proc = '{1}'
                            AND Empresa_Proc = {2}
                            AND StatusParc_proc = 1 
                          UNION 
                         SELECT NumParc_pag FROM ContasPagas 
                          WHERE NumProc_pag = {3}
                            AND ObraProc_pag = '{4}'
                            AND Empresa_Pag = {5}", processo, obraSql, empresa, processo, obraSql, empresa))

            rst = entity.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If Not rst.EOF Then

                Do While Not rst.EOF

                    ' Builds a comma-separated list, e.g. parcels 1 and 3 give "1, 3", which is
                    ' placed after the line break in the message.
                    parcelas &= If(parcelas <> "", ", ", "") & rst.Fields("NumParc_proc").Value

                    rst.MoveNext()

                Loop

                'poe a funcao vbCrLf para simular quebra de linha.
                VerificaTodasParcelasContasApagarExcluirProc = "Não é possível excluir o processo: " & processo & vbCrLf & "Há parcela(s) em emissão e/ou paga(s): " & parcelas

            Else
                VerificaTodasParcelasContasApagarExcluirProc = String.Empty
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks that the items of an antecipado process have been fully received through
    ''' acompanhamento de entrega. If RetornarProcessoPaiTransporte returns a positive number, that
    ''' parent process's items and entries are checked instead, and the message names it.
    ''' </summary>
    Private Function VerificaProcAntecipadoAoExcluirProc(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As String

        Try

            Dim sql As New Text.StringBuilder
            Dim rst As UAUADODB.Recordset
            Dim entity As New DAL.SqlClientEntity
            Dim processoPai As Integer = RetornarProcessoPaiTransporte(empresa, obra, processo)
            Dim obraSql As String = If(obra, String.Empty).Replace("'", "''")

            ' An aggregate query without GROUP BY yields one row even when no items match, so the
            ' totals below are read from that single row.
            sql.Append(String.Format("SELECT SUM(Qtde_ent) AS QtEntrada,
                                SUM(QtdeProc_Item) As QtItem 
                           FROM Itens_Proc 
                                  LEFT JOIN Entrada 
                                       ON  Empresa_ent = Empresa_Item 
                                       And Obra_ent = ObraProc_Item 
                                       And NumProc_ent = NumProc_Item 
                           Where Empresa_item = {0}
                                And ObraProc_Item = '{1}'
                                AND NumProc_Item = {2}", empresa, obraSql, If(processoPai > 0, processoPai, processo)))

            rst = entity.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If Not rst.EOF Then

                ' Nothing received gives the acompanhamento message. A partial amount, e.g. 6
                ' received against 10 itemized, gives the antecipado message. Equal totals pass.
                If Dbl(rst.Fields("QtEntrada").Value) = 0 Then

                    If processoPai > 0 Then
                        Return String.Format("O processo: {0} não pode ser excluído enquanto não for realizado o acompanhamento de entrega para o processo pai: {1}.", processo, processoPai)
                    Else
                        Return String.Format("O processo: {0} não pode ser excluído enquanto não for realizado o acompanhamento de entrega.", processo)
                    End If

                ElseIf Dbl(rst.Fields("QtEntrada").Value) <> Dbl(rst.Fields("QtItem").Value) Then

                    Return String.Format("O processo ({0}), por ser 'Antecipado', não poderá ter sua parcela excluída. Os seus itens não foram acompanhados completamente.", processo)

                End If

            End If

            ' Reached when the received quantity matches the itemized one, or when no row came
            ' back; the result is empty.
            VerificaProcAntecipadoAoExcluirProc = String.Empty

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Blocks exclusion when other processes hang off this one: child processes in AcrescDesc_Proc,
    ''' or processes in ProcVinc whose vwDadosProc TipoProc_dproc is 4. A parcela of 0 checks the
    ''' whole process; any other value narrows the AcrescDesc_Proc part.
    ''' </summary>
    Private Function verificarDescontoVinculadoExcluirProc(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, parcela As Integer) As String


        Try

            Dim sql As New Text.StringBuilder
            Dim rst As UAUADODB.Recordset
            Dim entity As New DAL.SqlClientEntity
            Dim obraSql As String = If(obra, String.Empty).Replace("'", "''")

            sql.Append(String.Format("SELECT NumProcFilho_acd 
                           FROM AcrescDesc_Proc
                          WHERE NumProc_acd = {0}
                            AND Obra_acd = '{1}'
                            AND Empresa_acd = {2}", processo, obraSql, empresa))

            ' These filters attach only to the first SELECT, before the UNION, so the ProcVinc
            ' part always covers the whole process.
            If parcela <> 0 Then
                sql.AppendLine(String.Format(" AND NumParc_acd = {0}
                                  AND Tipo_acd    = 1 
                                  AND Modo_acd    = 1", parcela))
            End If

            sql.AppendLine(String.Format(" UNION 
                              SELECT NumProcVinc_PrVinc
                                FROM ProcVinc
                                JOIN vwDadosProc 
                                  ON vwDadosProc.Empresa_dproc  = ProcVinc.Empresa_PrVinc 
                                 AND vwDadosProc.Obra_dproc     = ProcVinc.Obra_PrVinc 
                                 AND vwDadosProc.NumProc_dproc  = ProcVinc.NumProcVinc_PrVinc 
                                 AND vwDadosProc.TipoProc_dproc = 4 
                               WHERE NumProc_PrVinc             = {0}
                                 AND Obra_PrVinc                = '{1}'
                                 AND Empresa_PrVinc             = {2}", processo, obraSql, empresa))

            rst = entity.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' Any row from either part of the UNION is enough to block; the message uses the
            ' unescaped obra value.
            If Not rst.EOF Then

                Return String.Concat(String.Format("O processo {0} da obra {1} possui processos vinculados a ele, podendo ser desconto vinculado ou transporte.", processo, obra), vbCrLf & "Portanto, não será possível excluir este processo!")

            Else

                Return String.Empty

            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Manipulação de Tabelas e Regras de Negócio"

    ''' <summary>
    ''' Any Saida row recorded against the process means stock items were applied, which blocks
    ''' exclusion; otherwise resultado is returned empty.
    ''' </summary>
    Private Function VerificaInsumoSaidaExcluirProcesso(ByVal empresa As Short, ByVal obra As String,
                                               ByVal processo As Integer) As String

        Try
            Dim resultado As String = String.Empty
            Dim sql As New Text.StringBuilder
            Dim rst As UAUADODB.Recordset
            Dim entity As New DAL.SqlClientEntity
            Dim obraSql As String = If(obra, String.Empty).Replace("'", "''")

            sql.Append(String.Format(" SELECT NumProc_sai
                           From Saida
                           Where NumProc_sai = {0}
                           And Obra_sai = '{1}'
                           And Empresa_sai = {2}", processo, obraSql, empresa))

            rst = entity.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If Not rst.EOF Then
                Return String.Format("O processo: {0} não pode ser excluído enquanto existir itens de estoque aplicado(s).", processo)
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Blocks exclusion when a patrimônio bought through this process has at least one rental item
    ''' in ItensPatLoc. The INNER JOIN keeps only patrimônios that have such rows.
    ''' </summary>
    Private Function VerificaPatrimonioCompradoProcessoExclusao(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As String

        Dim sql As New Text.StringBuilder
        Dim rst As UAUADODB.Recordset
        Dim entity As New DAL.SqlClientEntity

        Try
            Dim obraSql As String = If(obra, String.Empty).Replace("'", "''")

            sql.Append(String.Format(" SELECT Num_Pat 
                            FROM ItensPatLoc 
                          INNER JOIN Patrimonio ON NumPat_ItensLoc = Num_Pat 
                         WHERE Empresa_Pat = {0}
                           AND Obra_Pat = '{1}'
                           AND NumProc_Pat = {2}", empresa, obraSql, processo))

            rst = entity.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If Not rst.EOF Then
                Return String.Format("O processo: {0} não pode ser excluído. Existe registro de locação de patrimônio comprado com o processo de pagamento.", processo)
            End If

            Return String.Empty

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region

End Class
