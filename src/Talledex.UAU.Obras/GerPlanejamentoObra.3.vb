' Decides whether an obra of a given company may be removed by querying, one table after another,
' the many tables that can still reference it, and reports the first blocking reference found.
' PodeEliminarObra drives everything. It escapes the obra code once, sends each existence query
' through a single SqlClientEntity, and in most checks only tests whether the returned Recordset
' is at EOF. The order of the checks decides which message the caller sees, because the method
' returns at the first non-empty result. Only the grouped HR query and the payroll processing
' query gather several matches into one message. Nothing here deletes data; the caller acts on the
' returned ResultadoExecucao.
Imports Talledex.UAU.Comp
Imports UAUADODB

Partial Public Class GerPlanejamentoObra

    ''' <summary>
    ''' Returns a ResultadoExecucao whose Mensagem gives the first reason the obra cannot be
    ''' removed. Sucesso is assigned only on two paths: when the obra row is absent, and at the end
    ''' when no check fired. The blocking returns never assign Sucesso, so it keeps the value
    ''' ResultadoExecucao starts with. strEmp is the numeric company code and is concatenated
    ''' directly into each WHERE clause.
    ''' </summary>
    Public Function PodeEliminarObra(strObra As String, strEmp As Integer) As ResultadoExecucao


        Dim strSQL As String
        ' Collects the Tipo labels from the grouped HR/payroll query. It is reset just before it
        ' is filled, so an empty string afterwards means that query matched nothing.
        Dim strReferencias As String
        ' One Recordset variable is reused by every query. Each assignment replaces the previous
        ' result, so any field shown in a message must be read before the next LoadSqlRecordset
        ' call.
        Dim rst As Recordset

        ' Single data-access object shared by all checks below. Each check sends a complete SQL
        ' text through LoadSqlRecordset and inspects only the rows that come back.
        Dim sqlClientEntity As New UAU.DAL.SqlClientEntity
        Dim resultado As New ResultadoExecucao
        ' Each single quote is doubled so the code can sit inside a SQL string literal; for
        ' example A'B becomes A''B. The queries use this copy, while the user messages show the
        ' unaltered strObra.
        Dim strObraSql As String = Replace(strObra, "'", "''")

        ' Existence of the obra itself is checked first, because if the company has no such obra
        ' there is nothing that could block its removal.
        strSQL = "SELECT Empresa_obr from Obras WHERE Cod_obr = '" & strObraSql & "' AND Empresa_obr = " & strEmp
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        ' An empty result ends the method as a success without running any reference check.
        If rst.EOF Then
            resultado.Sucesso = True
            Return resultado
        End If

        ' From here on every block follows one pattern: build a query filtered by company and
        ' obra, and if it yields at least one row, set Mensagem and return. Here, rows in
        ' ItemProcSI for this obra block removal.
        strSQL = "SELECT Empresa_itsi FROM ItemProcSI"
        strSQL = strSQL & " WHERE Empresa_itsi = " & strEmp
        strSQL = strSQL & " AND Obra_itsi = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe SiAprovada!"
            Return resultado

        End If

        ' Financial entries are tested by the obra column here and by the fiscal obra column in
        ' the next block, so an obra used in either role blocks removal.
        strSQL = "SELECT Empresa_es FROM EntSaiEmpAplic"
        strSQL = strSQL & " WHERE Empresa_es = " & strEmp
        strSQL = strSQL & " AND Obra_es = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Controle Finaceiro!"
            Return resultado

        End If

        strSQL = "SELECT Empresa_es FROM EntSaiEmpAplic"
        strSQL = strSQL & " WHERE Empresa_es = " & strEmp
        strSQL = strSQL & " AND ObraFisc_es = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe controle finaceiro que tem ela como obra fiscal!"
            Return resultado

        End If

        ' Sales models and then sale cancellation models that point at this obra block removal.
        ' Only the presence of a row matters; its columns are not read.
        strSQL = "SELECT Obra_MvObr, Empresa_MvObr FROM ModVenObr WHERE Empresa_MvObr = " & strEmp & " AND Obra_MvObr = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois ela esta sendo usada por um modelo de venda!"
            Return resultado

        End If

        strSQL = "SELECT Obra_mdo, Empresa_mdo FROM ModDistratoObr WHERE Empresa_mdo = " & strEmp & " AND Obra_mdo = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois ela esta sendo usada por um modelo de distrato de venda!"
            Return resultado

        End If

        ' The contract number, obra and company come from the first returned row and name the
        ' blocking contract in the message. When several contracts match, only that first one is
        ' shown.
        strSQL = "SELECT Empresa_conv, Obra_conv, NumContrato_Conv FROM ContratoVenda WHERE Empresa_conv = " & strEmp & " AND Obra_conv = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois ela esta sendo" & vbNewLine &
                                 "usada pelo contrato de venda: " & rst.Fields("NumContrato_Conv").Value & ", da obra: " & rst.Fields("Obra_conv").Value & ", da empresa: " & rst.Fields("Empresa_conv").Value & "."
            Return resultado

        End If

        ' Same approach as the sales contract check: the first ValorRateio row supplies the rateio
        ' number, obra and company shown to the user.
        strSQL = "SELECT NumRateio_vrt, Obra_vrt, Empresa_vrt FROM ValorRateio WHERE Empresa_vrt = " & strEmp & " AND Obra_vrt = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois ela esta sendo" & vbNewLine &
                                 "usada pelo rateio: " & rst.Fields("NumRateio_vrt").Value & ", da obra: " & rst.Fields("Obra_vrt").Value & ", da empresa: " & rst.Fields("Empresa_vrt").Value & "."
            Return resultado

        End If

        ' Service contracts are matched through Empresa_cont and Obra_cont; the selected Cod_cont
        ' is not read.
        strSQL = "SELECT Cod_cont FROM Contratos"
        strSQL = strSQL & " WHERE Empresa_cont = " & strEmp
        strSQL = strSQL & " AND Obra_cont = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Contrato de Serviço!"
            Return resultado

        End If

        ' A reversed payment process blocks removal whether the obra appears as its main obra or
        ' as its fiscal obra. The OR is wrapped in parentheses so that the company filter applies
        ' to both alternatives.
        strSQL = " SELECT Obra_Proc, ObraFisc_Proc FROM ParcProcEstorno "
        strSQL = strSQL & " WHERE Empresa_proc =  " & strEmp
        strSQL = strSQL & " AND (Obra_Proc = '" & strObraSql & "'"
        strSQL = strSQL & " OR  ObraFisc_Proc = '" & strObraSql & "') "
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois está sendo utilizada" & vbNewLine &
                                 " em um processo de pagamento que foi estornado (Módulo Fiscal - Tela de Análise Fiscal - Aba Estorno)."
            Return resultado

        End If

        ' Any Pedidos row for the obra blocks removal; no status filter is applied.
        strSQL = "Select Obra_Ped FROM Pedidos "
        strSQL = strSQL & " WHERE Empresa_ped = " & strEmp
        strSQL = strSQL & " AND Obra_ped = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existem Pedidos!"
            Return resultado

        End If

        ' Any PlanVen row for the obra counts as distributed sales quantity, whatever quantity it
        ' stores.
        strSQL = "SELECT Prod_plv FROM PlanVen"
        strSQL = strSQL & " WHERE (Empresa_plv = " & strEmp & ")"
        strSQL = strSQL & " AND (Obra_plv = '" & strObraSql & "')"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe quantidade distribuída no Planejamento de Venda!"
            Return resultado

        End If

        ' A PlanProd row ties the obra to a product item and blocks removal.
        strSQL = "SELECT Item_ppl FROM PlanProd"
        strSQL = strSQL & " WHERE Empresa_ppl = " & strEmp
        strSQL = strSQL & " AND Obra_ppl = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois está vinculada a um ou mais produtos!"
            Return resultado

        End If

        ' The SQL text for the planning check comes from ConsultarServicosPL instead of being
        ' built here. It receives the company, the unescaped obra code, and empty strings, zeros,
        ' False and "*" for its other arguments. The text it returns is then run like the other
        ' checks.
        strSQL = MobileIntegration.Utilitarios.UAUObras.ConsultarServicosPL(strEmp, strObra, "", "", 0, 0, "", "*", "", "", "", "", False, "")
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Planejamento!"
            Return resultado

        End If

        ' Budgets stored in Orcamento for the obra block removal.
        strSQL = "SELECT Cod_orc FROM Orcamento"
        strSQL = strSQL & " WHERE Empresa_orc = " & strEmp
        strSQL = strSQL & " AND Obra_orc = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Orçamento!"
            Return resultado

        End If

        ' Rows in ItensCot_Temp for the obra are reported to the user as an existing purchase
        ' order.
        strSQL = "SELECT Insumo_Temp FROM ItensCot_Temp"
        strSQL = strSQL & " WHERE Empresa_Temp = " & strEmp
        strSQL = strSQL & " AND Obra_Temp = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Pedido de Compra!"
            Return resultado

        End If

        ' Requisitions are checked here and stored management data (Gestao) in the next block,
        ' each with its own message.
        strSQL = "SELECT Empresa_req FROM Requisicoes"
        strSQL = strSQL & " WHERE Empresa_req = " & strEmp
        strSQL = strSQL & " AND Obra_req = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Requisição!"
            Return resultado

        End If

        strSQL = "SELECT Obra_gst FROM Gestao"
        strSQL = strSQL & " WHERE Empresa_gst = " & strEmp
        strSQL = strSQL & " AND Obra_gst = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Gestão gravado!"
            Return resultado

        End If

        ' Only service records with ProdUnid_atd IS NULL block removal; records tied to a product
        ' unit are ignored by this check.
        strSQL = " SELECT Num_atd FROM Atendimento " &
                 " WHERE Empresa_atd = " & strEmp & " AND Obra_atd = '" & strObraSql & "' AND ProdUnid_atd IS NULL "
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois está vinculada a um Atendimento!"
            Return resultado

        End If

        ' The sales, received sales, commission control and commission structure checks follow in
        ' that order, each keyed by company and obra.
        strSQL = "SELECT Num_Ven FROM Vendas"
        strSQL = strSQL & " WHERE (Empresa_ven = " & strEmp & ")"
        strSQL = strSQL & " AND (Obra_Ven = '" & strObraSql & "')"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Venda realizada!"
            Return resultado

        End If

        ' The conditions appear in a different order than in the neighbouring queries, but this is
        ' the same company-and-obra filter.
        strSQL = "SELECT Num_VRec FROM VendasRecebidas"
        strSQL = strSQL & " WHERE (Obra_VRec = '" & strObraSql & "')"
        strSQL = strSQL & " AND (Empresa_vrec = " & strEmp & ")"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Venda Recebida!"
            Return resultado

        End If

        strSQL = "SELECT NumVend_ctrc FROM ControleComissao"
        strSQL = strSQL & " WHERE (Empresa_ctrc = " & strEmp & ")"
        strSQL = strSQL & " AND (Obra_ctrc = '" & strObraSql & "')"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Venda com Controle de Comissão realizada!"
            Return resultado

        End If

        strSQL = "SELECT NumCom_cob FROM ComissaoObra"
        strSQL = strSQL & " WHERE (Empresa_cob = " & strEmp & ")"
        strSQL = strSQL & " AND (Obra_cob = '" & strObraSql & "')"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois esta vinculada a uma Estrutura de Comissão!"
            Return resultado

        End If

        ' The prospect number from the first matching row is placed in the message.
        strSQL = "SELECT Empresa_pgr, Obra_pgr, NumProsp_pgr FROM ProspectGrupoRelacionamento WHERE Empresa_pgr = " & strEmp & " AND Obra_pgr = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não será possível eliminar a obra ''" & strObra & "'', pois a mesma está sendo" & vbNewLine &
                                 "utilizada pelo grupo de relacionamento do prospect: " & rst.Fields("NumProsp_pgr").Value & ", no cadastro de prospect."
            Return resultado

        End If

        ' SELECT * is enough here because only the presence of a row is tested. The same holds for
        ' the other SELECT * checks further down that do not read a field.
        strSQL = "SELECT * FROM RecebePgtoDiv WHERE Empresa_rpd = " & strEmp & " AND Obra_rpd = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois exite(m) depósito(s) para mesma!"
            Return resultado

        End If

        ' A row in ObraDePara means an external code has been registered for the obra.
        strSQL = " SELECT * FROM ObraDePara " &
                 " WHERE Empresa_obdp = " & strEmp & " AND Obra_obdp = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois está sendo utilizada" & vbNewLine &
                                 "com um código externo cadastrado."
            Return resultado

        End If

        ' A configuration for generating insurance installments that is linked to the obra blocks
        ' removal.
        strSQL = "SELECT Obra_csao FROM ConfigSeguroAutoObra "
        strSQL = strSQL & " WHERE (Empresa_csao = " & strEmp & ")"
        strSQL = strSQL & " AND (Obra_csao = '" & strObraSql & "')"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois ela está vinculada a " & vbNewLine &
                                 "uma configuração de geração de parcela de seguro!"
            Return resultado

        End If

        ' Looks for other obras of the company that name this one as their fiscal, fiscal receipt
        ' or payroll fiscal obra. Cod_obr <> excludes the obra itself: obra A with Fisc_obr = A
        ' does not block, while obra B with Fisc_obr = A does.
        strSQL = "SELECT Empresa_obr FROM Obras WHERE Empresa_obr = " & strEmp & " AND ((Fisc_obr = '" & strObraSql & "' OR FiscRec_obr = '" & strObraSql & "' OR FiscFolha_obr = '" & strObraSql & "') AND Cod_obr <> '" & strObraSql & "')"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois ela está cadastrada como Obra Fiscal em uma Obra Gerencial!"
            Return resultado

        End If

        ' The multi-line string literal keeps its line breaks inside the SQL text, which the
        ' database reads as whitespace. The company filter uses EmpresaRET_aprv, not Empresa_aprv,
        ' so the match is on the RET company and RET obra columns.
        strSQL = "SELECT Empresa_aprv FROM ApuracaoRETValor 
WHERE EmpresaRET_aprv = " & strEmp & "
      AND ObraRET_aprv ='" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível excluir a obra " & strObra & ", pois existe apuração RET vinculada a esta obra."
            Return resultado

        End If

        ' Matches the processing company and processing obra columns of the PIS/Cofins payment
        ' table rather than the assessment's own company column.
        strSQL = "SELECT EmpresaApc_apcp FROM ApuracaoPisCofinsPagamento 
WHERE EmpresaProc_apcp = " & strEmp & "
      AND ObraProc_apcp ='" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível excluir a obra " & strObra & ", pois existe apuração PIS/Cofins vinculada a esta obra."
            Return resultado

        End If

        ' Same pattern for IRPJ/CSLL payments, filtered by the processing company and processing
        ' obra.
        strSQL = "SELECT EmpresaProc_aicp FROM ApuracaoIRPJCSLLPagamento 
WHERE EmpresaProc_aicp = " & strEmp & "
      AND ObraProc_aicp ='" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível excluir a obra " & strObra & ", pois existe apuração IRPJ/CSLL vinculada a esta obra."
            Return resultado

        End If

        ' Discount campaigns that include the obra block removal.
        strSQL = "SELECT NumCd_cdo  FROM CampanhaDescontoObra 
WHERE Empresa_cdo =" & strEmp & "
      AND Obra_cdo ='" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível excluir a obra " & strObra & ", pois existe campanha de desconto vinculada a esta obra."
            Return resultado

        End If

        ' Any fiscal entry for the obra blocks removal.
        strSQL = "SELECT Empresa_lf FROM LancFiscal WHERE Empresa_lf = " & strEmp & " AND Obra_lf = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Lançamento Fiscal para a mesma!"
            Return resultado

        End If

        ' A MascaraGrupoObra row is reported to the user as an accounting account for the obra.
        strSQL = "SELECT Empresa_mgo FROM MascaraGrupoObra"
        strSQL = strSQL & " WHERE (Empresa_mgo = " & strEmp & ")"
        strSQL = strSQL & " AND (Obra_mgo = '" & strObraSql & "')"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe uma conta contábil para a obra!"
            Return resultado

        End If

        ' The three named columns come before the * so they can be read by name for the message.
        ' The message shows the personalization, product and company of the first matching row.
        strSQL = "SELECT NumPer_unid, Prod_Unid, Empresa_Unid,  *" & " FROM UnidadePer WHERE Obra_Unid = '" & strObraSql & "' AND Empresa_Unid = " & strEmp
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois está sendo utilizada" & vbNewLine &
                                 "pela personalização " & rst.Fields("NumPer_unid").Value & " do produto " & rst.Fields("Prod_Unid").Value & ", da empresa " & rst.Fields("Empresa_Unid").Value & "."
            Return resultado

        End If

        ' Checks the IRPJ/CSLL real profit assessment by company and obra; its payment table is
        ' checked in the next block.
        strSQL = "SELECT Empresa_aicreo FROM ApuracaoIRPJCSLLRealEmpObra"
        strSQL = strSQL & " WHERE (Empresa_aicreo = " & strEmp & ")"
        strSQL = strSQL & " AND (Obra_aicreo = '" & strObraSql & "')"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe uma apuração IRPJ/CSLL de lucro real!"
            Return resultado

        End If

        ' A payment process linked to a real profit assessment for this obra blocks removal.
        strSQL = "SELECT Empresa_aicrp FROM ApuracaoIRPJCSLLRealPagamento"
        strSQL = strSQL & " WHERE (Empresa_aicrp = " & strEmp & ")"
        strSQL = strSQL & " AND (Obra_aicrp = '" & strObraSql & "')"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe um processo de pagamento vinculado a uma apuração!"
            Return resultado

        End If

        ' Unlike the single-table checks, this query unions the company and obra columns of many
        ' HR and payroll tables under a Tipo label, filters by company and obra, and groups by
        ' Tipo, so each kind of reference appears at most once. Max only satisfies the grouping;
        ' the Empresa and Obra it returns are never read.
        strSQL = "SELECT Tipo, Max(Empresa) Empresa, max(Obra) Obra FROM (           
        SELECT 'Capacitação' AS Tipo, Empresa_CapRH AS Empresa, Obra_CapRH AS Obra FROM   CapacitacaoRH   
        UNION ALL  
        SELECT 'Obra pagadora em capacitação' AS Tipo, EmpresaProc_CapRh AS Empresa, ObraProc_CapRh AS Obra FROM   CapacitacaoRH         
        UNION ALL    
        SELECT 'Cálculo mês' AS Tipo, Empresa_CalM AS Empresa, Obra_CalM AS Obra FROM CalculoMes   
        UNION ALL    
        SELECT 'Obra pagadora em cálculo mês' AS Tipo, EmpresaProc_CalM AS Empresa, ObraProc_CalM AS Obra FROM CalculoMes   
        UNION ALL    
        SELECT 'Cálculo' AS Tipo, Empresa_Cal AS Empresa, Obra_Cal AS Obra FROM Calculo   
        UNION ALL      
        SELECT 'Obra pagadora em cálculo' AS Tipo, EmpresaProc_Cal AS Empresa, ObraProc_Cal AS Obra FROM Calculo   
        UNION ALL "
        ' The statement is assembled from three pieces. Each piece ends with UNION ALL so the
        ' concatenated text stays valid SQL, and only the last SELECT before the closing
        ' parenthesis goes without it. Both Rescisão labels read EmpresaProc_Res and ObraProc_Res,
        ' so a match there yields both labels.
        strSQL += "
SELECT 'Férias' AS Tipo, Empresa_Fer AS Empresa, Obra_Fer AS Obra FROM Ferias   
        UNION ALL    
        SELECT 'Obra pagadora em férias' AS Tipo, EmpresaProc_Fer AS Empresa, ObraProc_Fer AS Obra FROM Ferias   
        UNION ALL    
        SELECT 'Rescisão' AS Tipo,  EmpresaProc_Res  AS Empresa, ObraProc_Res AS Obra FROM Rescisao   
        UNION ALL    
        SELECT 'Obra pagadora em rescisão' AS Tipo,  EmpresaProc_Res  AS Empresa, ObraProc_Res AS Obra FROM Rescisao   
        UNION ALL    
        SELECT 'Adiantamento' AS Tipo,  Empresa_AdQ AS Empresa, Obra_AdQ AS Obra FROM AdiantamentoQuinz   
        UNION ALL    
        SELECT 'Obra pagadora em Adiantamento' AS Tipo,  Empresa_AdQ AS Empresa, Obra_AdQ AS Obra FROM AdiantamentoQuinz   
        UNION ALL    
        SELECT 'Décimo Terceiro' AS Tipo,  Empresa_DTer AS Empresa, Obra_DTer AS Obra FROM DecimoTerceiro   
        UNION ALL     
        SELECT 'Obra pagadora em décimo terceiro' AS Tipo,  EmpresaProc_Dter AS Empresa, ObraProc_Dter AS Obra FROM DecimoTerceiro   
        UNION ALL     
        SELECT 'CapRhEmpresa' AS Tipo,  Empresa_CapEmp AS Empresa, Obra_CapEmp AS Obra FROM CapRhEmpresa   
        UNION ALL    
        SELECT 'Relatório de administração de obras' AS Tipo,  Empresa_RelAdmObr AS Empresa, Obra_RelAdmObr AS Obra FROM RelatorioAdmObra      
        UNION ALL        
"
        ' CapacitacaoRH appears three times in the union: once for its main obra columns, once for
        ' its paying obra columns and once for its admission obra columns.
        strSQL = strSQL & "        SELECT 'Tabela SEFIP' AS Tipo, Empresa_Sfp AS Empresa, Obra_Sfp AS Obra FROM Sefip    
        UNION ALL        
        SELECT 'Tabela FecharEmpRhFolhaObra' AS Tipo, Empresa_FechObraRh AS Empresa, Obra_FechObraRh AS Obra FROM FecharEmpRhFolhaObra
        UNION ALL  
        SELECT 'Obra de admissão em capacitação' AS Tipo, EmpAdmissao_CapRH AS Empresa, ObraAdmissao_CapRH AS Obra FROM   CapacitacaoRH         
        UNION ALL  
        SELECT 'Estabelecimento' AS Tipo, CodEmp_Est AS Empresa, CodObr_Est  AS Obra FROM Estabelecimento  
        UNION ALL  
        SELECT 'Lotação tributária' AS Tipo, EmpObr_LotTrib AS Empresa, CodObr_LotTrib AS Obra FROM LotacaoTributaria 
        UNION ALL  
        SELECT 'Condição ambiental trabalho' AS Tipo, CodEmp_cAmbTrab AS Empresa, CodObra_cAmbTrab AS Obra FROM CondicaoAmbientalTrabalho 
 ) AS TABOBRAREF 
 WHERE Empresa  =  " & strEmp & "
       AND Obra = '" & strObraSql & "'
 GROUP BY Tipo"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        ' Cleared before the loop so that a query with no rows leaves it empty and the check
        ' passes.
        strReferencias = ""

        ' Each matching Tipo is appended as a " - label" line. For example, matches for Férias and
        ' Cálculo give " - Férias" and " - Cálculo" on separate lines, in the order the rows
        ' arrive.
        While Not rst.EOF
            strReferencias = strReferencias & " - " & rst.Fields("Tipo").Value & vbNewLine
            rst.MoveNext()
        End While

        ' Only this check lists every kind of reference at once. An empty list lets the method
        ' continue to the next check.
        If strReferencias <> "" Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois está sendo referenciada em: " & vbNewLine & strReferencias
            Return resultado

        End If

        ' A RecebAuto row whose processing obra is this obra counts as an active bank slip.
        ' DISTINCT does not change the outcome, since one row is enough to block removal.
        strSQL = " SELECT DISTINCT RecebAuto.Empresa_rea, RecebAuto.ObraPrc_Rea, RecebAuto.Banco_Rea, RecebAuto.SeuNum_Rea FROM RecebAuto WHERE " &
                 " RecebAuto.Empresa_rea = " & strEmp & "    AND RecebAuto.ObraPrc_Rea ='" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existem boletos ativos referenciando a obra!"
            Return resultado

        End If

        ' Blocks and stages, the real estate map configuration and the obra's cash box are checked
        ' in turn; any row in one of them stops removal.
        strSQL = " SELECT * FROM ObraBlocoEtapa " &
                 " WHERE Empresa_obe = " & strEmp & " AND Obra_obe ='" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existem blocos/etapas cadastrados."
            Return resultado

        End If

        strSQL = "SELECT * FROM MapaObra WHERE Empresa_mpobr = " & strEmp & " AND Obra_mpobr = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois está sendo utilizada" & vbNewLine &
                                 "pela configuração de mapa imobiliário."
            Return resultado

        End If

        strSQL = " SELECT * FROM CaixaObra " &
                 " WHERE Empresa_Cx = " & strEmp & " AND CodObr_Cx = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois está sendo utilizada" & vbNewLine &
                                 "pelo caixa de obra."
            Return resultado

        End If

        ' Finds other obras whose payroll payment processes are generated from this one. Obra_Orh
        ' <> excludes the obra pointing at itself, and ORDER BY sorts the listing by company and
        ' then obra.
        strSQL = " SELECT * FROM ObraRH " & vbNewLine &
                 " WHERE EmpresaProc_Orh = " & strEmp & vbNewLine &
                 "       AND ObraProc_Orh = '" & strObraSql & "' AND (Obra_Orh <> '" & strObraSql & "')" & vbNewLine &
                 " ORDER BY Empresa_Orh, Obra_Orh"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        ' strSQL is reused as the text accumulator for the list of dependent company/obra pairs,
        ' so it must be emptied once the query has been sent.
        strSQL = ""
        While Not rst.EOF
            ' Each dependent obra adds one line; for example, company 2 with obra B adds "Empresa:
            ' 2, Obra: B".
            strSQL = strSQL & "Empresa: " & rst.Fields("Empresa_Orh").Value & ", Obra: " & rst.Fields("Obra_Orh").Value & vbNewLine
            rst.MoveNext()
        End While
        ' A non-empty list blocks removal and the whole list is shown, so the user sees every obra
        ' that depends on this one.
        If strSQL <> "" Then
            resultado.Mensagem = "A obra ''" & strObra & "'' não pode ser excluída." & vbNewLine &
                                 "Ela está sendo utilizada pela(s) Empresa(s) e Obra(s) abaixo como sendo a Obra geradora dos processos de Pagamento da Folha:" & vbNewLine & strSQL
            Return resultado
        End If

        strSQL = ""
        ' Patrimony rental requests, and then construction diaries, block removal. Both messages
        ' state that the obra can only be cancelled.
        strSQL = "SELECT * FROM SolicitacaoPat " & vbNewLine
        strSQL = strSQL & "WHERE Empresa_Solic = " & strEmp & vbNewLine
        strSQL = strSQL & "AND Obra_Solic = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra ''" + strObra + "'', pois existe(m) pedido(s) de locação(ões) de patrimônio(s)! " + vbNewLine +
                                 "Desta forma a obra só poderá ser cancelada!"
            Return resultado
        End If

        strSQL = ""
        strSQL = "SELECT * FROM DiarioObra " & vbNewLine
        strSQL = strSQL & "WHERE Empresa_dob = " & strEmp & vbNewLine
        strSQL = strSQL & "AND Obra_dob = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra ''" + strObra + "'', pois existe(m) diário(s) de obra vinculado(s)! " + vbNewLine +
                                 "Desta forma a obra só poderá ser cancelada!"
            Return resultado
        End If

        ' Obra cost-sharing rows in RateioObra block removal. Unlike the two checks above, this
        ' message does not suggest cancelling.
        strSQL = "SELECT * FROM RateioObra " & vbNewLine
        strSQL = strSQL & "WHERE Empresa_rob = " & strEmp & vbNewLine
        strSQL = strSQL & "AND Obra_rob = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra ''" + strObra + "'', pois existe(m) rateio(s) de obra vinculado(s)! "
            Return resultado
        End If

        strSQL = "SELECT * FROM ObrasReceitaVIABIL WHERE Empresa_orv = " & strEmp & " AND Obra_orv = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            ' NumViab_orv from the first row names the VIABIL project whose revenue filter uses
            ' the obra. The expense check below reads NumViab_odv the same way.
            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois está sendo utilizada no filtro de receita, do projeto " & rst.Fields("NumViab_orv").Value & " da integração VIABIL (Módulo customização)."
            Return resultado
        End If

        strSQL = "SELECT * FROM ObrasDespesaVIABIL WHERE Empresa_odv = " & strEmp & " AND Obra_odv = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois está sendo utilizada no filtro de despesa, do projeto " & rst.Fields("NumViab_odv").Value & " da integração VIABIL (Módulo customização)."
            Return resultado
        End If

        ' Bank accounts configured for fee reconciliation on this obra block removal.
        strSQL = "SELECT * FROM ObraContaConcil " & vbNewLine &
                 "WHERE Empresa_occ = " & strEmp & vbNewLine &
                 "   AND Obra_occ = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra ''" + strObra + "'', pois existe(m) conta(s) bancária(s) para conciliação de tarifas vinculada(s)."
            Return resultado
        End If

        ' Calculation parameters saved for the obra on the receivables and expenses management
        ' screen block removal.
        strSQL = "SELECT * FROM ReceberRecebidaObras" & vbNewLine &
                 "WHERE Empresa_rrco = " & strEmp & vbNewLine &
                 "   AND Obra_rrco = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra ''" + strObra + "'', pois existe(m) parâmetros de cálculo gravados para ela. (Tela de gestão de receita e despesa)"
            Return resultado
        End If

        ' The document table uses EmpObr_DocObr and CodObr_DocObr as its company and obra columns.
        strSQL = "SELECT * FROM DocumentoObra" & vbNewLine &
                 " WHERE EmpObr_DocObr = " & strEmp & vbNewLine &
                 "   AND CodObr_DocObr = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra ''" + strObra + "'', pois existe(m) documento(s) cadastrado(s) no SGQ para a mesma."
            Return resultado
        End If

        ' Checks the automatic collection remittance configuration. From here on, several messages
        ' wrap the code in single quotes instead of doubled ones.
        strSQL = "SELECT NumCca_ccao " &
                 " FROM ConfigCobrancaAutoObras WHERE Empresa_ccao = " & strEmp & " AND Obra_ccao ='" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "', pois ela está vinculada a uma configuração de remessa automática de cobrança no ProUAU."
            Return resultado
        End If

        strSQL = " SELECT EmpObr_LotTrib " & vbNewLine &
                 " FROM LotacaoTributaria " & vbNewLine &
                 " WHERE EmpObr_LotTrib =  " & strEmp & vbNewLine &
                 "   AND CodObr_LotTrib = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "', pois ela está vinculada a uma lotação tributária."
            Return resultado
        End If

        ' Blocks only when a card receipt exists through a chain: an establishment linked to the
        ' obra, that establishment's payment terminals, and receipts taken on those terminals.
        ' Because the joins are inner joins, an establishment link with no terminal or no receipt
        ' does not block. The join to Obras also requires the obra row to exist.
        strSQL = " SELECT Obra_esob From EstabelecimentosObras
 INNER JOIN Obras
      ON  Obras.Empresa_obr = EstabelecimentosObras.Empresa_esob
      AND Obras.cod_obr = EstabelecimentosObras.Obra_esob
 INNER JOIN TerminaisPgto
      ON  TerminaisPgto.NumEst_ter = EstabelecimentosObras.NumEst_esob
 INNER JOIN RecebePgtoCartao
      ON  RecebePgtoCartao.NumTerminal_rpc = TerminaisPgto.Num_ter
 Where Empresa_esob =  " & strEmp & vbNewLine &
 " AND Obra_esob = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "', pois existe recebimento."
            Return resultado
        End If

        'Existe pedido de recebimento
        strSQL = "SELECT Obra_pr FROM PedidosRecebimento"
        strSQL = strSQL & " WHERE Empresa_pr = " & strEmp
        strSQL = strSQL & " AND Obra_pr = '" & strObraSql & "'"
        ' Only receipt requests with Status_pr = 0 block removal; requests in any other status do
        ' not.
        strSQL += " AND Status_pr = 0 "
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe pedido de recebimento 0 - Em aberto!"
            Return resultado
        End If

        ' Approval structures of the company that include this obra block removal.
        strSQL = " SELECT Obra_ApEmp " & vbNewLine &
                 "   FROM AprovEmpresa " & vbNewLine &
                 "  WHERE Empresa_ApEmp =  " & strEmp & vbNewLine &
                 "    AND Obra_ApEmp = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "', pois ela está vinculada a estruturas de aprovação."
            Return resultado
        End If

        ' For entry invoices here and issued invoices in the next block, the first row supplies
        ' the invoice number, series and company for the message.
        strSQL = "SELECT NumNfAux_nfe, Obra_nfe, Empresa_nfe, Serie_nfe, Num_nfe FROM NotasFiscaisEnt WHERE Empresa_nfe = " & strEmp & " AND Obra_nfe = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois ela está sendo" & vbNewLine &
                                 "usada pela nota fiscal de entrada número: " & rst.Fields("Num_nfe").Value & ", série: " & rst.Fields("Serie_nfe").Value & " da empresa: " & rst.Fields("Empresa_nfe").Value & "."
            Return resultado
        End If

        strSQL = "SELECT NumNfAux_nf, Obra_nf, Empresa_nf, Serie_nf, Num_nf FROM NotasFiscais WHERE Empresa_nf = " & strEmp & " AND Obra_nf = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois ela está sendo" & vbNewLine &
                                 "usada pela nota fiscal número: " & rst.Fields("Num_nf").Value & ", série: " & rst.Fields("Serie_nf").Value & " da empresa: " & rst.Fields("Empresa_nf").Value & "."
            Return resultado
        End If

        ' Being listed among the obras excluded from a corporate agreement still counts as a link
        ' and blocks removal.
        strSQL = " SELECT Obra_acoe " & vbNewLine &
                 "   FROM AcordoCorporativoObrasExcluidas " & vbNewLine &
                 "  WHERE Empresa_acoe =  " & strEmp & vbNewLine &
                 "    AND Obra_acoe = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            ' This message also shows the numeric company code between quotes, as several of the
            ' following messages do.
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa '" & strEmp & "' , pois ela está vinculada a um acordo corporativo."
            Return resultado
        End If

        ' Checks for a discount obtained in the payment process of an IRPJ/CSLL assessment,
        ' matched by processing company and processing obra.
        strSQL = " SELECT Num_aicdp " & vbNewLine &
                 "   FROM ApuracaoIRPJCSLLDescontoProcesso " & vbNewLine &
                 "  WHERE EmpresaProc_aicdp =  " & strEmp & vbNewLine &
                 "    AND ObraProc_aicdp = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa '" & strEmp & "', pois ela está vinculada a um desconto obtido no processo de pagamento de uma apuração de IRPJ/CSLL."
            Return resultado
        End If

        ' The SPED-ECF check here and the SPED-ECD check below each name the first generation
        ' number found.
        strSQL = " SELECT NumSecf_secfscp  " & vbNewLine &
                " FROM SpedEcfObraSCP" & vbNewLine &
                " WHERE Empresa_secfscp =  " & strEmp & vbNewLine &
                "    AND Obra_secfscp = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa '" & strEmp & "', pois ela está vinculada como obra SCP na geração do SPED-ECF: " & rst.Fields("NumSecf_secfscp").Value & "."
            Return resultado
        End If

        strSQL = " SELECT NumSpc_secdscp  " & vbNewLine &
                " FROM SpedEcdObraSCP" & vbNewLine &
                " WHERE Empresa_secdscp =  " & strEmp & vbNewLine &
                "    AND Obra_secdscp = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa '" & strEmp & "', pois ela está vinculada como obra SCP na geração do SPED-ECD: " & rst.Fields("NumSpc_secdscp").Value & "."
            Return resultado
        End If

        ' Here the obra is matched as the balance obra of a consolidation elimination. The year
        ' and the investor company shown in the message come from the first row.
        strSQL = " SELECT EmpresaInvestidora_lec, Ano_lec " & vbNewLine &
                " FROM SaldoEliminacaoConsolidado " & vbNewLine &
                " WHERE EmpresaSaldo_lec = " & strEmp & vbNewLine &
                "   AND ObraSaldo_lec = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa de saldo '" & strEmp & "', pois ela está vinculada como obra de saldo numa eliminação contábil no ano " & rst.Fields("Ano_lec").Value & " para a empresa controladora  " & rst.Fields("EmpresaInvestidora_lec").Value & "."
            Return resultado
        End If

        ' Accounting audit links block removal; the message shows the first audit number found.
        strSQL = " SELECT NumAudc_aco " & vbNewLine &
                " FROM AuditoriaContabilObra " & vbNewLine &
                " WHERE Empresa_aco = " & strEmp & vbNewLine &
                "   AND Obra_aco = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa '" & strEmp & "', pois ela está vinculada na auditoria contábil:  " & rst.Fields("NumAudc_aco").Value & "."
            Return resultado
        End If

        ' An automatic sale maintenance configuration for the obra blocks removal.
        strSQL = "SELECT num_comv FROM ConfigObraManutenVendaAuto"
        strSQL = strSQL & " WHERE empresa_comv = " & strEmp
        strSQL = strSQL & " AND obra_comv = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe Configuração de manutenção de venda automática!"
            Return resultado

        End If

        ' An installment generation configuration for correcting real estate financing blocks
        ' removal.
        strSQL = "SELECT Empresa_cgfi, Obra_cgfi FROM ConfigGestaoFinImob"
        strSQL = strSQL & " WHERE Empresa_cgfi = " & strEmp
        strSQL = strSQL & " AND Obra_cgfi = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe configuração de geração de parcelas para correção do financiamento imobiliário!"
            Return resultado

        End If

        ' Portfolio sale contracts in which this obra is the sale obra block removal, and the
        ' first contract number is shown.
        strSQL = " SELECT NumeroContrato_vc, ObraVenda_vc " & vbNewLine &
                " FROM VendaCarteira " & vbNewLine &
                " WHERE Empresa_vc = " & strEmp & vbNewLine &
                "   AND ObraVenda_vc = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa '" & strEmp & "', pois ela está vinculada no contrato de Venda de Carteira: " & rst.Fields("NumeroContrato_vc").Value & "."
            Return resultado
        End If

        ' Receivable rows store only the header id, so the join to VendaCarteira fetches the
        ' contract number for the message. The obra and sale variants below use the same join.
        strSQL = " SELECT NumeroContrato_vc, Obra_vcr " & vbNewLine &
                " FROM VendaCarteiraReceberRecebida AS VCR " & vbNewLine &
                " INNER JOIN VendaCarteira AS VC " & vbNewLine &
                "    ON VCR.Idvc_vcr = VC.Id_vc " & vbNewLine &
                " WHERE Empresa_vcr = " & strEmp & vbNewLine &
                "   AND Obra_vcr = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa '" & strEmp & "', pois ela está vinculada em parcela(s) do contrato de Venda de Carteira: " & rst.Fields("NumeroContrato_vc").Value & "."
            Return resultado
        End If

        strSQL = " SELECT NumeroContrato_vc, Obra_vco " & vbNewLine &
                " FROM VendaCarteiraObra AS VCO " & vbNewLine &
                " INNER JOIN VendaCarteira AS VC " & vbNewLine &
                "    ON VCO.idvc_vco = VC.Id_vc " & vbNewLine &
                " WHERE Empresa_vco = " & strEmp & vbNewLine &
                "   AND Obra_vco = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa '" & strEmp & "', pois ela está vinculada no contrato de Venda de Carteira: " & rst.Fields("NumeroContrato_vc").Value & "."
            Return resultado
        End If

        strSQL = " SELECT NumeroContrato_vc, Obra_vcv " & vbNewLine &
                " FROM VendaCarteiraVenda AS VCV " & vbNewLine &
                " INNER JOIN VendaCarteira AS VC " & vbNewLine &
                "    ON VCV.Idvc_vcv = VC.Id_vc " & vbNewLine &
                " WHERE Empresa_vcv = " & strEmp & vbNewLine &
                "   AND Obra_vcv = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa '" & strEmp & "', pois ela está vinculada no contrato de Venda de Carteira: " & rst.Fields("NumeroContrato_vc").Value & "."
            Return resultado
        End If

        ' DistribuicaoLucroGeradaSocio is checked twice: first by its input obra column, then by
        ' its bank transfer credit obra column, each with its own message.
        strSQL = " SELECT Empresa_dlgs" & vbNewLine &
                " FROM DistribuicaoLucroGeradaSocio " & vbNewLine &
                " WHERE Empresa_dlgs = " & strEmp & vbNewLine &
                "   AND ObraInsumo_dlgs = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa '" & strEmp & "', pois ela está sendo utilizada nos dados de pagamento da distribuição de lucro e dividendos da empresa: " & rst.Fields("Empresa_dlgs").Value & "."
            Return resultado
        End If

        strSQL = " SELECT Empresa_dlgs" & vbNewLine &
                " FROM DistribuicaoLucroGeradaSocio " & vbNewLine &
                " WHERE Empresa_dlgs = " & strEmp & vbNewLine &
                "   AND ObraCreditoTranfBco_dlgs = '" & strObraSql & "'"

        rst = sqlClientEntity.LoadSqlRecordset(strSQL)

        If Not rst.EOF Then
            resultado.Mensagem = "Não é possível eliminar a obra '" & strObra & "' da empresa '" & strEmp & "', pois ela está sendo utilizada como obra de crédito na configuração da transferência bancária do pagamento da distribuição de lucro e dividendos da empresa: " & rst.Fields("Empresa_dlgs").Value & "."
            Return resultado
        End If

        ' Last reference check: saved projections of the obra's evolution curve block removal.
        strSQL = "SELECT Empresa_cop FROM CurvaObraPercentual"
        strSQL = strSQL & " WHERE Empresa_cop = " & strEmp
        strSQL = strSQL & " AND Obra_cop = '" & strObraSql & "'"
        rst = sqlClientEntity.LoadSqlRecordset(strSQL)
        If Not rst.EOF Then

            resultado.Mensagem = "Não é possível eliminar a obra ''" & strObra & "'', pois existe(m) projeção(ões) da evolução da curva de obra cadastrada(as)!"
            Return resultado

        End If

        ' Reached only when every check passed. Sucesso becomes True exactly when Mensagem,
        ' trimmed, is empty. No check writes Mensagem on this path, so the outcome follows the
        ' value ResultadoExecucao gives Mensagem.
        resultado.Sucesso = resultado.Mensagem.Trim = ""
        Return resultado

    End Function


End Class
