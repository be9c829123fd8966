' Serves a mobile API for FVS records, both those tied to AcompExecContrato rows and stand-alone
' ones kept in RegistroControleServico. It builds dashboard counts and paged lists from SQL text,
' and works out which questionnaire identifier a record is answered under, creating the record
' when it is missing. It then saves the verdict. The origin key "ACOMPEXECCONTRATO
' acomp-contrato-servico-obra-empresa" links an AcompExecContrato row to its FVS, and
' RetornaServicos, RetornaIdentificadorQuest, CriaFVS, AcompanhamentoPossuiFVS and
' GravarAcompanhamentoFVS all build or match that exact text. GravarAcompanhamentoFVS fails when
' no record exists, and RetornaIdentificadorQuest creates one when absent. Text reaches SQL
' through EscaparTextoSql or MontarListaTextoSql, and ItensCotServ_temp is used as a generic query
' runner.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.FVS.DTOs
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Questionarios.DTOs
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB


Namespace IntegracaoMobileAPI.FVS

    ''' <summary>
    ''' Hidden from COM. The class has no fields, and every method creates its own repository
    ''' objects, so calls share no state through the instance.
    ''' </summary>
    <ComVisible(False)>
    Public Class FvsIntegration

        ''' <summary>
        ''' Counts AcompExecContrato rows per status and reports the user's flags on four programs.
        ''' When contratos is empty, the scope is the quoted 'empresa|obra' pairs in EmpresasObras.
        ''' Otherwise the quoted 'empresa|contrato' pairs in contratos are used and EmpresasObras is
        ''' ignored. Both lists must follow the quoted format that MontarListaTextoSql parses.
        ''' </summary>
        Public Function RetornaInfoDashboard(ByVal EmpresasObras As String, ByVal Usuario As String, ByVal contratos As String, ByVal Status As String, ByVal DtInicio As DateTime, ByVal DtFim As DateTime) As RetornaInfoDashboardResponse
            Try

                ' Starts empty, and every condition appends a clause that begins with AND, so the
                ' SQL must place the result after an existing WHERE.
                Dim strFiltro As String = ""
                ' VB treats a Nothing string as equal to "", so a null contratos also selects the
                ' empresa|obra filter.
                If contratos = "" Then
                    ' The two casts joined by '|' form keys such as 1|OB01, which must equal the
                    ' quoted list items exactly, with no padding inside the quotes.
                    strFiltro = String.Format("{0} AND (cast(Empresa_cont AS varchar) + '|' + cast(Obra_cont AS varchar)) IN ({1})", strFiltro, MontarListaTextoSql(EmpresasObras))
                Else
                    strFiltro = String.Format("{0} AND (cast(Empresa_aec AS varchar) + '|' + cast(Contrato_aec AS varchar)) IN({1}) ", strFiltro, MontarListaTextoSql(contratos))
                End If

                If Status <> "" Then
                    ' Integer.Parse throws FormatException for non-numeric text before any query
                    ' runs. The number is embedded without quotes.
                    strFiltro = String.Format("{0} AND Status_aec = {1}", strFiltro, Integer.Parse(Status))
                End If

                ' A DateTime compared with Nothing is compared with its default value, so passing
                ' the default date skips this filter. The date is written as year-month-day
                ' without zero padding (month 3 gives "3"). The clause keeps rows whose
                ' DtInicio_aec is on or before DtInicio.
                If DtInicio <> Nothing Then
                    strFiltro = String.Format("{0} AND DtInicio_aec <= '{1}-{2}-{3}'", strFiltro, DtInicio.Year, DtInicio.Month, DtInicio.Day)
                End If

                ' Same default-date rule. This keeps rows whose DtFim_aec is on or after DtFim.
                If DtFim <> Nothing Then
                    strFiltro = String.Format("{0} AND DtFim_aec >= '{1}-{2}-{3}'", strFiltro, DtFim.Year, DtFim.Month, DtFim.Day)
                End If

                ' The CTE SERVICOS holds every joined row that passes strFiltro, which is why
                ' WHERE 1 = 1 comes before the appended AND clauses. The outer query groups by
                ' status. QntCont is a scalar subquery over the whole CTE, so each returned row
                ' carries the same count of distinct empresa|contrato pairs.
                Dim strSQL As String = String.Format("
                WITH SERVICOS AS (
                SELECT 
	                Status_aec,
                    Empresa_aec,
                    Contrato_aec
                FROM AcompExecContrato
	                INNER JOIN   [Contratos]  AS [Contratos]  ON  [AcompExecContrato].[Empresa_aec] = [Contratos].[Empresa_cont]  
	                AND  [AcompExecContrato].[Contrato_aec] = [Contratos].[Cod_cont]  
	                INNER JOIN   [Empresas]  AS [Empresas]  ON  [Contratos].[Empresa_cont] = [Empresas].[Codigo_emp]  
	                INNER JOIN   [Obras]  AS [Obras]  ON  [Contratos].[Obra_cont] = [Obras].[Cod_obr]  AND  [Contratos].[Empresa_cont] = [Obras].[Empresa_obr]  
	                LEFT JOIN   [AcServicoEstrut]  AS [AcServicoEstrut]  ON  [AcompExecContrato].[Empresa_aec] = [AcServicoEstrut].[Empresa_acest]  
	                AND  [AcompExecContrato].[Contrato_aec] = [AcServicoEstrut].[ContratoServ_acest]  
	                AND  [AcompExecContrato].[Cod_aec] = [AcServicoEstrut].[CodAcExeCont_acest]  
	                LEFT JOIN   [AcServico]  AS [AcServico]  ON  [AcompExecContrato].[Empresa_aec] = [AcServico].[Empresa_acs]  
	                AND  [AcompExecContrato].[Contrato_aec] = [AcServico].[ContratoServ_acs]  AND  [AcompExecContrato].[Cod_aec] = [AcServico].[CodAcExeCont_acs]  
	                LEFT JOIN   [AcExeContPl]  AS [AcExeContPl]  ON  [AcompExecContrato].[Empresa_aec] = [AcExeContPl].[Empresa_AcPl]  
	                AND  [AcompExecContrato].[Contrato_aec] = [AcExeContPl].[Contrato_AcPl]  AND  [AcompExecContrato].[Cod_aec] = [AcExeContPl].[CodAec_AcPl]  
	                LEFT JOIN   [UnidadePer]  AS [UnidadePer]  ON  [AcExeContPl].[Empresa_AcPl] = [UnidadePer].[Empresa_unid]  
	                AND  [AcExeContPl].[Prod_AcPl] = [UnidadePer].[Prod_unid]  AND  [AcExeContPl].[NumPer_AcPl] = [UnidadePer].[NumPer_unid]  
	                LEFT JOIN   [PlanProd]  AS [PlanProd]  ON  [AcExeContPl].[Empresa_AcPl] = [PlanProd].[Empresa_ppl]  
	                AND  [Contratos].[Obra_cont] = [PlanProd].[Obra_ppl]  AND  [AcExeContPl].[Prod_AcPl] = [PlanProd].[Prod_ppl]  
	                AND  [AcExeContPl].[ContratoPl_AcPl] = [PlanProd].[Contrato_ppl]  
	                LEFT JOIN   [Pessoas]  AS [Pessoas]  ON  [Contratos].[CodPes_cont] = [Pessoas].[Cod_pes] 
	                INNER JOIN   [ItensContrato]  AS [ItensContrato]  ON  [AcompExecContrato].[Empresa_aec] = [ItensContrato].[Empresa_itens]  
	                AND  [AcompExecContrato].[Contrato_aec] = [ItensContrato].[Contrato_itens]  AND  [AcompExecContrato].[Serv_aec] = [ItensContrato].[Serv_itens]  
	                AND  [AcompExecContrato].[Item_aec] = [ItensContrato].[Item_itens]  
	                LEFT JOIN   [ItensMedicao]  AS [ItensMedicao]  ON  [AcompExecContrato].[Empresa_aec] = [ItensMedicao].[Empresa_Item]  
	                AND  [AcompExecContrato].[Contrato_aec] = [ItensMedicao].[Contrato_Item]  AND  [AcompExecContrato].[CodMed_aec] = [ItensMedicao].[CodMed_Item]  
	                AND  [AcompExecContrato].[Serv_aec] = [ItensMedicao].[Ins_Item]  AND  [AcompExecContrato].[Item_aec] = [ItensMedicao].[ItensCont_Item]  
	                LEFT JOIN   [Medicoes]  AS [Medicoes]  ON  [Contratos].[Empresa_cont] = [Medicoes].[Empresa_med]  
	                AND  [Contratos].[Cod_cont] = [Medicoes].[Contrato_med]  AND  [AcompExecContrato].[Empresa_aec] = [Medicoes].[Empresa_med]  
	                AND  [AcompExecContrato].[Contrato_aec] = [Medicoes].[Contrato_med]  AND  [AcompExecContrato].[CodMed_aec] = [Medicoes].[Cod_med]  
	                LEFT JOIN   [Composicoes]  AS [Composicoes]  ON  [AcompExecContrato].[Serv_aec] = [Composicoes].[Cod_comp]  
	                LEFT JOIN VWDescrItensPl ON Empresa_AcPl =  Empresa_descitem  AND Cod_obr =  Obra_descitem  AND Item_AcPl =  Item_descitem  
	                AND Prod_AcPl =  Produto_descitem  AND ContratoPl_AcPl =  Contrato_descitem   
	                LEFT JOIN ItensDeEstrutura on CodItem_aec = Codigo_cger  
                WHERE 1 = 1
	            {0}
                )

                SELECT 
	                Status_aec,
	                COUNT(*) AS QntServ,
	                (SELECT COUNT(DISTINCT cast(Empresa_aec AS varchar) + '|' + cast(Contrato_aec AS varchar)) FROM SERVICOS) AS QntCont
                FROM SERVICOS
                GROUP BY Status_aec
                ", strFiltro)
                ' Used only to run the query. The DTO properties read below share their names with
                ' the SQL aliases Status_aec, QntServ and QntCont.
                Dim rsTemp As New ItensCotServ_temp() 'Classe Repository para Buscar as Informações

                Dim Ret As New List(Of RetornaInfoDashboardAgrupada)()
                Dim RetData As New RetornaInfoDashboardResponse()

                ' Replaces the empty list created above, with one element per status present in
                ' the filtered rows.
                Ret = rsTemp.ToList(Of RetornaInfoDashboardAgrupada)(strSQL)

                ' These defaults cover statuses absent from the result, because GROUP BY returns
                ' no row for a status that has no rows.
                RetData.Abertos = 0
                RetData.Aprovados = 0
                RetData.Medidos = 0

                ' Status 0, 1 and 2 fill Abertos, Aprovados and Medidos, and any other status is
                ' left out of every total. Example: result rows (0, 5, 3) and (1, 2, 3) give
                ' Abertos 5, Aprovados 2, Medidos 0, Contratos 3 and Servicos 7.
                For Each item As RetornaInfoDashboardAgrupada In Ret
                    If item.Status_aec = 0 Then
                        RetData.Abertos = item.QntServ
                    ElseIf item.Status_aec = 1 Then
                        RetData.Aprovados = item.QntServ
                    ElseIf item.Status_aec = 2 Then
                        RetData.Medidos = item.QntServ
                    End If
                Next

                ' Every row holds the same QntCont, so reading the first is enough. With no rows
                ' nothing matched, and the contract count is 0.
                If Ret.Count <> 0 Then
                    RetData.Contratos = Ret(0).QntCont
                Else
                    RetData.Contratos = 0
                End If

                ' Servicos is the sum of the three mapped statuses, not the raw row count, so rows
                ' with other statuses are not included.
                RetData.Servicos = RetData.Aprovados + RetData.Medidos + RetData.Abertos

                Dim objPermissao As New GerPermissoes()

                ' Four program and permission pairs, all for the same user. OBACCONT appears
                ' twice, with different permission types.
                Dim permissoes As New List(Of PermissaoUsuarioDTO) From {
                    New PermissaoUsuarioDTO() With {
                        .Usuario = Usuario,
                        .Programa = "OBCOMGER",
                        .TipoPermissao = EnumPermissaoUAU.Coordenador
                    },
                    New PermissaoUsuarioDTO() With {
                        .Usuario = Usuario,
                        .Programa = "OBACCONT",
                        .TipoPermissao = EnumPermissaoUAU.Exclusao
                    },
                    New PermissaoUsuarioDTO() With {
                        .Usuario = Usuario,
                        .Programa = "OBACCONT",
                        .TipoPermissao = EnumPermissaoUAU.Coordenador
                    },
                    New PermissaoUsuarioDTO() With {
                        .Usuario = Usuario,
                        .Programa = "SQContServicos",
                        .TipoPermissao = EnumPermissaoUAU.Alteracao
                    }
                }

                ' Each entry's TemPermissao comes from its own GerPermissoes lookup, so every call
                ' makes four permission lookups.
                permissoes.ForEach(Sub(x)
                                       x.TemPermissao = objPermissao.UsuarioPossuiPermissao(x.Usuario, x.Programa, x.TipoPermissao).TemPermissao
                                   End Sub)

                RetData.permissoes = permissoes

                Return RetData

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Lists AcompExecContrato rows with Status_aec 0 or 1 and Porc_aec under 100, one page at
        ''' a time, and writes each row's FVS status into the row. Scope follows
        ''' RetornaInfoDashboard: Empresas holds empresa|obra pairs and is used only when contratos
        ''' is empty. Page is 1-based.
        ''' </summary>
        Public Function RetornaServicos(ByVal Empresas As String, ByVal contratos As String, ByVal DtInicio As DateTime, ByVal DtFim As DateTime, ByVal Servico As String, ByVal estruturas As String, ByVal Page As Integer, ByVal PageSize As Integer, ByVal usuario As String) As RetornaServicosResponse
            Try

                ' Built the same way as in RetornaInfoDashboard, but without the status filter and
                ' with service and structure filters added.
                Dim strFiltro As String = ""
                If contratos = "" Then
                    strFiltro = String.Format("{0} AND (cast(Empresa_cont AS varchar) + '|' + cast(Obra_cont AS varchar)) IN ({1})", strFiltro, MontarListaTextoSql(Empresas))
                Else
                    strFiltro = String.Format("{0} AND (cast(Empresa_aec AS varchar) + '|' + cast(Contrato_aec AS varchar)) IN({1}) ", strFiltro, MontarListaTextoSql(contratos))
                End If

                If DtInicio <> Nothing Then
                    strFiltro = String.Format("{0} AND DtInicio_aec <= '{1}-{2}-{3}'", strFiltro, DtInicio.Year, DtInicio.Month, DtInicio.Day)
                End If

                If DtFim <> Nothing Then
                    strFiltro = String.Format("{0} AND DtFim_aec >= '{1}-{2}-{3}'", strFiltro, DtFim.Year, DtFim.Month, DtFim.Day)
                End If

                If Servico <> "" Then
                    ' Single quotes in the service text are doubled so the value stays inside the
                    ' LIKE literal. % and _ typed by the caller still act as wildcards.
                    strFiltro = String.Format("{0} AND AcompExecContrato.Serv_aec LIKE '%{1}%'", strFiltro, Servico.Replace("'", "''"))
                End If

                ' estruturas holds quoted 'CodItem|Sequencia' pairs in the format
                ' MontarListaTextoSql parses.
                If Not String.IsNullOrEmpty(estruturas) Then
                    strFiltro = strFiltro & String.Format(" AND (CAST(CodItem_aec AS VARCHAR) + '|' + CAST(Sequencia_aec AS VARCHAR)) IN ({0})", MontarListaTextoSql(estruturas))
                End If

                ' @page is Page - 1, so Page 2 with PageSize 10 keeps RowN 11 to 20. totalPage is
                ' COUNT(*) OVER(), the total filtered row count repeated on every row, not a page
                ' count. Tipo 1 marks these rows, against Tipo 2 in RetornaServicosFVS. The FVS
                ' join builds the same ACOMPEXECCONTRATO key text as the loop below, including the
                ' space after the prefix.
                Dim strSQL = String.Format("
                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}
                    SELECT * FROM
                    (
                        SELECT  
                            Serv_aec AS CodServico,
		                    Descr_itens AS DescrServico,
                            Empresa_aec AS CodEmpresa,
                            Desc_emp AS DescEmpresa,
                            Obra_cont AS CodObra,
                            descr_obr AS DescObra,
                            Cod_aec AS CodAcomp,
	                        Contrato_aec AS CodContrato,
	                        Objeto_cont AS DescContrato,
		                    Status_aec AS Status,
	                        Item_aec AS ItemServico,
	                        Unid_itens AS Unidade,
	                        Qtde_itens AS Quantidade,
	                        cod_pes AS CodPessoa,
	                        nome_pes AS NomePessoa,
	                        DtInicio_aec AS DtInicio,
	                        DtFim_aec AS DtFim,
                            CodItem_aec AS Estrutura,
                            Sequencia_aec AS Sequencia,
                            1 AS Tipo,
                            ROW_NUMBER() OVER(ORDER BY Empresa_aec, Contrato_aec ASC) AS RowN,
	                        COUNT(*) OVER() AS totalPage
                        FROM AcompExecContrato
	                        INNER JOIN   [Contratos]  AS [Contratos]  ON  [AcompExecContrato].[Empresa_aec] = [Contratos].[Empresa_cont]  
	                        AND  [AcompExecContrato].[Contrato_aec] = [Contratos].[Cod_cont]  
	                        INNER JOIN   [Empresas]  AS [Empresas]  ON  [Contratos].[Empresa_cont] = [Empresas].[Codigo_emp]  
	                        INNER JOIN   [Obras]  AS [Obras]  ON  [Contratos].[Obra_cont] = [Obras].[Cod_obr]  AND  [Contratos].[Empresa_cont] = [Obras].[Empresa_obr]  
	                        LEFT JOIN   [AcServicoEstrut]  AS [AcServicoEstrut]  ON  [AcompExecContrato].[Empresa_aec] = [AcServicoEstrut].[Empresa_acest]  
	                        AND  [AcompExecContrato].[Contrato_aec] = [AcServicoEstrut].[ContratoServ_acest]  
	                        AND  [AcompExecContrato].[Cod_aec] = [AcServicoEstrut].[CodAcExeCont_acest]  
	                        LEFT JOIN   [AcServico]  AS [AcServico]  ON  [AcompExecContrato].[Empresa_aec] = [AcServico].[Empresa_acs]  
	                        AND  [AcompExecContrato].[Contrato_aec] = [AcServico].[ContratoServ_acs]  AND  [AcompExecContrato].[Cod_aec] = [AcServico].[CodAcExeCont_acs]  
	                        LEFT JOIN   [AcExeContPl]  AS [AcExeContPl]  ON  [AcompExecContrato].[Empresa_aec] = [AcExeContPl].[Empresa_AcPl]  
	                        AND  [AcompExecContrato].[Contrato_aec] = [AcExeContPl].[Contrato_AcPl]  AND  [AcompExecContrato].[Cod_aec] = [AcExeContPl].[CodAec_AcPl]  
	                        LEFT JOIN   [UnidadePer]  AS [UnidadePer]  ON  [AcExeContPl].[Empresa_AcPl] = [UnidadePer].[Empresa_unid]  
	                        AND  [AcExeContPl].[Prod_AcPl] = [UnidadePer].[Prod_unid]  AND  [AcExeContPl].[NumPer_AcPl] = [UnidadePer].[NumPer_unid]  
	                        LEFT JOIN   [PlanProd]  AS [PlanProd]  ON  [AcExeContPl].[Empresa_AcPl] = [PlanProd].[Empresa_ppl]  
	                        AND  [Contratos].[Obra_cont] = [PlanProd].[Obra_ppl]  AND  [AcExeContPl].[Prod_AcPl] = [PlanProd].[Prod_ppl]  
	                        AND  [AcExeContPl].[ContratoPl_AcPl] = [PlanProd].[Contrato_ppl]  
	                        LEFT JOIN   [Pessoas]  AS [Pessoas]  ON  [Contratos].[CodPes_cont] = [Pessoas].[Cod_pes] 
	                        INNER JOIN   [ItensContrato]  AS [ItensContrato]  ON  [AcompExecContrato].[Empresa_aec] = [ItensContrato].[Empresa_itens]  
	                        AND  [AcompExecContrato].[Contrato_aec] = [ItensContrato].[Contrato_itens]  AND  [AcompExecContrato].[Serv_aec] = [ItensContrato].[Serv_itens]  
	                        AND  [AcompExecContrato].[Item_aec] = [ItensContrato].[Item_itens]  
	                        LEFT JOIN   [ItensMedicao]  AS [ItensMedicao]  ON  [AcompExecContrato].[Empresa_aec] = [ItensMedicao].[Empresa_Item]  
	                        AND  [AcompExecContrato].[Contrato_aec] = [ItensMedicao].[Contrato_Item]  AND  [AcompExecContrato].[CodMed_aec] = [ItensMedicao].[CodMed_Item]  
	                        AND  [AcompExecContrato].[Serv_aec] = [ItensMedicao].[Ins_Item]  AND  [AcompExecContrato].[Item_aec] = [ItensMedicao].[ItensCont_Item]  
	                        LEFT JOIN   [Medicoes]  AS [Medicoes]  ON  [Contratos].[Empresa_cont] = [Medicoes].[Empresa_med]  
	                        AND  [Contratos].[Cod_cont] = [Medicoes].[Contrato_med]  AND  [AcompExecContrato].[Empresa_aec] = [Medicoes].[Empresa_med]  
	                        AND  [AcompExecContrato].[Contrato_aec] = [Medicoes].[Contrato_med]  AND  [AcompExecContrato].[CodMed_aec] = [Medicoes].[Cod_med]  
	                        LEFT JOIN   [Composicoes]  AS [Composicoes]  ON  [AcompExecContrato].[Serv_aec] = [Composicoes].[Cod_comp]  
	                        LEFT JOIN VWDescrItensPl ON Empresa_AcPl =  Empresa_descitem  AND Cod_obr =  Obra_descitem  AND Item_AcPl =  Item_descitem  
	                        AND Prod_AcPl =  Produto_descitem  AND ContratoPl_AcPl =  Contrato_descitem   
	                        LEFT JOIN ItensDeEstrutura on CodItem_aec = Codigo_cger  
                            LEFT  OUTER JOIN RegistroControleServico  AS FVS
                                  ON  FVS.Origem_ContServ = 'ACOMPEXECCONTRATO ' + CAST(Cod_aec AS VARCHAR) + '-' + CAST(Contrato_aec AS VARCHAR) 
                                     + '-' + CAST(Serv_aec AS VARCHAR) 
                                     + '-' + CAST(Obra_cont AS VARCHAR) + '-' + CAST(Empresa_aec AS VARCHAR)
                            WHERE Status_aec IN (0, 1) AND Porc_aec < 100
                        {2}
                    ) as A WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page
                ", Page - 1, PageSize, strFiltro)

                ' A fresh repository is created per call, and nothing is kept between calls.
                Dim rsTemp As New ItensCotServ_temp() 'Classe Repository para Buscar as Informações

                Dim Ret As New RetornaServicosResponse()

                Ret.Lista = rsTemp.ToList(Of Servico)(strSQL)

                ' status is a ByRef parameter, so passing x.Status makes VB copy the FVS status
                ' back into each row, replacing the Status_aec value selected in SQL. The returned
                ' FVS number is discarded. A row with no FVS gets 3, and an FVS with no approval
                ' value gets -1. Each row can cost up to three more queries.
                Ret.Lista.ForEach(Sub(x)
                                      AcompanhamentoPossuiFVS(x.CodEmpresa, x.CodObra, x.CodServico, String.Format("ACOMPEXECCONTRATO {0}-{1}-{2}-{3}-{4}", x.CodAcomp, x.CodContrato, x.CodServico, x.CodObra, x.CodEmpresa), x.Status)
                                  End Sub)

                Ret.Page = Page

                If Ret.Lista.Count > 0 Then
                    ' The first row's totalPage is the full filtered count. / divides as Double,
                    ' so 25 rows at 10 per page gives Ceiling(2.5) = 3.
                    Ret.TotalPage = Math.Ceiling(Ret.Lista.Item(0).totalPage / PageSize)
                Else
                    ' An empty page reports 1 total page rather than 0.
                    Ret.TotalPage = 1
                End If

                Return Ret

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Lists stand-alone FVS records, those whose origin does not start with ACOMPEXECCONTRATO,
        ''' where Aprovado_ContServ is not 1 or is null. Paging works as in RetornaServicos.
        ''' empresas goes whole to the database function fn_listempobr with ',' as separator, with
        ''' only its quotes doubled, instead of through MontarListaTextoSql.
        ''' </summary>
        Public Function RetornaServicosFVS(ByVal empresas As String, ByVal dataInicio As Date, ByVal dataFim As Date, ByVal servico As String, ByVal page As Integer, ByVal pageSize As Integer, ByVal usuario As String) As RetornaServicosResponse
            Try
                Dim strFiltro As String = ""

                ' FormatarDataBD's output is placed without quotes around it, so it must produce a
                ' complete SQL date expression. The default date skips each bound.
                If dataInicio <> Nothing Then
                    strFiltro = String.Format("{0} AND DtAbertura_ContServ <= {1}", strFiltro, FormatarDataBD(dataInicio))
                End If

                If dataFim <> Nothing Then
                    strFiltro = String.Format("{0} AND DtFechar_ContServ >= {1}", strFiltro, FormatarDataBD(dataFim))
                End If

                If Not String.IsNullOrEmpty(servico) Then
                    strFiltro = String.Format("{0} AND RegistroControleServico.CodServico_ContServ LIKE '%{1}%'", strFiltro, servico.Replace("'", "''"))
                End If

                ' Uses the same window as RetornaServicos: @page = page - 1 keeps RowN from
                ' 1+pageSize*@page to pageSize*(@page+1). The order covers company, obra, service
                ' and record number, the same four values RegistroControleServico is loaded by
                ' elsewhere. The INNER JOIN to the function result limits rows to the requested
                ' pairs.
                Dim strSQL = String.Format("
                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}
                    SELECT * FROM
                    (
                        SELECT  RegistroControleServico.Num_ContServ			AS NumeroFVS,
                                Empresas.Codigo_emp								AS CodEmpresa,
                                Empresas.Desc_emp								AS DescEmpresa,
                                Obras.cod_obr									AS CodObra,
                                Obras.Descr_Obr									AS DescObra,
                                RegistroControleServico.CodServico_ContServ	    AS CodServico,
                                Composicoes.Descr_comp							AS DescrServico,
                                Composicoes.Unid_comp							AS Unidade,
                                RegistroControleServico.Aprovado_ContServ	    AS STATUS,
                                RegistroControleServico.CodResp_ContServ	    AS CodPessoa,
                                RegistroControleServico.Responsavel_ContServ	AS NomePessoa,
                                RegistroControleServico.DtAbertura_ContServ	    AS DtInicio,
                                RegistroControleServico.DtFechar_ContServ		AS DtFim,
                                Origem_ContServ									AS Origem,
                                2   											AS Tipo,
                                ROW_NUMBER() OVER(
                                    ORDER BY Emp_ContServ,
                                    Obra_ContServ,
                                    CodServico_ContServ,
                                    Num_ContServ ASC
                                )                       AS RowN,
                                COUNT(*) OVER()         AS totalPage
                        FROM   RegistroControleServico
                                INNER JOIN Empresas
                                    ON  RegistroControleServico.Emp_ContServ = Empresas.codigo_emp
                                INNER JOIN Obras
                                    ON  Cod_Obr = Obra_ContServ
                                    AND Empresa_Obr       = Emp_ContServ
                                INNER JOIN COMPOSICOES
                                    ON  Cod_comp = CodServico_ContServ
                                LEFT JOIN COMPOSICOESSGQ
                                    ON  COMPOSICOESSGQ.codComp_comp = COMPOSICOES.Cod_comp
                                INNER JOIN (
                                        SELECT *
                                        FROM   fn_listempobr('{2}', ',')
                                    )                  AS EmpObras
                                    ON  Emp_ContServ = EmpObras.empresa
                                    AND Obra_ContServ     = EmpObras.obra
                        WHERE  Origem_ContServ NOT LIKE 'ACOMPEXECCONTRATO%' AND (Aprovado_ContServ <> 1 OR Aprovado_ContServ IS NULL)
                        {3}
                    ) as A WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page", page - 1, pageSize, EscaparTextoSql(empresas), strFiltro)

                Dim rsTemp As New ItensCotServ_temp() 'Classe Repository para Buscar as Informações

                Dim Ret As New RetornaServicosResponse()

                Ret.Lista = rsTemp.ToList(Of Servico)(strSQL)

                ' Echoes the 1-based page that was requested.
                Ret.Page = page

                If Ret.Lista.Count > 0 Then
                    ' Same page-count rule: the ceiling of the total filtered count divided by
                    ' pageSize.
                    Ret.TotalPage = Math.Ceiling(Ret.Lista.Item(0).totalPage / pageSize)
                Else
                    Ret.TotalPage = 1
                End If

                Return Ret
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns contracts for the given empresa/obra pairs, optionally filtered by text or by
        ''' one contract number. Results are paged only when page is not 0. pageSize matters only
        ''' with a nonzero page, and with page 0 every matching contract is returned.
        ''' </summary>
        Public Function RetornaContratosPorEmpresaObra(ByVal empresasObras As String, Optional ByVal textoPesquisa As String = "", Optional ByVal page As Integer = 0, Optional ByVal pageSize As Integer = 0, Optional ByVal contrato As Integer = 0) As List(Of FVSContratoDTO)
            Try
                Dim strSQL As String

                ' The inner SELECT is left without its closing parenthesis so the optional filters
                ' can be appended before it is closed as tabAux. EmpresaContrato yields the
                ' 'empresa|contrato' form that the contratos parameter of RetornaInfoDashboard and
                ' RetornaServicos matches once quoted.
                strSQL = String.Format("
                    SELECT *
                    FROM   (
                                SELECT Cod_cont                AS CodigoContrato,
                                        Objeto_cont             AS Objeto,
                                        Empresa_cont            AS CodigoEmpresa,
                                        Empresas.Desc_emp       AS DescricaoEmpresa,
                                        Contratos.Obra_cont     AS CodigoObra,
                                        Obras.descr_obr         AS DescricaoObra,
                                        CodPes_cont             AS CodigoContratado,
                                        Pessoas.nome_pes        AS Contratado,
                                        TipoContrato.Cod_TipCon AS Tipo,
                                        TipoContrato.Descr_TipCon AS DescricaoTipo,
                                        CAST(Empresa_cont AS VARCHAR) + '|' + CAST(Cod_cont AS VARCHAR) AS EmpresaContrato,
                                        Obra_cont + ' - ' + Descr_obr AS ObraContrato,
                                        ROW_NUMBER() OVER(ORDER BY Contratos.Empresa_cont, Contratos.Obra_cont ASC) AS RowN,
                                        COUNT(*) OVER()         AS TotalPage
                                FROM   Contratos
                                        LEFT JOIN TipoContrato  AS TipoContrato
                                            ON  Contratos.Tipo_Cont = TipoContrato.Cod_TipCon
                                        INNER JOIN Pessoas      AS Pessoas
                                            ON  Contratos.CodPes_cont = Pessoas.Cod_pes
                                        INNER JOIN Empresas
                                            ON  Contratos.Empresa_cont = Empresas.Codigo_emp
                                        INNER JOIN Obras        AS Obras
                                            ON  Contratos.Obra_cont = Obras.Cod_obr
                                            AND Contratos.Empresa_cont = Obras.Empresa_obr
                                        INNER JOIN (
                                                SELECT *
                                                FROM   fn_ListEmpObr('{0}', ',')
                                            )                  AS EmpObras
                                            ON  Contratos.Empresa_cont = EmpObras.Empresa
                                            AND Contratos.Obra_cont = EmpObras.Obra
                                        WHERE 1 = 1 
                                       ", EscaparTextoSql(empresasObras))

                ' strSQL already contains WHERE 1 = 1, so the IIf picks AND here and below. The
                ' text is matched against Objeto_cont or Cod_cont, with quotes doubled.
                If Not String.IsNullOrEmpty(textoPesquisa) Then
                    strSQL += String.Format(" {0} (Objeto_cont LIKE '%{1}%' OR Cod_cont LIKE '%{2}%')", IIf(strSQL.Contains("WHERE"), "AND ", "WHERE "), textoPesquisa.Replace("'", "''"), textoPesquisa.Replace("'", "''"))
                End If

                ' Only a positive contract number adds an exact match. The default 0 means no
                ' filter.
                If contrato > 0 Then
                    strSQL += String.Format(" {0} Cod_cont = {1} ", IIf(strSQL.Contains("WHERE"), "AND ", "WHERE "), contrato)
                End If

                ' Closes the derived table, and both the paged and the unpaged form select from
                ' tabAux.
                strSQL = String.Format("{0} ) As tabAux", strSQL)

                ' Wraps the query with a @page variable. page 3 with pageSize 20 gives @page 2 and
                ' keeps rows 41 to 60. pageSize is embedded as a literal three times.
                If page <> 0 Then
                    strSQL = String.Format("
                    DECLARE @page as int
                    SET @page = {0}
                        {1}
                    WHERE  tabAux.RowN >= 1 + {2} * @page AND tabAux.RowN <= {3} + {4} * @page", page - 1, strSQL, pageSize, pageSize, pageSize)
                End If

                Dim lstContrato As New List(Of FVSContratoDTO)

                ' The Contratos repository only runs the query, and Using releases it once the
                ' list is read.
                Using rsContratos As New Contratos()
                    lstContrato = rsContratos.ToList(Of FVSContratoDTO)(strSQL)
                End Using

                Return lstContrato
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Works out the questionnaire identifier an FVS is answered under. With no questionnaire
        ''' selected, it first makes sure the composition controls FVS and has a linked
        ''' questionnaire. If not, it returns an error text or the available questionnaires. With
        ''' one selected, it links that questionnaire if needed. An AcompExecContrato row then finds
        ''' or creates its FVS and builds the identifier from unit and structure data. A bare FVS
        ''' number yields a REGCONTSERVICO identifier directly. Nothing is returned when neither
        ''' number is positive.
        ''' </summary>
        Public Function RetornaIdentificadorQuest(Usuario As String, codigoServico As String, codigoEmpresa As String, codigoObra As String, codigoContrato As String, codigoAcompanhamento As String, questionarioSelecionado As String, numeroFVS As Integer) As RetornaIdentificadorQuestResponse
            Dim Ret As New RetornaIdentificadorQuestResponse() 'No final quais informações retornar
            Dim objPermissao As New GerPermissoes() 'Objeto para consultar Permissão no UAU
            Dim objComposicao As New GerComposicoes()
            Dim rsComposicao As New Composicoes()

            'Trata entrada de Dados
            If questionarioSelecionado = "" Then

                ' If the composition does not control FVS, only a user with change permission on
                ' OBCOMGER can continue, and continuing sets Controlar_Comp to 1.
                If ServicoControlaFVS(codigoServico) = False Then
                    If objPermissao.UsuarioPossuiPermissao(Usuario, "OBCOMGER", EnumPermissaoUAU.Alteracao).TemPermissao = False Then
                        Ret.Erro = "A composição não está parametrizado para controlar FVS. Para alterar o parâmetro é necessário a permissão de alteração no programa OBCOMGER"
                        Return Ret
                    Else
                        EditarControleFVS(codigoServico, 1)
                    End If
                End If

                Ret.QuestionariosVinculados = RetornaQuestionariosVinculados(codigoServico)
                ' With nothing linked, a permitted user receives QuestionariosDisponiveis and no
                ' identifier. A call with questionarioSelecionado set then links the choice in the
                ' else branch.
                If Ret.QuestionariosVinculados.Count = 0 Then
                    If objPermissao.UsuarioPossuiPermissao(Usuario, "OBCOMGER", EnumPermissaoUAU.Alteracao).TemPermissao = False Then
                        Ret.Erro = "A composição não possui questionário vinculado. Para realizar o vínculo é necessário a permissão de alteração no programa OBCOMGER"
                        Return Ret
                    Else
                        Ret.QuestionariosDisponiveis = RetornaQuestionariosDisponiveis()
                        Return Ret
                    End If
                End If

            Else
                ' Checks whether this one questionnaire is linked and calls VinculaQuestionario
                ' only if not, so repeated calls add no duplicate links. The list is then reloaded
                ' without the filter, so the response holds every linked questionnaire.
                Ret.QuestionariosVinculados = RetornaQuestionariosVinculados(codigoServico, questionarioSelecionado)
                If Ret.QuestionariosVinculados.Count = 0 Then
                    VinculaQuestionario(codigoServico, questionarioSelecionado, Usuario)
                End If
                Ret.QuestionariosVinculados = RetornaQuestionariosVinculados(codigoServico)
            End If

            Dim str_Chave As String
            ' codigoAcompanhamento is a String compared with the number 0, so it must hold numeric
            ' text. The key built here has to match the origin that CriaFVS stores, because
            ' AcompanhamentoPossuiFVS finds the record by it.
            If (codigoAcompanhamento > 0) Then
                str_Chave = String.Format("ACOMPEXECCONTRATO {0}-{1}-{2}-{3}-{4}", codigoAcompanhamento, codigoContrato, codigoServico, codigoObra, codigoEmpresa)
                Dim str_Num_ContServ As String
                Dim rsAcomp As New AcompExecContrato
                rsAcomp.LoadByPrimaryKey(codigoAcompanhamento, codigoContrato, codigoEmpresa)
                str_Num_ContServ = AcompanhamentoPossuiFVS(codigoEmpresa, codigoObra, codigoServico, str_Chave)
                ' "0" is what AcompanhamentoPossuiFVS returns when no FVS is found. Creating one
                ' requires inclusion permission on SQContServicos and happens only when Serv_aec
                ' exists as a composition. Otherwise the number stays "0" and the identifier below
                ' is built with it.
                If str_Num_ContServ = "0" Then
                    ' Caso não tenha FVS, cria
                    If objPermissao.UsuarioPossuiPermissao(Usuario, "SQContServicos", EnumPermissaoUAU.Inclusao).TemPermissao = False Then
                        Ret.Erro = "Para preencher a FVS é necessário ter permissão de inclusão no programa SQContServicos"
                        Return Ret
                    Else
                        If objComposicao.ConsultarComposicoesPorChave(rsAcomp.Serv_aec).RowCount > 0 Then
                            ' CriaFVS stores str_Chave as the new record's origin, so later
                            ' lookups by this key find it. Its Integer result is kept here as
                            ' text.
                            str_Num_ContServ = CriaFVS(Usuario, str_Chave, codigoObra, rsAcomp)
                        End If
                    End If
                End If

                Dim objUnidadeEstrutura As New UnidadeEstrutura
                ' The FVS's unit and structure rows decide which of three identifier forms
                ' RetornaIdentificador builds.
                objUnidadeEstrutura = TemEstruturaUnidade(codigoEmpresa, codigoObra, codigoServico, str_Num_ContServ)
                Ret.identificadorQuest = RetornaIdentificador(Usuario, codigoObra, str_Chave, rsAcomp, objUnidadeEstrutura, str_Num_ContServ)
                Ret.FVS = str_Num_ContServ

                Return Ret
            ElseIf numeroFVS > 0 Then
                ' Example: FVS 15, service S1, obra OB1 and company 2 give REGCONTSERVICO
                ' 15-S1-OB1-2.
                Ret.identificadorQuest = String.Format("REGCONTSERVICO {0}-{1}-{2}-{3}", numeroFVS, codigoServico, codigoObra, codigoEmpresa)
                Ret.FVS = numeroFVS
                Return Ret
            End If

            Return Nothing

        End Function

        ''' <summary>
        ''' Reads Produto and Personificacao from the FVS's FVSUnidade row and, only if that exists,
        ''' the Sequencia of its Tipo '1' row in FVSUnidadeEstrutura. Fields keep their defaults
        ''' when nothing is found, and RetornaIdentificador relies on that to choose a form. Only
        ''' the current record of each result is read.
        ''' </summary>
        Private Function TemEstruturaUnidade(codEmpresa As String, codObra As String, codServ As String, num_ContServ As String) As UnidadeEstrutura
            Dim rsAux As New Recordset

            Dim rsTemp As New ItensCotServ_temp() 'Classe Repository para Buscar as Informações
            Dim objUnidadeEstrutura As New UnidadeEstrutura

            Dim strSQL As String = String.Format("SELECT Prod_FvsUn, NumPer_FvsUn 
                    FROM FVSUnidade 
                    WHERE Empresa_FvsUn = '{0}'
                    AND Obra_FvsUn = '{1}'
                    AND CodServico_FvsUn = '{2}'
                    AND NumContServ_FvsUn = '{3}'
                    ", EscaparTextoSql(codEmpresa), EscaparTextoSql(codObra), EscaparTextoSql(codServ), EscaparTextoSql(num_ContServ))

            rsAux = rsTemp.ExecuteSql(strSQL)

            If rsAux.RecordCount <> 0 Then
                objUnidadeEstrutura.Produto = rsAux.Fields("Prod_FvsUn").Value
                objUnidadeEstrutura.Personificacao = rsAux.Fields("NumPer_FvsUn").Value

                strSQL = String.Format("SELECT Sequencia_FvsUnEst
                        FROM FVSUnidadeEstrutura
                        WHERE Empresa_FvsUnEst = '{0}' 
                        AND Obra_FvsUnEst = '{1}'
                        AND CodServico_FvsUnEst = '{2}'
                        AND NumContServ_FvsUnEst = '{3}'
                        AND Tipo_FvsUnEst = '1'
                        ", EscaparTextoSql(codEmpresa), EscaparTextoSql(codObra), EscaparTextoSql(codServ), EscaparTextoSql(num_ContServ))

                rsAux = rsTemp.ExecuteSql(strSQL)

                ' The structure query runs only when a unit row exists, so Sequencia is never set
                ' without Produto.
                If rsAux.RecordCount <> 0 Then
                    objUnidadeEstrutura.Sequencia = rsAux.Fields("Sequencia_FvsUnEst").Value
                End If
            End If

            Return objUnidadeEstrutura
        End Function

        ''' <summary>
        ''' Builds a new RegistroControleServico record from an AcompExecContrato row, inserts it
        ''' and returns the number from GerFVS.InserirFVS. The responsible person is the one linked
        ''' to the user's account unless responsavel is given, in which case responsavel is
        ''' converted to a number and used as the person code. Dates come from DtInicio_aec and
        ''' DtFim_aec, and the obra description becomes LocalRegistro_ContServ.
        ''' </summary>
        Public Function CriaFVS(ByVal Usuario As String, Chave As String, CodObra As String, Acomp As AcompExecContrato, Optional responsavel As String = "") As Integer
            Dim rsRegCont As New RegistroControleServicoInfo()
            Dim rsUsuario As New Repositorio.Usuarios()

            ' The user record supplies CodPes_usr, which is used when no responsavel is passed.
            rsUsuario.LoadByPrimaryKey(Usuario)
            Dim rsPessoas As New Repositorio.Pessoas()
            If String.IsNullOrEmpty(responsavel) Then
                rsPessoas.LoadByPrimaryKey(rsUsuario.CodPes_usr)
            Else
                ' MetodosGerais.Dbl converts the text to a number, and CInt rounds it to an
                ' Integer person code.
                rsPessoas.LoadByPrimaryKey(CInt(MetodosGerais.Dbl(responsavel)))
            End If

            Dim rsObra As New Obras()
            ' The obra is loaded by its code together with the AcompExecContrato row's company.
            rsObra.LoadByPrimaryKey(CodObra, Acomp.Empresa_aec)
            rsRegCont.CodServico_ContServ = Acomp.Serv_aec
            rsRegCont.Obra_ContServ = CodObra
            rsRegCont.LocalRegistro_ContServ = rsObra.Descr_obr
            rsRegCont.DtAbertura_ContServ = Acomp.DtInicio_aec
            rsRegCont.DtFechar_ContServ = Acomp.DtFim_aec
            rsRegCont.Responsavel_ContServ = rsPessoas.Nome_pes
            rsRegCont.Anotacao_ContServ = ""
            rsRegCont.UsrCad_ContServ = Usuario
            rsRegCont.DtCad_ContServ = DateTime.Now
            rsRegCont.CodResp_ContServ = rsPessoas.Cod_pes
            rsRegCont.Emp_ContServ = Acomp.Empresa_aec
            ' TipoOrigem 1 with Origem set to Chave ties the record to its AcompExecContrato row,
            ' and AcompanhamentoPossuiFVS's last query finds it by that exact text.
            rsRegCont.TipoOrigem_ContServ = 1
            rsRegCont.Origem_ContServ = Chave
            Dim ObjFVS As New GerFVS()

            Return ObjFVS.InserirFVS(rsRegCont)

        End Function

        ''' <summary>
        ''' Chooses a form: REGCONTSERVICO when the FVS has no unit, FVSUnidade when it has a unit
        ''' but no sequence, and FVSUnidadeEstrutura when it has both. Example: FVS 15, service S1,
        ''' obra OB1, product 4, Personificacao 2, company 1 and no sequence give FVSUnidade
        ''' 15-S1-OB1-4-2-1. Company always comes last.
        ''' </summary>
        Private Function RetornaIdentificador(Usuario As String, Obra As String, Chave As String, Acomp As AcompExecContrato, UnEst As UnidadeEstrutura, Num_ContServ As String) As String
            Dim rsTemp As New ItensCotServ_temp() 'Classe Repository para Buscar as Informações
            Dim rsAux As New Recordset()
            Dim objFVS As New GerFVS

            ' Comparing with Nothing tests for the default value, which TemEstruturaUnidade leaves
            ' when there is no unit row.
            If UnEst.Produto = Nothing Then
                Return String.Format("REGCONTSERVICO {0}-{1}-{2}-{3}", Num_ContServ, Acomp.Serv_aec, Obra, Acomp.Empresa_aec)
            Else
                If UnEst.Sequencia = Nothing Then
                    Return String.Format("FVSUnidade {0}-{1}-{2}-{3}-{4}-{5}", Num_ContServ, Acomp.Serv_aec, Obra, UnEst.Produto, UnEst.Personificacao, Acomp.Empresa_aec)
                Else
                    Return String.Format("FVSUnidadeEstrutura {0}-{1}-{2}-{3}-{4}-{5}-{6}", Num_ContServ, Acomp.Serv_aec, Obra, UnEst.Produto, UnEst.Personificacao, UnEst.Sequencia, Acomp.Empresa_aec)
                End If
            End If
        End Function

        ''' <summary>
        ''' Finds the FVS number for a service and writes its status into status. It tries
        ''' FVSUnidadeEstrutura first, then FVSUnidade, both matched on empresa, obra and service
        ''' only, and last RegistroControleServico matched on the origin key. The first table with
        ''' rows wins. A null approval becomes -1. When nothing matches, status is 3 and the number
        ''' is "0".
        ''' </summary>
        Public Function AcompanhamentoPossuiFVS(Empresa As String, Obra As String, Servico As String, Chave As String, Optional ByRef status As String = "") As String
            Dim rsTemp As New ItensCotServ_temp()
            Dim ret As String
            ' Consulta se possui FVS em acompanhamento
            Dim strSQL As String = String.Format("SELECT NumContServ_FvsUnEst, COALESCE(Aprovada_FvsUnEst, -1) AS Status FROM FVSUnidadeEstrutura 
                    where Empresa_FvsUnEst = '{0}'
                    AND Obra_FvsUnEst = '{1}'
                    AND CodServico_FvsUnEst = '{2}'", EscaparTextoSql(Empresa), EscaparTextoSql(Obra), EscaparTextoSql(Servico))

            ' LoadFromSqlRepository reloads rsTemp, so each fallback query replaces the previous
            ' result before RowCount is checked.
            rsTemp.LoadFromSqlRepository(strSQL)

            ' GetColumn reads the current row, so with several matching rows only the first one
            ' counts.
            If rsTemp.RowCount > 0 Then
                status = rsTemp.GetColumn("Status")
                ret = rsTemp.GetColumn("NumContServ_FvsUnEst")
            Else
                strSQL = String.Format("SELECT NumContServ_FvsUn, COALESCE(Aprovada_FvsUn, -1) AS Status FROM FVSUnidade
                    where Empresa_FvsUn = '{0}'
                    AND Obra_FvsUn = '{1}'
                    AND CodServico_FvsUn = '{2}'", EscaparTextoSql(Empresa), EscaparTextoSql(Obra), EscaparTextoSql(Servico))
                rsTemp.LoadFromSqlRepository(strSQL)
                If rsTemp.RowCount > 0 Then
                    status = rsTemp.GetColumn("Status")
                    ret = rsTemp.GetColumn("NumContServ_FvsUn")
                Else
                    ' Chave is compared whole, so it must have the same spacing and order as when
                    ' the record was created.
                    strSQL = String.Format("SELECT Num_ContServ, COALESCE(Aprovado_ContServ, -1) AS Status 
                   FROM RegistroControleServico
                   WHERE Origem_ContServ = '{0}'", EscaparTextoSql(Chave))

                    rsTemp.LoadFromSqlRepository(strSQL)

                    If rsTemp.RowCount > 0 Then
                        status = rsTemp.GetColumn("Status")
                        ret = rsTemp.GetColumn("Num_ContServ")
                    Else
                        ' The Integer 3 is stored in the String parameter as "3".
                        status = 3
                        ret = "0"
                    End If
                End If
            End If
            Return ret
        End Function

        ''' <summary>
        ''' Links a questionnaire to a composition by inserting two FormTipoPesqReg rows with the
        ''' identifier 'CompGeral &lt;code&gt;', one for frmCadServ and one for frmCadConServico.
        ''' RetornaQuestionariosVinculados reads the frmCadConServico row, so that insert is what
        ''' makes the link visible to it. Integer.Parse throws before any insert when the selection
        ''' is not a number. The date is written as unpadded year-month-day.
        ''' </summary>
        Private Sub VinculaQuestionario(codServ As String, questionarioSelecionado As String, usuario As String)
            Dim rsAux As New Recordset
            Dim rsTemp As New ItensCotServ_temp() 'Classe Repository para Buscar as Informações

            Dim strSQL As String = String.Format("INSERT INTO 
                        FormTipoPesqReg
                        (NumForm_ftpR, CodFrm_ftpR, Identificador_ftpR, UsrCad_ftpR, DataCad_ftpR)
                        VALUES
                        ({0},'frmCadServ', 'CompGeral {1}', '{2}', '{3}-{4}-{5}')", Integer.Parse(questionarioSelecionado), EscaparTextoSql(codServ), EscaparTextoSql(usuario), DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day)

            rsTemp.ExecuteSql(strSQL)

            strSQL = String.Format("INSERT INTO 
                        FormTipoPesqReg
                        (NumForm_ftpR, CodFrm_ftpR, Identificador_ftpR, UsrCad_ftpR, DataCad_ftpR)
                        VALUES
                        ({0},'frmCadConServico', 'CompGeral {1}', '{2}', '{3}-{4}-{5}')", Integer.Parse(questionarioSelecionado), EscaparTextoSql(codServ), EscaparTextoSql(usuario), DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day)

            rsTemp.ExecuteSql(strSQL)

        End Sub

        ''' <summary>
        ''' Returns every active form (AtInat_form = 0) registered in FormTipoPesqReg for either
        ''' screen. DISTINCT collapses forms registered for both screens or for several
        ''' compositions.
        ''' </summary>
        Private Function RetornaQuestionariosDisponiveis() As List(Of DTOs.Questionario)
            Dim rsTemp As New ItensCotServ_temp()
            Dim strSQL As String = String.Format("SELECT DISTINCT NumForm_ftpR AS NumForm , Descr_Form as DescForm
                            FROM FormTipoPesqReg as ftpr
                            INNER JOIN formulario as f on f.Num_Form = ftpr.NumForm_ftpR
                            WHERE CodFrm_ftpR IN ('frmCadConServico','frmCadServ') AND f.AtInat_form = 0")

            Return rsTemp.ToList(Of DTOs.Questionario)(strSQL)
        End Function

        ''' <summary>
        ''' Returns active forms linked to the composition through a frmCadConServico row with
        ''' identifier 'CompGeral &lt;code&gt;' that are also declared in FormTipoPesq for one of
        ''' the two screens, ordered by number. A non-empty QuestionarioSelecionado narrows the
        ''' result to that one form, which RetornaIdentificadorQuest uses as a test for whether it
        ''' is linked.
        ''' </summary>
        Private Function RetornaQuestionariosVinculados(codServ As String, Optional QuestionarioSelecionado As String = "") As List(Of DTOs.Questionario)
            Dim rsTemp As New ItensCotServ_temp()

            Dim strSQL As String = String.Format("SELECT Num_Form		AS NumForm,
                           Descr_Form	AS DescForm
                    FROM   Formulario
                    WHERE  Num_Form IN (SELECT NumForm_ftpR
                                            FROM   FormTipoPesqReg
                                            WHERE  CodFrm_ftpR = 'frmCadConServico'
                                                    AND Identificador_ftpR = 'CompGeral {0}')
                            AND Num_Form IN (SELECT NumForm_Ftp
                                            FROM   FormTipoPesq
                                            WHERE  CodFrm_Ftp IN ('frmCadConServico', 'frmCadServ'))
                            AND Formulario.AtInat_form = 0
                            {1}
                    ORDER BY
                            Num_Form", EscaparTextoSql(codServ), IIf(QuestionarioSelecionado <> "", String.Format("AND Num_Form = '{0}'", EscaparTextoSql(QuestionarioSelecionado)), ""))

            Return rsTemp.ToList(Of DTOs.Questionario)(strSQL)
        End Function

        ''' <summary>
        ''' Sets Controlar_Comp on the composition's ComposicoesSGQ row. RetornaIdentificadorQuest
        ''' passes 1.
        ''' </summary>
        Private Sub EditarControleFVS(codServ As String, newValue As Integer)
            Dim rsAux As New Recordset()
            Dim rsTemp As New ItensCotServ_temp()

            Dim strSQL As String = String.Format("UPDATE ComposicoesSGQ
                    SET Controlar_Comp = {0}
                    WHERE codComp_comp = '{1}'", newValue, EscaparTextoSql(codServ))

            rsTemp.ExecuteSql(strSQL)

        End Sub

        ''' <summary>
        ''' A composition with no ComposicoesSGQ row counts as not controlling FVS. Otherwise
        ''' Controlar_Comp is returned converted to Boolean.
        ''' </summary>
        Private Function ServicoControlaFVS(CodServ As String) As Boolean
            Try
                Dim rsCompSGQ As New ComposicoesSGQ()

                rsCompSGQ.LoadByPrimaryKey(CodServ)

                If rsCompSGQ.RowCount = 0 Then
                    Return False
                Else
                    Return rsCompSGQ.Controlar_Comp
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Saves an FVS execution in one thread transaction. Each questionnaire JSON is stored
        ''' first. Then either the AcompExecContrato row and its FVS (acompanhamento &gt; 0) or the
        ''' stand-alone FVS numeroFVS is updated. The first failed result rolls back and is returned
        ''' unchanged. An exception also rolls back and is rethrown. Only a fully successful run
        ''' commits.
        ''' </summary>
        Public Function GravarExecucaoFVS(empresa As Integer,
                                          obra As String,
                                          contrato As Integer,
                                          acompanhamento As Integer,
                                          seConforme As Boolean,
                                          servico As String,
                                          Observacao As String,
                                          questionariosJson As List(Of String),
                                          numeroFVS As Integer,
                                          usuario As String,
                                          Optional possuiAnexo As Boolean = False) As ResultadoExecucao
            ' Taken before Try so that the Catch rolls back this same transaction.
            Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
            Try
                Dim resultado As New ResultadoExecucao() With {
                    .Sucesso = True
                }
                Dim gerAnexo As New GerAnexo()
                ' Every exit below ends the transaction, either with a commit or with a rollback.
                tm.BeginTransaction()

                ' An empty list skips this step. Each result overwrites resultado, and the write
                ' step below replaces it again.
                If questionariosJson.Count > 0 Then
                    For Each questionarioJson As String In questionariosJson
                        resultado = New Questionarios.QuestionarioIntegration().GravarQuestionario(questionarioJson, empresa, True)
                        If (Not resultado.Sucesso) Then
                            tm.RollbackTransaction()
                            Return resultado
                        End If
                    Next
                End If


                ' acompanhamento takes precedence, and numeroFVS is used only when no
                ' AcompExecContrato row is given.
                If acompanhamento > 0 Then
                    resultado = GravarAcompanhamentoFVS(empresa, obra, contrato, acompanhamento, seConforme, servico, Observacao, usuario, possuiAnexo)
                Else
                    resultado = GravarFVSSemAcompamento(numeroFVS, empresa, obra, seConforme, servico, Observacao, usuario)
                End If
                If resultado.Sucesso Then
                    tm.CommitTransaction()
                Else
                    tm.RollbackTransaction()
                End If
                Return resultado
            Catch ex As Exception
                tm.RollbackTransaction()
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Records the verdict on an AcompExecContrato row and on its FVS. Conforming sets
        ''' Status_aec 1 and Porc_aec 100, which drops the row from RetornaServicos. Non-conforming
        ''' sets 0 and leaves Porc_aec as it is. The FVS is then found by the origin key and its
        ''' approval, note, user and date are updated. If it is missing, the result fails and the
        ''' caller rolls back its transaction.
        ''' </summary>
        Private Function GravarAcompanhamentoFVS(empresa As Integer,
                                                 obra As String,
                                                 contrato As Integer,
                                                 acompanhamento As Integer,
                                                 seConforme As Boolean,
                                                 servico As String,
                                                 Observacao As String,
                                                 usuario As String,
                                                 Optional possuiAnexo As Boolean = False) As ResultadoExecucao
            Try
                Dim resultado As New ResultadoExecucao() With {.Sucesso = True}

                Dim rsAcomp As New AcompExecContrato()
                rsAcomp.LoadByPrimaryKey(acompanhamento, contrato, empresa)
                Dim infoAcomp = rsAcomp.GetInfoData()
                ' IIf returns Object, and the 1 or 0 is converted when stored in Status_aec.
                infoAcomp.Status_aec = IIf(seConforme = True, 1, 0)
                If seConforme Then
                    infoAcomp.Porc_aec = 100
                End If

                ' With possuiAnexo, Anexos_aec is set to 4. Without it, the field is left
                ' unchanged.
                If possuiAnexo Then
                    infoAcomp.Anexos_aec = 4
                End If

                ' Writes the changed AcompExecContrato row before the FVS lookup.
                rsAcomp.Alter(infoAcomp)

                Dim chave As String = ""
                ' Same key format as RetornaServicos and RetornaIdentificadorQuest. empresa is an
                ' Integer here but formats the same way as its text form.
                chave = String.Format("ACOMPEXECCONTRATO {0}-{1}-{2}-{3}-{4}", acompanhamento, contrato, servico, obra, empresa)
                Dim num_ContServ As Double
                ' Dbl turns the returned text into a number. "0" (no FVS) becomes 0, which finds
                ' no row below unless a record numbered 0 exists.
                num_ContServ = Dbl(AcompanhamentoPossuiFVS(empresa, obra, servico, chave))
                Using rsControleGeral As New RegistroControleServico
                    ' The key order is service, company, number, obra, as in
                    ' GravarFVSSemAcompamento and ValidarExisteAcompanhamentoFVS.
                    rsControleGeral.LoadByPrimaryKey(servico, empresa, num_ContServ, obra)
                    If rsControleGeral.RowCount > 0 Then
                        'Editar
                        Dim info = rsControleGeral.GetInfoData()
                        info.Aprovado_ContServ = IIf(seConforme = True, 1, 0)
                        info.UsrAlt_ContServ = usuario
                        ' Only the date part is stored, and the time of day is dropped.
                        info.DtAlt_ContServ = Date.Now.Date
                        info.Anotacao_ContServ = Observacao
                        rsControleGeral.Alter(info)
                    Else
                        resultado.AddMensagem("Ficha de Registro Não Encontrada")
                        resultado.Sucesso = False
                        Return resultado
                    End If
                End Using

                Return resultado

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Updates a stand-alone FVS by its full key, setting approval 1 or 0, the note, the user
        ''' and today's date. A missing record gives a failed result instead of an exception, and
        ''' that failure makes GravarExecucaoFVS roll back the questionnaires it has already saved.
        ''' </summary>
        Private Function GravarFVSSemAcompamento(numeroFVS As Integer, empresa As Integer, obra As String, seConforme As Boolean, servico As String, observacao As String, usuario As String) As ResultadoExecucao
            Try
                Dim resultado As New ResultadoExecucao() With {.Sucesso = True}

                Using rsControleGeral As New RegistroControleServico
                    rsControleGeral.LoadByPrimaryKey(servico, empresa, numeroFVS, obra)
                    If rsControleGeral.RowCount > 0 Then
                        Dim info = rsControleGeral.GetInfoData()
                        info.Aprovado_ContServ = IIf(seConforme = True, 1, 0)
                        info.Anotacao_ContServ = observacao
                        info.UsrAlt_ContServ = usuario
                        info.DtAlt_ContServ = Date.Now.Date()
                        rsControleGeral.Alter(info)
                    Else
                        resultado.AddMensagem("Ficha de Registro Não Encontrada")
                        resultado.Sucesso = False
                        Return resultado
                    End If
                End Using

                Return resultado

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' True only when Porc_aec is not null and equals 100 and Status_aec equals
        ''' EnumStatusAcompanhamento.Aprovado. AndAlso stops at the null check, so Porc_aec is not
        ''' read when it is null.
        ''' </summary>
        Public Function SeFvsConcluida(empresa As Integer, contrato As Integer, acompanhamento As Integer) As Boolean
            Try
                Dim rsAcomp As New AcompExecContrato()
                rsAcomp.LoadByPrimaryKey(acompanhamento, contrato, empresa)
                Return Not rsAcomp.IsColumnNull("Porc_aec") AndAlso rsAcomp.Porc_aec = 100 AndAlso rsAcomp.Status_aec = EnumStatusAcompanhamento.Aprovado

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns header data for an FVS, either from an AcompExecContrato row (company, contract,
        ''' number) or from a stand-alone FVS (number, service, company, obra). When both numbers
        ''' are positive, the FVS query is built last and replaces the first. With neither, Nothing
        ''' is returned. Contrato is NULL for stand-alone records.
        ''' </summary>
        Public Function RetornaInformacaoFVS(empresa As Integer, contrato As Integer, acompanhamento As Integer, numeroFVS As Integer, servico As String, obra As String) As InfoFvsDTO
            Try
                Dim strSql As String = ""
                If acompanhamento > 0 Then
                    strSql = String.Format("
                            SELECT Empresas.Desc_emp		AS Empresa,
	                               Obras.cod_obr			AS CodigoObra,	
	                               Obras.descr_obr			AS Obra,
                                   Contratos.Objeto_cont	AS Contrato,
                                   Serv_aec					AS CodigoServico,
                                   Descr_itens				AS DescricaoServico,
                                   Pessoas.cod_pes			AS CodContratado,
                                   Pessoas.nome_pes			AS Contratado
                            FROM   AcompExecContrato
                                   INNER JOIN Contratos
                                        ON  Contratos.Cod_cont = AcompExecContrato.Contrato_aec
                                        AND Contratos.Empresa_cont = AcompExecContrato.Empresa_aec
                                   INNER JOIN Empresas
                                        ON  AcompExecContrato.Empresa_aec = Empresas.Codigo_emp
                                   INNER JOIN Obras
                                        ON  Contratos.Obra_cont = Obras.Cod_obr
                                        AND Contratos.Empresa_cont = Obras.Empresa_obr
                                   INNER JOIN ItensContrato
                                        ON  ItensContrato.Empresa_itens = AcompExecContrato.Empresa_aec
                                        AND ItensContrato.Contrato_itens = AcompExecContrato.Contrato_aec
                                        AND ItensContrato.Item_itens = AcompExecContrato.Item_aec
                                   LEFT JOIN Pessoas
                                        ON  Contratos.CodPes_cont = Pessoas.Cod_pes
                            WHERE  Empresa_aec = {0} AND Contrato_aec = {1} AND Cod_aec = {2}",
                            empresa, contrato, acompanhamento)
                End If

                If numeroFVS > 0 Then
                    strSql = String.Format("  SELECT Empresas.Desc_emp       AS Empresa,
                                   Obras.cod_obr           AS CodigoObra,
                                   Obras.descr_obr         AS Obra,
                                   NULL                    AS Contrato,
                                   CodServico_ContServ     AS CodigoServico,
                                   Composicoes.Descr_comp  AS DescricaoServico,
                                   Pessoas.cod_pes         AS CodContratado,
                                   Pessoas.nome_pes        AS Contratado
                            FROM   RegistroControleServico
                                   INNER JOIN COMPOSICOES
                                        ON  Cod_comp = RegistroControleServico.CodServico_ContServ
                                   INNER JOIN Empresas
                                        ON  RegistroControleServico.Emp_ContServ = Empresas.Codigo_emp
                                   INNER JOIN Obras
                                        ON  RegistroControleServico.Obra_ContServ = Obras.Cod_obr
                                        AND RegistroControleServico.Emp_ContServ = Obras.Empresa_obr
                                   LEFT JOIN Pessoas
                                        ON  RegistroControleServico.CodResp_ContServ = Pessoas.Cod_pes
                            WHERE  Num_ContServ = {0}
                                   AND CodServico_ContServ = '{1}'
                                   AND Emp_ContServ = {2}
                                   AND Obra_ContServ = '{3}' ", numeroFVS, EscaparTextoSql(servico), empresa, EscaparTextoSql(obra))
                End If

                If String.IsNullOrEmpty(strSql) Then
                    Return Nothing
                End If

                ' The Contratos repository only runs the query here, and Using releases it after
                ' the conversion.
                Using rsAux As New Contratos()
                    Return rsAux.ConvertTo(Of InfoFvsDTO)(strSql)
                End Using

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Checks that the target of a save exists: the AcompExecContrato row when acompanhamento
        ''' is positive, otherwise the FVS with the given key when numeroFVs is positive, otherwise
        ''' False. obra and codigoServico matter only in the FVS case.
        ''' </summary>
        Public Function ValidarExisteAcompanhamentoFVS(
                                                      empresa As Integer,
                                                      obra As String,
                                                      acompanhamento As Integer,
                                                      contrato As Integer,
                                                      numeroFVs As Integer,
                                                      codigoServico As String) As Boolean
            Try
                If acompanhamento > 0 Then
                    Using rsAcompExCont As New AcompExecContrato()
                        rsAcompExCont.LoadByPrimaryKey(acompanhamento, contrato, empresa)
                        Return (rsAcompExCont.RowCount > 0)
                    End Using
                ElseIf numeroFVs > 0 Then
                    Using rsRegCont As New RegistroControleServico()
                        rsRegCont.LoadByPrimaryKey(codigoServico, empresa, numeroFVs, obra)
                        Return (rsRegCont.RowCount > 0)
                    End Using
                End If
                Return False


            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Doubles single quotes so the value fits inside a quoted SQL literal, and turns null into
        ''' an empty string. Example: a'b becomes a''b. It adds no quotes of its own, so callers
        ''' wrap the result in '...'.
        ''' </summary>
        Private Shared Function EscaparTextoSql(valor As String) As String
            Return If(valor, "").Replace("'", "''")
        End Function

        ''' <summary>
        ''' Parses single-quoted values separated by commas or whitespace and rebuilds them as an
        ''' SQL IN list. Inside a value, two quotes stand for one. Any other character outside
        ''' quotes, or a missing closing quote, throws ArgumentException. Null or empty input
        ''' returns an empty string.
        ''' </summary>
        Private Shared Function MontarListaTextoSql(lista As String) As String
            Dim itens As New List(Of String)()
            Dim texto As String = If(lista, "")
            Dim i As Integer = 0
            While i < texto.Length
                Dim c As Char = texto(i)
                ' Opens a quoted value, and i moves past the opening quote.
                If c = "'"c Then
                    Dim valor As New System.Text.StringBuilder()
                    i += 1
                    Do
                        If i >= texto.Length Then Throw New ArgumentException("Lista de valores inválida.")
                        If texto(i) = "'"c Then
                            ' A doubled quote adds one quote to the value and skips both
                            ' characters. A single quote ends the value.
                            If i + 1 < texto.Length AndAlso texto(i + 1) = "'"c Then
                                valor.Append("'"c)
                                i += 2
                            Else
                                i += 1
                                Exit Do
                            End If
                        Else
                            valor.Append(texto(i))
                            i += 1
                        End If
                    Loop
                    ' Each value is escaped and quoted again, so '1|A',  'x''y' yields
                    ' '1|A','x''y' whatever spacing separated the items.
                    itens.Add("'" & valor.ToString().Replace("'", "''") & "'")
                ElseIf c = ","c OrElse Char.IsWhiteSpace(c) Then
                    i += 1
                Else
                    Throw New ArgumentException("Lista de valores inválida.")
                End If
            End While
            ' Items are joined without spaces.
            Return String.Join(",", itens)
        End Function

    End Class
End Namespace
