' Checks a contract and its links to the plan ("planejamento") before the contract is saved or its
' status changes, and returns a ResultadoExecucao whose Mensagem explains the failure.
' ValidaQtdeVincContratoGeral runs a fixed sequence of database checks. When validaTemps is True
' it reads the temp tables #itenscontmnt, #itenscontsi, #itensvinculo and #adiantcontrato, which
' must already be filled; otherwise it reads the saved tables. Its last check loops over the rows
' from the query that MontarConsultaSiVinculadaContrato builds. EscaparTextoSql doubles quotes in
' text values before they are concatenated into that SQL.
Imports Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios
Imports UAU.Obras.MobileIntegration.ClassesBasicas
Imports UAU.DAL.Model
Imports UAU.Dal.Interfaces
Imports Newtonsoft.Json.Linq
Imports UAU.Reports.Services
Imports UAU.ContratosObras
Imports UAUTalledex.Basico
Imports UAU.TeldeLin
Imports System.Text.RegularExpressions
Imports UAU.Parametros
Imports UAU.DAL
Imports System.Net.Http
Imports UAU.Services
Imports UAU.Helpers.Interfaces
Imports UAU.Helpers.Utils
Imports UAU.DAL.Repositorio.Contratos
Imports UAU.DAL.Repositorio.Compras
Imports UAU.Fiscal.Services
Imports UAU.Dal.Core
Imports UAU.Services.Enums
Imports Talledex.UAU.Comp

#Region "Contratos"


