' Builds the filtered payment-issue query used for approval, and approves or withdraws approval of
' a payment parcel. MontarObjetoConsultaProcEmissaoComFiltro assembles a WHERE clause from the
' screen type, permissions, supplier, date and approval filters, and appends it to the SELECT
' returned by MontarObjetoConsultaProcEmissaoComFiltroNF. Approval runs through
' ValidarAprovacaoProcesso, which uses VerificaAprovacao and ConsultarAprovacaoEmissaoPagamento to
' refuse re-approving a fully approved parcel. AprovarProcesso then inserts or deletes the user's
' AprovEmissao row, logs an internal comment and updates the issue status inside one transaction.
' A separate check compares item totals with the totals of their linked SI rows for a company,
' work and month, and turns mismatches into a message.
Imports System.Web
Imports System.Text
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Strings
Imports System

Imports System.ServiceModel

Imports DocumentFormat.OpenXml
Imports Talledex.UAU.Utils.Excel.ExcelSave
Imports Talledex.UAU.Utils.Excel.BlocoExcel
Imports Talledex.UAU.Utils.Excel

Imports Talledex.UAU.DAL.DynamicQuery

Partial Public Class GerProcessoPagamento
    Implements IDisposable

#Region "Métodos"

#Region "Aprovação de Processo"
    ''' <summary>
    ''' Returns the SELECT from MontarObjetoConsultaProcEmissaoComFiltroNF followed by a WHERE built
    ''' here, so that SELECT must end where a WHERE clause can follow. dataInicial, dataFinal and
    ''' fornecedores are inserted verbatim, so callers pass ready SQL date literals and a
    ''' comma-separated supplier code list.
    ''' </summary>
    Public Function MontarObjetoConsultaProcEmissaoComFiltro(ByVal loginUsuario As String, ByVal empresaObras As String, ByVal tipoParametroTela As Byte, ByVal UsarDataEmissao As Boolean,
                                                                  filtrarDataProrrogacao As Boolean, ByVal dataInicial As String, ByVal dataFinal As String, ByVal fornecedores As String, ByVal cheques As String,
                                                                  ByVal numeroProcesso As Integer, ByVal adicionarFiltroNF As Boolean, ByVal tabelaTempFiltroNF As String,
                                                                  Optional ByVal blnSelecionouTodasObras As Boolean = False,
                                                                  Optional ByVal filtroAprovacao As String = "") As String


        Try

            Dim strSQL As String = String.Empty

            Dim Dados_Proc As New Repositorio.Dados_Proc
            Dim Parc_Proc As New Repositorio.Parc_Proc
            Dim GerPermiss As New GerPermissoes

            Dim SQLWhere As String = ""
            Dim SQLAND As String

            ' The screen type picks the parcel status: types 3 and 5 list status 3, type 4 lists
            ' statuses 1 and 3, and every other type lists status 1. This is the only place that
            ' writes WHERE; every later piece starts with AND.
            If tipoParametroTela = 3 Or tipoParametroTela = 5 Then
                SQLAND = " WHERE Parc_Proc.StatusParc_proc = 3"
            ElseIf tipoParametroTela = 4 Then
                SQLAND = " WHERE Parc_Proc.StatusParc_proc IN(1,3)"
            Else
                SQLAND = " WHERE Parc_Proc.StatusParc_proc = 1"
            End If
            SQLWhere += SQLAND

            ' Type 0 filters by the chosen cheque type or, when none is chosen, excludes both
            ' debit types.
            If tipoParametroTela = 0 Then

                If Not cheques = "" Then
                    SQLAND = " AND Parc_Proc.TipoChq_Proc = '" & cheques.Replace("'", "''") & "'"
                Else
                    SQLAND = " AND Parc_Proc.TipoChq_Proc <> 'Débito C/C' AND Parc_Proc.TipoChq_Proc <> 'Débito Eletrônico'"
                End If

                SQLWhere += SQLAND

            ElseIf tipoParametroTela = 1 Then

                ' Type 1 lists account-debit parcels, optionally narrowed to one process number; a
                ' zero number means no restriction. Example: type 1 with process 25 gives WHERE
                ' Parc_Proc.StatusParc_proc = 1 AND Parc_Proc.TipoChq_Proc = 'Débito C/C' AND
                ' Parc_Proc.Num_Proc = 25, followed by the permission filters.
                SQLAND = " AND Parc_Proc.TipoChq_Proc = 'Débito C/C'"
                SQLWhere += SQLAND

                If Not numeroProcesso = 0 Then
                    SQLAND = " AND Parc_Proc.Num_Proc = " & numeroProcesso
                    SQLWhere += SQLAND
                End If

            ElseIf tipoParametroTela = 2 Or tipoParametroTela = 3 Or tipoParametroTela = 5 Or tipoParametroTela = 4 Then

                ' Types 2 to 5 list electronic-debit parcels. A type not handled above, such as 6,
                ' gets no payment-type condition.
                SQLAND = " AND Parc_Proc.TipoChq_Proc = 'Débito Eletrônico'"
                SQLWhere += SQLAND

            End If

            Dim GerPerm As GerPermissoes = New GerPermissoes

            ' The permission object is disposed once both filters are taken. The bank/account
            ' filter comes first, then the payroll-process filter with its third argument set to
            ' True.
            Using GerPerm

                SQLAND = GerPerm.PermissaoBancoContaUsuario(loginUsuario, "Parc_Proc", "Empresa_proc", "banContParc_proc", "Conta_Proc", True, True)
                SQLWhere += SQLAND

                SQLAND = GerPerm.PermissaoProcessoPgtoFolha(loginUsuario, "Dados_Proc", True, Nothing)
                SQLWhere += SQLAND

            End Using

            ' Supplier and date filters are added only when the NF filter is off. fornecedores is
            ' trimmed but otherwise placed inside IN as given.
            If Not adicionarFiltroNF Then
                If Not String.IsNullOrEmpty(fornecedores) Then
                    SQLAND = " AND Parc_Proc.CodForn_Proc IN (" & fornecedores.Trim & ")"
                    SQLWhere += SQLAND
                End If

                ' Dates apply only when UsarDataEmissao is set. filtrarDataProrrogacao then picks
                ' the payment date DtPagParc_Proc; otherwise the approval date is used with its
                ' time stripped through CONVERT style 101, so a whole day falls inside the range.
                If UsarDataEmissao Then
                    If filtrarDataProrrogacao Then
                        SQLAND = " AND Parc_Proc.DtPagParc_Proc BETWEEN " & dataInicial & " AND " & dataFinal
                    Else
                        SQLAND = " AND CONVERT(DATETIME, CONVERT(VARCHAR, Parc_Proc.DataAprovEmissao_proc, 101)) BETWEEN " & dataInicial & " AND " & dataFinal
                    End If
                    SQLWhere += SQLAND
                End If
            End If

            ' An approval filter that mentions AprovEmissao is placed in this WHERE and then
            ' cleared, so the NF builder receives an empty one. Any other non-empty filter is
            ' handed to the NF builder unchanged.
            If Not String.IsNullOrEmpty(filtroAprovacao) AndAlso InStr(filtroAprovacao, "AprovEmissao") > 0 Then
                SQLAND = filtroAprovacao
                SQLWhere += SQLAND
                filtroAprovacao = String.Empty
            End If

            strSQL &= MontarObjetoConsultaProcEmissaoComFiltroNF(loginUsuario, adicionarFiltroNF, tabelaTempFiltroNF, empresaObras, tipoParametroTela, cheques, blnSelecionouTodasObras, filtroAprovacao) & SQLWhere

            Return strSQL

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