Partial Public Class GerContratosCOM
    ''' <summary>
    ''' Checks run in order and most return on the first failure. With validaTodasSis True, only the
    ''' per-item value check and the pending-balance check add their messages to msgQtdeNaMemorando
    ''' instead of returning at once. Every other check still returns immediately. Success is
    ''' reached only if nothing returned and nothing was accumulated.
    ''' </summary>
    Public Function ValidaQtdeVincContratoGeral(validaTemps As Boolean, ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal possuiVinc As Boolean,
                                                ByVal tipoControle As Byte, ByVal statusNovo As Byte,
                                                Optional ByVal tipoSituacaoNova As Byte = 4, '(3) - Ligado/(4) - Finalizado
                                                Optional ByVal validaTodasSis As Boolean = False,
                                                Optional duplicouContrato As Boolean = False, Optional validarVerbaDisponivelPlanejamento As Boolean = True) As Comp.ResultadoExecucao
        Dim qtdeMed, vlrVinc, vlrCont As Double
        Dim situacaoContrato As Byte
        Dim msg As String
        Dim medicaoContrato As New MedicaoContrato
        Dim validacao As New Comp.ResultadoExecucao

        Dim query As String = ""
        ' One SqlClientEntity serves every query below, and the recordset variables rs, rs1 and
        ' rs2 are reassigned on each query.
        Dim db As DAL.SqlClientEntity = New DAL.SqlClientEntity

        'Validação para não permitir que se crie um novo contrato com status Aprovado
        If contrato = 0 And statusNovo = 1 Then
            ' This early exit sets only Mensagem, so Sucesso keeps whatever value a new
            ' ResultadoExecucao starts with.
            validacao.Mensagem = "Não é permitido criar um novo contrato com status ''1 - Aprovado''."
            ValidaQtdeVincContratoGeral = validacao
            Exit Function
        End If

        Dim rs, rs1, rs2 As UAUADODB.Recordset
        rs = New UAUADODB.Recordset


        Dim lMed, dup As Boolean

        Dim objParam As New Comp.GerConfiguracoesUAU
        Dim msgQtdeNaMemorando As String = ""

        ' Approval needs at least one item. On the temp path the whole #itenscontmnt table is read
        ' without a filter, so it is assumed to hold only this contract's items.
        If statusNovo = 1 Then
            If validaTemps Then
                query = " SELECT * FROM #itenscontmnt"
            Else
                query = " SELECT * FROM ItensContrato"
                query &= "    WHERE Empresa_Itens = " & empresa
                query &= "       AND Contrato_Itens = " & contrato
            End If
            rs = db.LoadSqlRecordset(query)

            If rs.EOF Then
                validacao.Sucesso = False
                validacao.Mensagem = "Este contrato não pode ser aprovado, pois ele não possui itens."
                Return validacao
            End If
        End If

        'verifica se há medições com status diferente de Já Medido
        query = "SELECT COUNT(*) as QtdeMedidos " &
                "  FROM Medicoes" &
                " WHERE Empresa_Med = " & empresa &
                "   AND Contrato_Med = " & contrato &
                "   AND Status_Med IN (2,3)"

        rs = db.LoadSqlRecordset(query)
        ' lMed is True when at least one measurement has status 2 or 3, the statuses named in the
        ' message further down.
        lMed = rs.Fields("QtdeMedidos").Value > 0

        ' dup relaxes two checks below: the approved-advance check and the measured-contract check
        ' are both skipped when it is True.
        dup = VerificarContratoComVinculoPl(empresa, contrato)

        ' On the temp path, any row at all in #adiantcontrato blocks saving a linked contract.
        If possuiVinc And validaTemps And Not dup Then
            query = "SELECT Count(*) as Existe " &
                    " FROM #adiantcontrato"

            rs = db.LoadSqlRecordset(query)

            If rs.Fields("Existe").Value > 0 Then
                'existem adiantamentos aprovados para este contrato
                validacao.Sucesso = False
                validacao.Mensagem = "Existem Adiantamentos aprovados para este contrato." & vbNewLine &
                        "Portanto, o vínculo com o planejamento não poderá ser gravado!   "
                Return validacao
            End If

        End If

        ' Measurements exist but there is no link, so the method returns success here. That skips
        ' the configuration rule and every value check after it.
        If lMed Then
            If possuiVinc Then
                'se há contrato vinculado
                If Not dup Then
                    validacao.Sucesso = False
                    validacao.Mensagem = "Existem medições com o status '2 - Medido' ou '3 - Proc. Serviço Gerado' para este contrato." & vbNewLine &
                           "Portanto, o vínculo com o planejamento não poderá ser gravado!"
                    Return validacao
                End If
            Else
                validacao.Sucesso = True
                Return validacao
            End If
        End If

        ' The configuration value must equal "Sim" exactly. In the ElseIf, And binds tighter than
        ' Or, so it reads (tipoControle = 1 And config = "Sim") Or tipoControle = 2 Or (possuiVinc
        ' And Not duplicouContrato). VB And/Or do not short-circuit, so every
        ' ConsultaConfigEmpresa call in the chain is evaluated.
        If objParam.ConsultaConfigEmpresa(empresa, "wcontratovinculadopl", "") = "Sim" And Not possuiVinc And statusNovo = 1 Then
            validacao.Sucesso = False
            validacao.Mensagem = "Este contrato ainda não pode ser aprovado!" & vbNewLine &
                                    "O Contrato deve possuir vínculo com o planejamento."
            Return validacao

        ElseIf tipoControle = 1 And objParam.ConsultaConfigEmpresa(empresa, "wcontratovinculadopl", "") = "Sim" Or
           tipoControle = 2 Or
            possuiVinc = True And duplicouContrato = False Then

            If possuiVinc Then
                ' Both totals are rounded to two decimals through FormatNumber and CDbl before
                ' comparing. For example, a contract of 1500.00 with 1499.90 linked leaves a
                ' difference of 0.10, which fails.
                vlrCont = CDbl(FormatNumber(RetornaTotalContrato(contrato, empresa, validaTemps, 0, False), 2))
                vlrVinc = CDbl(FormatNumber(medicaoContrato.RetornarVlrVincContrato(contrato, validaTemps, False, "#adiantcontrato", "#itensvinculo", empresa, obra, True), 2))

                If CDbl(FormatNumber(vlrCont - vlrVinc, 2)) <> 0 Then
                    validacao.Sucesso = False
                    validacao.Mensagem = "O Valor vinculado deve ser igual ao valor do contrato." & vbNewLine &
                            "Altere o valor dos vínculos do contrato e tente gravar novamente." & vbNewLine & vbNewLine &
                            "Valor total do contrato: " & Format(vlrCont, "Standard") & vbNewLine &
                            "Valor vinculado ao contrato: " & Format(vlrVinc, "Standard")
                    Return validacao
                End If
            End If

            If possuiVinc Then
                'Somente será verificado na manutenção do planejamento.
                'Verifica se há itens de contratos cujo valor está além do vinculado
                '(Verificação que deve ser refeita, para a condição de que o item de contrato
                'pode ter muitos insumos e serviços de planejamento que o compõe.
                'Apesar disso, o processo de validação aparentemente está OK, para o controle
                'se o valor dos insumos vinculados não está mais alto que o valor de insumos 
                'aprovados vinculados ao contrato
                'sendo isso, portanto, testado pela próxima requisição da pesquisa
                query = " SELECT empresa_itsi, contrato_itsi, item_itsi, CAST(SUM(total_itsi) AS NUMERIC(18,2)) AS Total_ItSI" &
                        "     FROM " & IIf(validaTemps, "#itenscontsi", "ItensContSI") &
                        "    WHERE empresa_itsi = " & empresa &
                        "       AND contrato_itsi = " & contrato &
                        "       AND obra_itsi = '" & Replace(obra, "'", "''") & "'" &
                        "    GROUP BY empresa_itsi, contrato_itsi, item_itsi"
                ' This gives one row per contract item, holding the sum of its linked plan values
                ' rounded to two decimals. The loop compares that sum with the item's real value.
                rs = db.LoadSqlRecordset(query)

                Do While rs.EOF = False
                    msg = ""
                    ' msg only holds the item's service text for the message. On the temp path the
                    ' lookup filters by item_tmp alone.
                    If validaTemps Then
                        query = "SELECT serv_tmp FROM #itenscontmnt " &
                            "WHERE item_tmp = '" & EscaparTextoSql(rs.Fields("item_itsi").Value) & "'"
                        rs1 = db.LoadSqlRecordset(query)
                        If rs1.RecordCount <> 0 Then
                            msg = rs1.Fields("serv_tmp").Value
                        End If
                    Else
                        query = String.Format("SELECT Serv_itens 
                                                         FROM ItensContrato 
                                                        WHERE Empresa_Itens = {0} 
                                                          AND Contrato_Itens = {1} 
                                                          AND Item_Itens = '{2}'", empresa, contrato, EscaparTextoSql(rs.Fields("Item_ItSI").Value))
                        rs1 = db.LoadSqlRecordset(query)
                        If rs1.RecordCount <> 0 Then
                            msg = rs1.Fields("Serv_itens").Value
                        End If
                    End If

                    'Estava mostrando na tela mensagem erada sobre itens com valores acima do vínculo 
                    'validar pois existem somente mudanças no PL e não foi medido no contrato.
                    qtdeMed = medicaoContrato.CalculaValorMedido(contrato, False, empresa, obra, True, 0, 0, False, rs.Fields("Item_ItSI").Value)
                    ' The item's real value is its measured value plus its adjusted balance. Each
                    ' is computed for this one item by passing Item_ItSI.
                    qtdeMed = medicaoContrato.CalculaSaldoReajustado(contrato, obra, False, validaTemps, "#itenscontmnt", empresa, True, rs.Fields("Item_ItSI").Value) + qtdeMed

                    ' The real value is rounded to two decimals before comparing, while Total_Itsi
                    ' is already rounded by the SQL CAST. Any difference, up or down, fails.
                    If MetodosGerais.Dec(FormatNumber(qtdeMed, 2)) <> MetodosGerais.Dec(rs.Fields("Total_Itsi").Value) Then
                        validacao.Sucesso = False
                        query = "O valor real do Item de Contrato: '" & msg & "' está diferente de seu Vínculo PL." & vbNewLine &
                                "Valor Real: " & Format(qtdeMed, "Standard") & vbNewLine &
                                "Valor Vinculado: " & Format(rs.Fields("Total_Itsi").Value, "Standard") & vbNewLine &
                                "Altere o valor dos vínculos dos itens do contrato e tente gravar novamente."
                        ' The variable query is reused here to hold message text, not SQL.
                        If validaTodasSis = False Then
                            validacao.Mensagem = query
                            Return validacao
                        Else
                            msgQtdeNaMemorando &= query & vbNewLine & vbNewLine
                            ' The accumulated text is returned early only when the mismatch is on
                            ' the last record. If the last item matches, the messages carry on to
                            ' the later checks and reach the final check below.
                            If validaTodasSis And rs.RecordCount = rs.AbsolutePosition Then
                                If msgQtdeNaMemorando <> "" Then
                                    validacao.Mensagem = msgQtdeNaMemorando
                                    Return validacao
                                End If
                            End If
                        End If
                    End If


                    rs.MoveNext()
                Loop

                'VERIFICACAO ALTERADA EM 15/01/2014 PARA VALIDAR QUE O VALOR 
                'INSUMO(S) VINCULADO(S) NÃO PODE SERR MAIOR QUE O VALOR APROVADO DO MESMO
                'Busca os itempl vinculados ao insumo que estão com valor errado

                query = "SELECT Count(1) as Qtde FROM "

                ' This fails if any linked row has an approved value above its linked value, with
                ' both rounded to two decimals before comparing.
                If validaTemps Then
                    query &= " #itensvinculo" &
                                " WHERE Cast(valoraprov_tmp as Numeric(18,2)) > Cast(valorvinc_tmp as Numeric(18,2))"
                Else
                    query &= " ContratoPL" &
                                " WHERE Empresa_ContPL = " & empresa &
                                "   AND Obra_ContPl = '" & Replace(obra, "'", "''") & "'" &
                                "   AND CodCont_ContPl = " & contrato &
                                "   AND Cast(ValorAprov_ContPl as Numeric(18,2)) > Cast(ValorVinc_ContPl as Numeric(18,2)) "
                End If

                rs = db.LoadSqlRecordset(query)
                If MetodosGerais.Dbl(rs.Fields("Qtde").Value) > 0 Then
                    'existe(m) insumo(s) vinculado(s) com valor aprovado maior que o valor vinculado.
                    validacao.Sucesso = False
                    validacao.Mensagem = "Existe(m) insumo(s) vinculado(s) com valor aprovado maior que o valor vinculado."
                    Return validacao
                End If

                ' situacaoContrato is read only inside this linked branch. Otherwise it stays 0,
                ' so the "AND 1 = 0" rule below cannot apply.
                situacaoContrato = 0

                query = "SELECT Situacao_Cont FROM " &
                        " Contratos " &
                        " WHERE Empresa_Cont = " & empresa & " AND   Cod_Cont = " & contrato
                rs = db.LoadSqlRecordset(query)

                If Not rs.EOF Then
                    situacaoContrato = MetodosGerais.Dbl(rs.Fields("Situacao_Cont").Value)
                End If

            End If

            ' On the saved path, Replace turns "ins_tmp" into "ins_ContPl", so one prefix serves
            ' both sources.
            query = "SELECT ins_tmp FROM "

            If validaTemps Then
                query &= " #itensvinculo " &
                            " WHERE valorvinc_tmp = 0 "

            Else
                query = Replace(query, "_tmp", "_ContPl") & " ContratoPL" &
                            " WHERE Empresa_ContPL = " & empresa &
                            "   AND Obra_ContPl = '" & Replace(obra, "'", "''") & "'" &
                            "   AND CodCont_ContPl = " & contrato &
                            "   AND ValorVinc_ContPl = 0 "
            End If

            ' For example, with situacaoContrato 2 and tipoSituacaoNova 0, the appended "AND 1 =
            ' 0" makes the query return no rows. The zero-value check is therefore skipped.
            If situacaoContrato = 2 And tipoSituacaoNova = 0 Then
                'caso o contrato for concluido e gravado novamente com a 
                'situação concluido, deve validar o vinculo PL sem valor maior que zero
                query &= "   AND 1 = 0 "
            End If

            rs = db.LoadSqlRecordset(query)
            ' Rows with zero linked value fail only when statusNovo is nonzero.
            If rs.EOF = False And statusNovo <> 0 Then
                'existe(m) insumo(s) vinculado(s) com valor igual a zero
                validacao.Sucesso = False
                validacao.Mensagem = "Existem insumos vinculados com valor igual a zero."
                Return validacao
            End If

            ' Each row here is a plan link whose linked amount exceeds what it had before (see
            ' MontarConsultaSiVinculadaContrato). The loop checks that the plan still has enough
            ' pending budget to cover it.
            If validarVerbaDisponivelPlanejamento Then
                query = MontarConsultaSiVinculadaContrato(empresa, obra, contrato, validaTemps)

                rs = db.LoadSqlRecordset(query)

                Do While Not rs.EOF

                    Dim totalVinc As Double = 0.0
                    Dim totalPend As Double = 0.0

                    ' The saved linked balance from BuscarTotalVinculado is then raised by the
                    ' unsaved difference ValorVinc_tmp minus ValorAprov_tmp, rounded to two
                    ' decimals.
                    totalVinc = BuscarTotalVinculado(GerContratosCOM.EnTipoSI.Verba, obra, rs.Fields("Serv_tmp").Value,
                                                    rs.Fields("Ins_tmp").Value, rs.Fields("itempl_tmp").Value, rs.Fields("contrato_tmp").Value,
                                                    rs.Fields("produto_tmp").Value, contrato, True,
                                                    EnTipoRetornoValorVincCont.SaldoVinculado, False, empresa, "", True, False)

                    'Somando ao que está temporariamente vinculado, que não será gravado no banco ainda
                    'Se pelo método de verificação de saldo pendente, for validado que há saldo pendente
                    'Para vínculo no contrato, então, este saldo pendente será considerado
                    'momentaneamente
                    totalVinc += MetodosGerais.Dbl(FormatNumber(MetodosGerais.Dbl(rs.Fields("ValorVinc_tmp").Value) -
                            MetodosGerais.Dbl(rs.Fields("ValorAprov_tmp").Value), 2))

                    ' Pending balance is the sum of Preco_si over SiPend rows matching the same
                    ' plan item, contract, product, service and input. Only rows whose InsumoMes
                    ' entry has TPagto_insm = 1 count. With no rows, SUM is NULL and totalPend is
                    ' whatever MetodosGerais.Dbl returns for it.
                    query = " SELECT SUM(Preco_si) as Total" &
                                " FROM SiPend INNER JOIN InsumoMes ON Empresa_si = Empresa_insm AND Obra_si = Obra_insm" &
                                                    " AND Ins_si = CodIns_insm AND PlMes_si = Mes_insm" &
                                " WHERE Empresa_si = " & empresa &
                                    " AND Obra_si = '" & Replace(Trim(obra), "'", "''") & "'" &
                                    " AND Item_si = '" & EscaparTextoSql(rs.Fields("itempl_tmp").Value) & "'" &
                                    " AND Contrato_si = " & rs.Fields("contrato_tmp").Value &
                                    " AND Prod_si = " & rs.Fields("produto_tmp").Value &
                                    " AND Comp_si = '" & EscaparTextoSql(rs.Fields("Serv_tmp").Value) & "'" &
                                    " AND Ins_si = '" & EscaparTextoSql(rs.Fields("Ins_tmp").Value) & "'" &
                                    " AND TPagto_insm = 1"

                    rs2 = db.LoadSqlRecordset(query)

                    If Not rs2.EOF Then
                        totalPend = MetodosGerais.Dbl(rs2.Fields("Total").Value)
                    End If

                    ' Example: a saved balance of 500 plus an unsaved 700 − 600 gives totalVinc
                    ' 600. A pending balance of 800 passes; 550 fails.
                    If MetodosGerais.Dbl(FormatNumber(totalPend, 2)) < MetodosGerais.Dbl(FormatNumber(totalVinc, 2)) Then

                        query = "Vínculo com Planejamento não pode ser gravado!" & vbNewLine &
                                    "Saldo pendente insuficiente: " & vbNewLine &
                                        "Saldo pendente = " & Format(totalPend, "Standard") & vbNewLine &
                                        "Saldo vinculado = " & Format(totalVinc, "Standard") & vbNewLine &
                                        "Insumo : " & rs.Fields("Ins_tmp").Value & " - " & rs.Fields("DescrIns_tmp").Value & vbNewLine &
                                        "Serviço : " & rs.Fields("Serv_tmp").Value & " - " & rs.Fields("DescrServ_tmp").Value & vbNewLine &
                                        "Contrato : " & rs.Fields("contrato_tmp").Value & vbNewLine &
                                        "Produto : " & rs.Fields("produto_tmp").Value & vbNewLine &
                                         "Item : " & rs.Fields("itempl_tmp").Value

                        validacao.Sucesso = False

                        If validaTodasSis = False Then
                            validacao.Mensagem = query
                            Return validacao
                        Else
                            ' After the first accumulated message, the repeated heading line is
                            ' removed so it appears only once.
                            If msgQtdeNaMemorando <> "" Then
                                query = Replace(query, "Vínculo com Planejamento não pode ser gravado!", "")
                            End If

                            msgQtdeNaMemorando &= query & vbNewLine
                        End If

                    End If

                    ' This last-record check sits outside the failure branch, so it returns any
                    ' accumulated messages, including those from the item loop, once the final row
                    ' is processed.
                    If validaTodasSis And rs.RecordCount = rs.AbsolutePosition Then
                        If msgQtdeNaMemorando <> "" Then
                            validacao.Mensagem = msgQtdeNaMemorando
                            Return validacao
                        End If
                    End If

                    rs.MoveNext()

                Loop


            End If 'Fim da validação para verificação de novo montante gasto com o vínculo ao contrato
        End If

        ' This catches messages left from the item loop when the pending-balance loop returned
        ' nothing or did not run. Sucesso was already set False where each message was added.
        If validaTodasSis And msgQtdeNaMemorando <> "" Then
            validacao.Sucesso = False
            validacao.Mensagem = msgQtdeNaMemorando
            Return validacao
        End If

        validacao.Sucesso = True

        Return validacao
    End Function

    ''' <summary>
    ''' Both branches return the same column aliases (Serv_tmp, Ins_tmp, itempl_tmp, contrato_tmp,
    ''' produto_tmp, ValorVinc_tmp, ValorAprov_tmp and the two descriptions), so the caller reads
    ''' fields the same way from either source.
    ''' </summary>
    Public Function MontarConsultaSiVinculadaContrato(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal temporaria As Boolean) As String
        Try
            Dim ConsultaVincCont As String = ""

            ' Temp rows are kept when their rounded linked value exceeds the sum already saved in
            ' ContratoPL for the same keys. ISNULL makes a new link count in full. For example,
            ' 1200 in the temp table against 1000 saved is kept with valorSolicitado 200.
            If temporaria Then

                ConsultaVincCont = "SELECT serv_tmp, ins_tmp, itempl_tmp, contrato_tmp, produto_tmp, CAST(valorvinc_tmp AS NUMERIC(18, 2)) ValorVinc_tmp, CAST(valoraprov_tmp AS NUMERIC(18, 2)) AS valoraprov_tmp, 
        CAST(ValorVinc_tmp AS NUMERIC(18, 2)) - CAST(ISNULL(contratoPL.ValorVinc_ContPl, 0) AS NUMERIC(18, 2)) valorSolicitado,
        descrins_tmp, descrserv_tmp
 FROM   #itensvinculo WITH(NOLOCK)
 OUTER APPLY (SELECT SUM(CAST(ValorVinc_ContPl AS NUMERIC(18, 2))) AS ValorVinc_ContPl
         FROM  ContratoPL c WITH(NOLOCK)
         WHERE  c.Empresa_ContPl = " & empresa & "
         AND c.CodCont_ContPl = " & contrato & "
         AND c.Produto_ContPl = produto_tmp
         AND c.Contrato_ContPl = contrato_tmp
         AND c.Item_ContPl = itempl_tmp
         AND c.Serv_ContPl = serv_tmp
         AND c.Ins_ContPl = ins_tmp) contratoPL
 WHERE CAST(valorvinc_tmp AS NUMERIC(18, 2)) > CAST(ISNULL(contratoPL.ValorVinc_ContPl, 0) AS NUMERIC(18, 2)) "

            Else
                ' For saved data, a link is kept when its linked value exceeds its approved value
                ' by more than 0.01. The joins to Contratos, to the join built by Relacionamentos
                ' and to Insumos supply the descriptions.
                ConsultaVincCont = "SELECT Serv_ContPl AS Serv_tmp, Ins_ContPl AS Ins_tmp, Item_ContPL AS itempl_tmp, Contrato_ContPL AS contrato_tmp, " &
                                   "    Produto_ContPL AS produto_tmp, " &
                                   "CAST(ValorVinc_ContPL AS NUMERIC(18, 2)) AS ValorVinc_tmp, CAST(ValorAprov_ContPL AS NUMERIC(18, 2)) AS ValorAprov_tmp, " &
                                   "Descr_ins AS DescrIns_tmp,Descr_plt AS DescrServ_tmp " &
                                   "  FROM ContratoPL " &
                                   "    INNER JOIN Contratos " &
                                   "      ON Empresa_ContPl = Empresa_Cont " &
                                   "      AND CodCont_ContPl = Cod_Cont " & Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ContratoPL_Com_PlanTotal, EnumJoinType.INNER, "", "", "") &
                                   "    INNER JOIN Insumos " &
                                   "      ON Empresa_ins = Empresa_ContPl " &
                                   "      AND Obra_ins = Obra_ContPl " &
                                   "      AND Cod_ins = Ins_ContPl " &
                                   " WHERE Empresa_ContPL = " & empresa &
                                   "   AND Obra_ContPl = '" & Replace(obra, "'", "''") & "'" &
                                   "   AND CodCont_ContPl = " & contrato &
                                   "   AND CAST(ValorVinc_ContPl as Numeric(18, 2)) - CAST(ValorAprov_ContPl as Numeric(18,2)) > 0.01"
            End If

            Return ConsultaVincCont
        Catch ex As Exception
            ' Throw rethrows the same exception object and keeps its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Convert.ToString turns Nothing or DBNull into an empty string, and each single quote is
    ''' doubled for use inside a quoted SQL literal. For example, D'AGUA becomes D''AGUA.
    ''' </summary>
    Private Shared Function EscaparTextoSql(ByVal valor As Object) As String
        Return Replace(Convert.ToString(valor), "'", "''")
    End Function

End Class
#End Region

#Region "Classe Itens Contrato"
#End Region

#Region "Classe Itens de Aditiva Contrato"
#End Region