#Region "Aprovar Processo"

    ''' <summary>
    ''' Refuses only one case: a request to approve (Sim) a parcel that VerificaAprovacao already
    ''' reports as fully approved, which returns Sucesso False with a message. Every other request,
    ''' including withdrawals and parcels not found, goes to ExecutarValidacaoAprovacaoProcesso with
    ''' an empty string and True.
    ''' </summary>
    Public Function ValidarAprovacaoProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numeroProcesso As String, ByVal numeroParcela As String,
                                             ByVal tipoProcesso As Integer, loginUsuario As String, aprovarProcesso As StatusAprovacaoProcesso) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao

            resultado = VerificaAprovacao(codEmpresa, codObra, numeroProcesso, numeroParcela)

            If resultado.Sucesso = False OrElse aprovarProcesso <> StatusAprovacaoProcesso.Sim Then
                resultado = New ResultadoExecucao
                resultado = ExecutarValidacaoAprovacaoProcesso(codEmpresa, codObra, numeroProcesso, numeroParcela, tipoProcesso, aprovarProcesso, loginUsuario, "", True)
            Else
                resultado.Mensagem = "O processo selecionado já foi aprovado."
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns Sucesso True when ConsultarTotalVinculoDiferenteTotalItem finds no rows. Otherwise
    ''' it returns Sucesso False with a message that describes only the first row's item, plus the
    ''' list of every affected process number.
    ''' </summary>
    Public Function ValidarTotalVinculoDiferenteTotalItem(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date) As ResultadoExecucao

        Try

            Dim result As New ResultadoExecucao
            Dim Recordset As New UAUADODB.Recordset
            Dim mensagemValidacao As String = String.Empty
            Dim GerInsumos As New GerInsumosGeral
            Dim InsumoInfo As New Repositorio.InsumosGeral
            Dim strDescrInsumo As String = ""
            Dim GerComposicoes As New GerComposicoes
            Dim numerosProcessosAfetados As String = ""
            Dim mensagemNumerosProcessosAfetados As String = ""

            result.Sucesso = True
            '/// Consulta todos itens que possuem o Total divente do Total de Vínculos.
            Recordset = ConsultarTotalVinculoDiferenteTotalItem(empresa, obra, mes)

            If Recordset.RecordCount > 0 Then
                ' The description comes from the general input register, falling back to the
                ' composition description when no input row exists for the code.
                InsumoInfo = GerInsumos.ConsultarInsumosGeralPorChave(Recordset.Fields("CodInsProc_item").Value)

                If InsumoInfo.RowCount > 0 Then
                    strDescrInsumo = InsumoInfo.Descr_ins
                Else
                    strDescrInsumo = GerComposicoes.BuscarDescrComposicoes(Recordset.Fields("CodInsProc_item").Value)
                End If

                ' The message case follows the first row: item total zero; otherwise SI total
                ' zero; otherwise both totals shown to two decimals.
                If CDec(Recordset.Fields("TotalItem").Value) = 0 Then

                    mensagemValidacao = "O total do item (" & Recordset.Fields("CodInsProc_item").Value & " - " & strDescrInsumo &
                                        ") está zerado." & vbNewLine

                ElseIf CDec(Recordset.Fields("TotalSI").Value) = 0 Then

                    mensagemValidacao = "O total Do(s) vínculo(s) Do item (" & Recordset.Fields("CodInsProc_item").Value & " - " & strDescrInsumo &
                                        ") está zerado." & vbNewLine

                Else

                    mensagemValidacao = "O total do(s) vínculo(s) está diferente do total do item (" & Recordset.Fields("CodInsProc_item").Value & " - " & strDescrInsumo & " . " & vbNewLine &
                                        "Total do Item do Processo : " & FormatNumber(CDec(Recordset.Fields("TotalItem").Value), 2) & vbNewLine &
                                        "Total de SI's do Item : " & FormatNumber(CDec(Recordset.Fields("TotalSI").Value), 2) & vbNewLine

                End If

                ' Starts at the row already read above and walks to EOF, collecting process
                ' numbers. With processes 12 and 15 the text becomes "12, 15, ", and the Left call
                ' below trims the trailing comma and space to give "12, 15".
                Do While Not Recordset.EOF
                    numerosProcessosAfetados = numerosProcessosAfetados & Recordset.Fields("NumProc_item").Value & ", "
                    Recordset.MoveNext()
                Loop

                numerosProcessosAfetados = Left(numerosProcessosAfetados, Len(numerosProcessosAfetados) - 2)

                mensagemNumerosProcessosAfetados = "Dados do(s) processo(s) que possue(m) transferência automática de estoque: " & Chr(13) & Chr(10) &
                                                   "Empresa : " & empresa & Chr(13) & Chr(10) &
                                                   "Obra : " & obra & Chr(13) & Chr(10) &
                                                   "Processo(s) : " & numerosProcessosAfetados & Chr(13) & Chr(10)
                mensagemValidacao = mensagemValidacao & mensagemNumerosProcessosAfetados & "Tente novamente, e caso persista entre em contato com o suporte!"

                result.Sucesso = False
                result.Mensagem = mensagemValidacao

                Return result
            End If

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists items of processes that have an EstoqueTemp row for the given company, work and month
    ''' and whose item total disagrees with the sum of their SI links. Only processes whose
    ''' TipoProc_dproc is not 1 or 7 are checked, and only those with at least one link to an input
    ''' with G1G2_ins = 2.
    ''' </summary>
    Public Function ConsultarTotalVinculoDiferenteTotalItem(ByVal empresa As Integer, ByVal obra As String,
                                                       ByVal mes As Date) As UAUADODB.Recordset

        Try
            Dim sqlClientEntity As New DAL.SqlClientEntity

            Dim strSQL As New StringBuilder
            Dim obraSql As String = Replace(obra, "'", "''")

            ' TotalSI sums Qtde_itsi times Preco_itsi per link, rounding each product to two
            ' decimals except when G1G2_Ins is 1, and is NULL when the item has no links; the
            ' outer filter treats NULL as 0. A row is returned when either total is 0 or the
            ' totals differ by more than 1. For example, 100.00 against 101.50 (difference 1.50)
            ' is returned, while 100.00 against 100.80 is not.
            strSQL.Append($"SELECT *
                           FROM (
                                    SELECT NumProc_item,
                                            CodInsProc_item,
                                            TotalItem,
                                            TotalSI
                                    FROM   (
                                                SELECT Empresa_item,
                                                        ObraProc_item,
                                                        NumProc_item,
                                                        CodInsProc_item,
                                                        Total_Item  AS TotalItem,
                                                        (
                                                            SELECT CAST(SUM(COALESCE(Total, 0)) AS NUMERIC(18, 2)) AS Total
                                                            FROM   (
                                                                    SELECT InsumoProc_itsi,
                                                                            Empresa_itsi,
                                                                            Obra_itsi,
                                                                            NumProc_itsi,
                                                                            CASE G1G2_Ins
                                                                                WHEN 1 THEN (Qtde_itsi * Preco_itsi)
                                                                                ELSE CAST((Qtde_itsi * Preco_itsi) AS NUMERIC(18, 2))
                                                                            END AS Total
                                                                    FROM   ItemProcSI
                                                                            INNER JOIN Itens_Proc AS Item
                                                                                ON  Item.Empresa_item = ItemProcSI.Empresa_itsi
                                                                                AND Item.ObraProc_item = ItemProcSI.Obra_itsi
                                                                                AND Item.NumProc_item = ItemProcSI.NumProc_itsi
                                                                                AND Item.CodInsProc_Item = ItemProcSI.InsumoProc_itsi
                                                                            INNER JOIN Insumos
                                                                                ON  Empresa_ins = ItemProcSI.Empresa_itsi
                                                                                AND Obra_ins = ItemProcSI.Obra_itsi
                                                                                AND Cod_ins = ItemProcSI.InsumoPL_itsi
                                                                ) AS DET
                                                            WHERE  DET.InsumoProc_itsi = Itens_Proc.CodInsProc_Item
                                                                AND DET.Empresa_itsi = Itens_Proc.Empresa_item
                                                                AND DET.Obra_itsi = Itens_Proc.ObraProc_item
                                                                AND DET.NumProc_itsi = Itens_Proc.NumProc_item
                                                            GROUP BY
                                                                DET.Empresa_itsi,
                                                                DET.Obra_itsi,
                                                                DET.NumProc_itsi,
                                                                DET.InsumoProc_itsi
                                                        )           AS TotalSI
                                                FROM   Itens_Proc
                                                        INNER JOIN (
                                                                SELECT Empresa_tmp,
                                                                        Obra_tmp,
                                                                        NumProc_tmp,
                                                                        InsumoProc_tmp
                                                                FROM   EstoqueTemp
                                                                WHERE  Empresa_tmp = {empresa}
                                                                        AND Obra_tmp = '{obraSql}'
                                                                        AND Mes_tmp = {MetodosGerais.FormatarDataBD(mes, False)}
                                                                GROUP BY
                                                                        Empresa_tmp,
                                                                        Obra_tmp,
                                                                        NumProc_tmp,
                                                                        InsumoProc_tmp
                                                            ) TabEstoqueTemp
                                                            ON  TabEstoqueTemp.Empresa_tmp = Itens_Proc.Empresa_item
                                                            AND TabEstoqueTemp.InsumoProc_tmp = Itens_Proc.CodInsProc_Item
                                                            AND TabEstoqueTemp.NumProc_tmp = Itens_Proc.NumProc_Item
                                                            AND TabEstoqueTemp.Obra_tmp = Itens_Proc.ObraProc_Item
                                                INNER JOIN vwDadosProc
                                                        ON Itens_Proc.Empresa_item = vwDadosProc.Empresa_dproc
                                                       AND Itens_Proc.ObraProc_Item = vwDadosProc.Obra_dproc
                                                       AND Itens_Proc.NumProc_Item = vwDadosProc.NumProc_dproc
                                                WHERE  Empresa_item = {empresa}
                                                        AND ObraProc_Item = '{obraSql}'
                                                        AND vwDadosProc.TipoProc_dproc NOT IN(1,7)
                                                        AND EXISTS(
                                                                SELECT NULL
                                                                FROM   ItemProcSI
                                                                    INNER JOIN Insumos
                                                                            ON  Empresa_ins = ItemProcSI.Empresa_itsi
                                                                            AND Obra_ins = ItemProcSI.Obra_itsi
                                                                            AND Cod_ins = ItemProcSI.InsumoPL_itsi
                                                                WHERE  NumProc_itsi = NumProc_Item
                                                                    AND InsumoProc_itsi = CodInsProc_Item
                                                                    AND Empresa_itsi = Empresa_item
                                                                    AND Obra_itsi = ObraProc_Item
                                                                    AND G1G2_ins = 2
                                                            )
                                                GROUP BY
                                                        CodInsProc_item,
                                                        QtdeProc_item,
                                                        ValUnitProc_item,
                                                        empresa_item,
                                                        obraproc_item,
                                                        numproc_item,
                                                        Total_Item
                                            ) AS Tab2
                                ) AS TAB3
                        WHERE  COALESCE(TotalItem, 0) = 0
                                OR  COALESCE(TotalSI, 0) = 0
                                OR  ABS(COALESCE(TotalItem, 0) -(COALESCE(TotalSI, 0))) > 1")


            Return sqlClientEntity.LoadSqlRecordset(strSQL.ToString, , UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the parcel with a computed ConfEmissao_Proc. The value is 1 only when the approval
    ''' count equals the company's WNAprovEmissao value (1 when the company has no such row) and the
    ''' stored ConfEmissao_Proc is 1. Example: a setting of 2 with one approval gives 0, and two
    ''' approvals with stored 1 give 1. Three approvals against a setting of 2 give 0, because the
    ''' test is equality.
    ''' </summary>
    Public Function ConsultarAprovacaoEmissaoPagamento(codEmpresa As Integer, codObra As String, numeroProcesso As String, numeroParcela As String) As Repositorio.Parc_Proc

        Try
            Dim dqParc_Proc As New Repositorio.Parc_Proc
            Dim stringBuilder = New StringBuilder
            dqParc_Proc.Query.AddResultExpression("CASE WHEN CAST(COALESCE(QtdeAprovados, 0) AS INT) = CAST(COALESCE(AprovEmpresa.Valor_cfg, 1) AS INT) AND COALESCE(Parc_Proc.ConfEmissao_Proc, 0) = 1 THEN 1 ELSE 0 END", "ConfEmissao_Proc")

            stringBuilder.Append($"SELECT Empresa_apv, NumProc_apv, NumParc_apv, Obra_apv, COUNT(*) AS QtdeAprovados")
            stringBuilder.Append($" FROM AprovEmissao")
            stringBuilder.Append($" GROUP BY Empresa_apv, NumProc_apv, NumParc_apv, Obra_apv ")

            ' Approval counts are grouped per parcel and left-joined, so parcels with no approvals
            ' still load, with QtdeAprovados NULL read as 0.
            dqParc_Proc.Joins.Add(stringBuilder.ToString, "AprovEmissao", DAL.JoinParameter.enumJoinType.LeftOuterJoin, True)
            dqParc_Proc.Joins("AprovEmissao").Empresa_proc.JoinColumn = "Empresa_apv"
            dqParc_Proc.Joins("AprovEmissao").Obra_Proc.JoinColumn = "Obra_apv"
            dqParc_Proc.Joins("AprovEmissao").Num_Proc.JoinColumn = "NumProc_apv"
            dqParc_Proc.Joins("AprovEmissao").NumParc_Proc.JoinColumn = "NumParc_apv"

            stringBuilder = New StringBuilder
            stringBuilder.Append($"SELECT ConfigEmpresas.CodEmp_cfg, ConfigEmpresas.Valor_cfg")
            stringBuilder.Append($" FROM   ConfigEmpresas")
            stringBuilder.Append($" WHERE  Configuracao_cfg = 'WNAprovEmissao'")

            ' The company setting is left-joined on company code alone; a missing setting leaves
            ' Valor_cfg NULL, which is read as 1.
            dqParc_Proc.Joins.Add(stringBuilder.ToString, "AprovEmpresa", DAL.JoinParameter.enumJoinType.LeftOuterJoin, True)
            dqParc_Proc.Joins("AprovEmpresa").Empresa_proc.JoinColumn = "CodEmp_cfg"

            ' Filters on the four parts of the parcel key, combined with AND when the query loads.
            dqParc_Proc.Where.Empresa_proc.Value = codEmpresa
            dqParc_Proc.Where.Obra_Proc.Value = codObra
            dqParc_Proc.Where.Num_Proc.Value = numeroProcesso
            dqParc_Proc.Where.NumParc_Proc.Value = numeroParcela

            dqParc_Proc.Query.Load("AND")

            Return dqParc_Proc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sucesso is True only when the parcel exists and its computed ConfEmissao_Proc is 1. A parcel
    ''' that is not found gives False, which ValidarAprovacaoProcesso treats as not yet approved.
    ''' </summary>
    Public Function VerificaAprovacao(codEmpresa As Integer, codObra As String, numeroProcesso As String, numeroParcela As String) As ResultadoExecucao
        Try

            Dim result As New ResultadoExecucao
            Dim dqParc_Proc As New Repositorio.Parc_Proc
            dqParc_Proc = ConsultarAprovacaoEmissaoPagamento(codEmpresa, codObra, numeroProcesso, numeroParcela)

            If dqParc_Proc.RowCount = 0 Then
                result.Sucesso = False
            Else
                result.Sucesso = dqParc_Proc.ConfEmissao_Proc = 1
            End If

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>Aprovar processo de pagamento e gerar Log interno</summary>
    Public Function AprovarProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numeroProcesso As String, ByVal numeroParcela As String,
                                 ByVal tipoProcesso As Integer, aprovarOProcesso As StatusAprovacaoProcesso, ByVal loginUsuario As String, Optional possuiTransacaoAberta As Boolean = False) As ResultadoExecucao
        ' tm is the transaction manager of the current thread. When the caller already opened a
        ' transaction (possuiTransacaoAberta True), this method neither begins, commits nor rolls
        ' back, and leaves that to the caller.
        Dim tm As DAL.TransactionMgr = Nothing
        Dim resultado As New ResultadoExecucao
        Dim strComentarioLog As String = String.Empty
        Dim anexo As New GerAnexo

        Dim AprovInfo As New Repositorio.AprovEmissaoInfo
        Dim Parc_Proc As New Repositorio.Parc_Proc

        Try
            tm = DAL.TransactionMgr.ThreadTransactionMgr()
            resultado.Sucesso = False

            If Not possuiTransacaoAberta Then
                tm.BeginTransaction()
            End If

            ' The key parts are converted here. A non-numeric process or parcel number, or a
            ' company or parcel value outside the Short range, raises an exception before any
            ' write, and the catch then rolls back.
            AprovInfo.Empresa_apv = CType(codEmpresa, Short)
            AprovInfo.NumProc_apv = CType(numeroProcesso, Integer)
            AprovInfo.NumParc_apv = CType(numeroParcela, Short)
            AprovInfo.Obra_apv = codObra
            AprovInfo.Quem_apv = loginUsuario

            ' Sim inserts this user's approval stamped with the current time; any other value
            ' deletes this user's approval row for the parcel.
            If aprovarOProcesso = StatusAprovacaoProcesso.Sim Then
                AprovInfo.DataAprov_apv = Now
                InserirAprovacao(AprovInfo)
            Else
                ExcluirAprovacao(AprovInfo)
            End If

            ' The parcel is read after the approval row changes but before
            ' AtualizarStatusConfEmissao runs, so the log shows the stored ConfEmissao_Proc as it
            ' was before this call.
            Parc_Proc = ConsultaParcelaProcessoPagamento(codEmpresa, codObra, numeroProcesso, numeroParcela)

            ' Enum.GetName returns Nothing for a value the enum does not define, which shows up as
            ' an empty name in the text.
            strComentarioLog = $"Foi alterada a Aprovação do processo de pagamento de: [{Parc_Proc.ConfEmissao_Proc} - {System.Enum.GetName(GetType(StatusAprovacaoProcesso), CInt(Parc_Proc.ConfEmissao_Proc))}] para [{CInt(aprovarOProcesso)} - {System.Enum.GetName(GetType(StatusAprovacaoProcesso), CInt(aprovarOProcesso))}]." & "Parcela: " & numeroParcela

            ' Internal comment grouped under the upper-cased key PROCESSO number-work; for
            ' example, process 25 in work ob01 gives PROCESSO 25-OB01.
            anexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROCESSO " & numeroProcesso & "-" & codObra), strComentarioLog, Now, loginUsuario, codEmpresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            AtualizarStatusConfEmissao(codEmpresa, loginUsuario, 1, True, codObra, numeroProcesso, numeroParcela, aprovarOProcesso)

            If Not possuiTransacaoAberta Then
                tm.CommitTransaction()
            End If

            ' Sucesso becomes True only after every step has succeeded. Failures never return a
            ' result; they are rethrown after the rollback.
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            If Not possuiTransacaoAberta Then
                tm.RollbackTransaction()
            End If
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Inserts the approval row through a repository that is disposed when the Using block ends.
    ''' </summary>
    Public Sub InserirAprovacao(infoAprovEmissao As Repositorio.AprovEmissaoInfo)
        Try
            Using Aprovacao As New Repositorio.AprovEmissao
                Aprovacao.Insert(infoAprovEmissao)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirAprovacao(infoAprovEmissao As Repositorio.AprovEmissaoInfo)
        Try
            ' The approval of the installment by the user the info names: the table's key (Num_apv) is never filled in.
            Using Aprovacao As New Repositorio.AprovEmissao
                ' Filters on company, work, process, parcel and login, combined with AND, so only
                ' this user's approval of this parcel is deleted and other approvers' rows stay.
                With Aprovacao.Where
                    .Empresa_apv.Value = infoAprovEmissao.Empresa_apv
                    .Obra_apv.Value = infoAprovEmissao.Obra_apv
                    .NumProc_apv.Value = infoAprovEmissao.NumProc_apv
                    .NumParc_apv.Value = infoAprovEmissao.NumParc_apv
                    .Quem_apv.Value = infoAprovEmissao.Quem_apv
                End With
                Aprovacao.Query.DeleteFromQuery("AND")
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#End Region

End Class
