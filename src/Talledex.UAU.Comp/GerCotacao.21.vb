' Builds and runs the quotation queries behind the mobile approval screens, and adds helpers that
' turn quotation type codes into labels or into the service and material groups. The list query is
' built in stages. MontaListaEmpresasUsuario produces the approval key list.
' MontaConsultaCotacoesMob unions two variants from MontarConsultaCotacaoMob and groups them.
' ConsultaCotacoesMob wraps that SQL in TOP 50, loads it into CotacaoDTO objects, filters them
' through FiltroCotacao, sorts them and converts them to a DataSet. ContaCotacoesMob reuses the
' same SQL to count rows. Option Strict Off allows the late-bound assignments in MontaCotacaoDTO
' and the implicit narrowing of Tipo_cot into Byte.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text

Partial Public Class GerCotacao

       ''' <summary>
       ''' Converts the order type into its matching quotation type code with DeParaPedidoCotacao.
       ''' It succeeds only when that code equals tipoCot. For example, with tipoCot 2 and a mapped
       ''' order type of 0, it fails with a message naming both kinds.
       ''' </summary>
       Public Function ValidarInsercaoDePedidoNaCotacao(tipoCot As Integer, tipoPedido As Integer) As ResultadoExecucao
           Dim resultado As New ResultadoExecucao
           Dim gerPedido As New GerPedidos

           Try
               Dim tp As Integer = gerPedido.DeParaPedidoCotacao(tipoPedido)

               resultado.Sucesso = True

               ' On a mismatch, the message labels come from RetornaNomenclaturaCotacao. That call
               ' throws for a tipoCot outside 0–13, and the exception goes up to the caller
               ' instead of producing a message.
               If (tp <> tipoCot) Then
                   resultado.Sucesso = False
                   resultado.Mensagem = String.Format("Está é uma cotação de {0}. {1}" &
                       "O item que está tentando inserir é um item de {2} !", RetornaNomenclaturaCotacao(tipoCot), vbNewLine,
                                                      gerPedido.RetornaNomenclaturaPedido(tipoPedido))
               End If
               Return resultado

           Catch ex As Exception
               ' Rethrows the exception unchanged, so the caller gets the original exception and
               ' stack trace.
               Throw
           End Try

       End Function

       ''' <summary>
       ''' Looks up the label for a quotation type code in a dictionary that is rebuilt on each
       ''' call. An unknown code, such as 14 or -1, makes the indexer throw KeyNotFoundException,
       ''' which is rethrown. The wording here differs from the labels that MontaTipoResult produces
       ''' in SQL for the same codes.
       ''' </summary>
       Public Function RetornaNomenclaturaCotacao(tipoCot As Integer) As String
           Try

               Return New Dictionary(Of Integer, String) From {
                   {0, "Material Regular"},
                   {1, "Material adiant. contrato"},
                   {2, "Serviço regular"},
                   {3, "Patrimônio"},
                   {4, "Material contrato"},
                   {5, "Material emergencial"},
                   {6, "Manutenção de patrimônio"},
                   {7, "Material regularização"},
                   {8, "Material complemento"},
                   {9, "Serviço emergencial"},
                   {10, "Serviço regularização"},
                   {11, "Serviço complemento"},
                   {12, "Serviço adiant. contrato"},
                   {13, "Serviço contrato"}
               }(tipoCot)

           Catch ex As Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Returns the lowest delivery number recorded for one company, quotation, supplier and
       ''' payment condition, and falls back to 1.
       ''' </summary>
       Public Function RetornarNumEntregaInicialPorChave(empresa As Integer, codFornecedor As Integer, numCot As Integer, numCondPag As Integer) As Integer

           Dim numEntInicial As Integer = 1

           Dim repoEntregas As New Entrega

           Try

               ' ISNULL(MIN(...),0) makes the query return a single row even when nothing matches,
               ' with 0 in that case. The integer keys are formatted straight into the text, with
               ' numCot in {1} and codFornecedor in {2}.
               Dim sql = String.Format("SELECT ISNULL(MIN(Num_ent),0) As NunEntrega FROM Entrega
	                                    WHERE Empresa_ent = {0}
		                                    AND NumCot_ent = {1}
		                                    AND CodForn_ent = {2}
		                                    AND CondPag_ent = {3}", empresa, numCot, codFornecedor, numCondPag)

               repoEntregas.loadDefaultView(sql)

               If repoEntregas.RowCount > 0 Then
                   ' The column value passes through Dbl and then CInt before it is stored.
                   numEntInicial = CInt(Dbl(repoEntregas.GetColumn("NunEntrega")))
                   ' Turns the "no delivery" 0 into 1. For example, if deliveries 3 and 5 exist
                   ' the result is 3, and if none exist the result is 1.
                   numEntInicial = If(numEntInicial = 0, 1, numEntInicial)
               End If

               Return numEntInicial

           Catch ex As Exception
               Throw
           End Try

       End Function

       ''' <summary>
       ''' Entry point for the mobile pending-quotation list. The returned DataSet is empty, with no
       ''' tables, when the query or the filter leaves no quotations.
       ''' </summary>
       Public Function ConsultaCotacoesMob(usuario As String,
                                       Optional limit As Integer = 10,
                                       Optional row As Integer = 0,
                                       Optional whereClausule As String = "",
                                       Optional departamento As String = "",
                                       Optional cargo As String = "",
                                       Optional permiteAprovForaSequencia As Boolean = False,
                                       Optional empresa As Integer = -1,
                                       Optional numCotacao As Integer = -1) As DataSet

           Dim listaCotacao As New List(Of CotacaoDTO)
           Dim ds As New DataSet
           ' The outer select has no ORDER BY, so the server decides which 50 grouped rows come
           ' back. Ordering by date happens later, in memory, after filtering.
           Dim consulta As String = String.Format("SELECT TOP 50 * FROM ({0}) As CONSULTA", MontaConsultaCotacoesMob(usuario,
                                                                                                      empresa,
                                                                                                      numCotacao))

           ' The caller's condition is appended as raw SQL to the outer select. It can therefore
           ' use the grouped column names, such as CodEmpresa and DataCotacao, and it is applied
           ' before TOP 50 picks rows.
           If whereClausule <> String.Empty Then
               consulta = String.Format("{0} {1} WHERE {2}", consulta, vbNewLine, whereClausule)
           End If

           listaCotacao = New Cotacao().ToList(Of CotacaoDTO)(consulta)

           If listaCotacao.Count > 0 Then

               ' A limit of 0 or less means no cap. For example, limit 0 with 37 loaded quotations
               ' passes 37 to the filter.
               Dim filtro As New FiltroCotacao(listaCotacao, usuario,
                                               IIf(limit > 0, limit, listaCotacao.Count),
                                               departamento, cargo, permiteAprovForaSequencia)

               filtro.FiltraCotacao()

               ' The filtered list is read before Dispose is called on the filter.
               listaCotacao = filtro.CotacoesValidas

               filtro.Dispose()

               If listaCotacao.Count > 0 Then
                   ' Sorts newest first by DataCotacao, so the DataSet rows follow quotation date
                   ' regardless of the order the database returned.
                   listaCotacao = (From item In listaCotacao
                                  Order By item.DataCotacao Descending).ToList

                   ds = (New DataSetConverter).ListToDataSet(Of CotacaoDTO)(listaCotacao)

               End If

           End If

           Return ds

       End Function

       ''' <summary>
       ''' Builds the grouped SQL for the pending-quotation list. It is used directly by
       ''' ContaCotacoesMob and, wrapped in TOP 50, by ConsultaCotacoesMob.
       ''' </summary>
       Public Function MontaConsultaCotacoesMob(usuario As String,
                                             Optional empresa As Integer = -1,
                                             Optional numCotacao As Integer = -1,
                                             Optional empresaObra As String = "",
                                             Optional empresas As List(Of Integer) = Nothing,
                                             Optional tipoConsulta As EnTipoConsultaAprovacao = EnTipoConsultaAprovacao.Pendentes) As String

           Dim strFiltroEmpresas As String = String.Empty

           Dim sql As New StringBuilder

           Dim confGer As New GerConfiguracoesUAU

           Try

               ' This comma-separated approval key list is used only by variant 1 of
               ' MontarConsultaCotacaoMob. Variant 2 ignores it.
               strFiltroEmpresas = MontaListaEmpresasUsuario(usuario, tipoConsulta)

               With sql
                   .AppendLine("SELECT CodCotacaoGeral,")
                   .AppendLine("CodCotacao, ")
                   .AppendLine("Empresa,")
                   .AppendLine("CodEmpresa, ")
                   .AppendLine("DescricaoCotacao,")
                   .AppendLine("CodTipo, ")
                   .AppendLine("Tipo,")
                   .AppendLine("DataCotacao, ")
                   .AppendLine("HistLanc_cot,")
                   .AppendLine("HistLancPago_cot, ")
                   .AppendLine("CotacaoFiltro,")
                   .AppendLine("Config,")
                   .AppendLine("ObraCotacao,")
                   ' The inner variants are grouped on more columns than this outer select keeps
                   ' (Row, ConfirmacaoSmlAuto, Aprovada_Sml). The outer GROUP BY therefore merges
                   ' rows that agree on the listed columns and adds up their simulation counts.
                   .AppendLine("SUM(QuantidadeSimulacao) As QuantidadeSimulacao")
                   .AppendLine("FROM (")
                   .AppendLine(MontarConsultaCotacaoMob(strFiltroEmpresas, 1, usuario, empresa, numCotacao, empresaObra, empresas, tipoConsulta))
                   ' UNION, not UNION ALL, drops rows that the two variants produce identically
                   ' before the outer grouping runs.
                   .AppendLine("UNION")
                   .AppendLine(MontarConsultaCotacaoMob(strFiltroEmpresas, 2, usuario, empresa, numCotacao, empresaObra, empresas, tipoConsulta))
                   .AppendLine(") AS Filtrada")

                   .AppendLine("GROUP BY  CodCotacaoGeral,")
                   .AppendLine("CodCotacao,")
                   .AppendLine("empresa,")
                   .AppendLine("CodEmpresa,")
                   .AppendLine("DescricaoCotacao,")
                   .AppendLine("CodTipo,")
                   .AppendLine("Tipo,")
                   .AppendLine("DataCotacao,")
                   .AppendLine("HistLanc_cot,")
                   .AppendLine("HistLancPago_cot,")
                   .AppendLine("CotacaoFiltro,")
                   .AppendLine("Config,")
                   .AppendLine("ObraCotacao")

               End With

               ' Assigning to the function name sets the return value.
               MontaConsultaCotacoesMob = sql.ToString

           Catch ex As Exception
               Throw
           End Try

       End Function

       ''' <summary>
       ''' Builds one branch of the union. numConsulta 2 keeps quotations with no approved
       ''' simulation in their company. Any other value keeps only simulations whose company,
       ''' quotation and simulation number appear among the keys parsed from listaPodeAprovar.
       ''' </summary>
       Public Function MontarConsultaCotacaoMob(listaPodeAprovar As String,
                                             numConsulta As Integer,
                                             usuario As String,
                                             Optional empresa As Integer = -1,
                                             Optional numCotacao As Integer = -1,
                                             Optional empresaObra As String = "",
                                             Optional empresas As List(Of Integer) = Nothing,
                                             Optional tipoConsulta As EnTipoConsultaAprovacao = EnTipoConsultaAprovacao.Pendentes) As String

           Dim sql As New StringBuilder

           With sql
               ' Rows are numbered by date separately inside each variant. The "Row" column read
               ' by MontaCotacaoDTO comes from this numbering.
               .AppendLine(" SELECT *, ROW_NUMBER() OVER(ORDER  BY DataCotacao DESC) AS Row")
               .AppendLine(" FROM   (")
               .AppendLine("   SELECT ")
               .AppendLine("       Num_CotG AS CodCotacaoGeral,")
               .AppendLine("       Num_cot AS CodCotacao,")
               .AppendLine("       Desc_emp AS Empresa,")
               .AppendLine("       Codigo_emp AS CodEmpresa,")
               .AppendLine("       Descricao_cot AS DescricaoCotacao,")
               .AppendLine("       Tipo_cot AS CodTipo,")
               .AppendLine("       " & MontaTipoResult() & ",")
               .AppendLine("       Data_cot AS DataCotacao,")
               .AppendLine("       Cotacao.HistLanc_cot,")
               .AppendLine("       Cotacao.HistLancPago_cot,")
               ' Coalesce keeps the label from turning null when there is no description. For
               ' example, quotation 15 with a null description gives "Cotação 15 - ".
               .AppendLine("       'Cotação ' + cast(Num_cot AS VARCHAR) + ' - ' + Coalesce(Descricao_cot, '') AS CotacaoFiltro,")
               ' Config is 1 only when the company's WHistoricoContabil setting matches 'Sim'. It
               ' is 0 when the setting is missing, because of the LEFT JOIN, or has any other
               ' value.
               .AppendLine("       CASE WHEN ConfigEmpresas.Valor_cfg LIKE 'Sim' THEN 1 ELSE 0 END AS Config,")
               ' Simulations are counted per group. Because Aprovada_Sml is in the GROUP BY,
               ' approved and unapproved simulations of the same quotation land on separate rows.
               .AppendLine("       ObraCotacao, COUNT(Simulacoes.Numero_Sml) AS QuantidadeSimulacao,")
               .AppendLine("       AprovacaoAuto.ConfirmacaoSmlAuto,")
               .AppendLine("       Aprovada_Sml")
               .AppendLine("   FROM   Cotacao")
               .AppendLine("       INNER JOIN Simulacoes")
               .AppendLine("           ON  Simulacoes.Empresa_sml = Cotacao.Empresa_cot")
               .AppendLine("           AND Simulacoes.NumCot_sml = Cotacao.Num_cot")

               If numConsulta = 2 Then
                   ' This AND extends the ON clause of the Simulacoes join. It removes every
                   ' simulation of a quotation that already has an approved simulation in the same
                   ' company.
                   .AppendLine("   AND Cotacao.Num_cot Not In (")
                   .AppendLine("       SELECT s2.NumCot_sml")
                   .AppendLine("       FROM Simulacoes s2")
                   .AppendLine("       WHERE s2.Empresa_sml = Cotacao.Empresa_cot")
                   .AppendLine("         AND s2.Aprovada_Sml = 1)")
               Else
                   .AppendLine("       INNER JOIN (")
                   ' Single quotes are doubled so the key list stays inside the string literal
                   ' passed to fn_ListChaveAprovacao, which splits it on commas.
                   .AppendLine("           SELECT * FROM   dbo.fn_ListChaveAprovacao('" & Replace(listaPodeAprovar, "'", "''") & "', ',')")
                   .AppendLine("       ) As ChavesSim")
                   .AppendLine("           ON  Simulacoes.Empresa_sml = ChavesSim.Empresa")
                   .AppendLine("           AND Simulacoes.NumCot_sml = ChavesSim.CodChave1")
                   .AppendLine("           AND Simulacoes.Numero_Sml = ChavesSim.CodChave2")
               End If

               ' The optional company/works filter keeps only quotations whose company appears in
               ' the list parsed by fn_ListEmpObr.
               If empresaObra <> "" Then
                   .AppendLine("INNER Join(")
                   .AppendLine("Select *")
                   .AppendLine("From fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "', ',')")
                   .AppendLine(" ) As EmpObr On  Cotacao.Empresa_cot = EmpObr.Empresa")
               End If

               .AppendLine("       INNER JOIN Empresas AS Empresas")
               .AppendLine("           ON  Cotacao.Empresa_cot = Empresas.Codigo_emp")
               ' LEFT JOINs keep quotations that have no general quotation or no
               ' WHistoricoContabil setting.
               .AppendLine("       LEFT JOIN CotacaoGeral AS CotacaoGeral")
               .AppendLine("           ON  Cotacao.NumCotG_cot = CotacaoGeral.Num_CotG")
               .AppendLine("       LEFT JOIN ConfigEmpresas AS ConfigEmpresas")
               .AppendLine("           ON ConfigEmpresas.CodEmp_cfg = Empresas.Codigo_emp")
               .AppendLine("           AND ConfigEmpresas.Configuracao_cfg = 'WHistoricoContabil'")

               ' Joins the works codes of the quotation's material and service items into one
               ' string with FOR XML PATH(''). UNION removes repeated codes. Each code is followed
               ' by ", ", so works A1 and B2 give something like "A1, B2, " in no guaranteed
               ' order, and XML-special characters come out escaped.
               .AppendLine("       OUTER APPLY (")
               .AppendLine("       SELECT PedidoSimulacao.ObraCotacao")
               .AppendLine("         FROM (SELECT (SELECT ObraCot + ', ' AS 'text()'")
               .AppendLine("                         FROM (SELECT Empresa_temp AS EmpresaPed,Cotacao_temp AS  CotacaoPed ,ItensCot_temp.Obra_temp AS  ObraCot")
               .AppendLine("                                 FROM ItensCot_temp ")
               .AppendLine("                               UNION  ")
               .AppendLine("                               SELECT Empresa_ServTemp AS EmpresaPed, Cotacao_ServTemp AS CotacaoPed , Obra_ServTemp AS  ObraCot")
               .AppendLine("                                 FROM ItensCotServ_temp) AS PedidoSimulacao")
               .AppendLine("                        WHERE PedidoSimulacao.EmpresaPed =  Empresa_cot")
               .AppendLine("                          AND PedidoSimulacao.CotacaoPed = Num_cot")
               .AppendLine("                        FOR XML PATH('')) AS ObraCotacao) AS PedidoSimulacao) AS PedidoSimulacao")
               ' ConfirmacaoSmlAuto is 1 when at least one service item of this simulation belongs
               ' to a works whose NumAprovSimulacao_oa is 0. It is also 1 when the works has no
               ' such approval row and the company's WConfCotacao setting is 0. Otherwise it is 0.
               ' Only service items are examined.
               .AppendLine(" OUTER APPLY (SELECT  CASE WHEN COUNT(*) = 0 THEN 0 ELSE 1 END AS ConfirmacaoSmlAuto
						                     FROM (SELECT DISTINCT Empresa_ServTemp,Cotacao_ServTemp,Obra_ServTemp
								                      FROM ItensCotServ_temp
									                     INNER JOIN ItensSimuladosServ AS iss
										                     ON ItensCotServ_temp.Empresa_ServTemp = iss.Empresa_SimServ
										                     AND ItensCotServ_temp.Cotacao_ServTemp = iss.Cotacao_SimServ
										                     AND ItensCotServ_temp.Serv_ServTemp = iss.Serv_SimServ
									                     OUTER APPLY (SELECT
											                     oa.NumAprovSimulacao_oa
										                     FROM ObraAprovacoes AS oa
										                     WHERE oa.Empresa_oa = Empresa_ServTemp
										                     AND oa.Obra_oa = Obra_ServTemp
										                     AND oa.NumAprovSimulacao_oa >= 0) ObraAprov
									                     OUTER APPLY (SELECT
											                     ce.Valor_cfg
										                     FROM ConfigEmpresas AS ce
										                     WHERE ce.CodEmp_cfg = Empresa_ServTemp
										                     AND ce.Configuracao_cfg = 'WConfCotacao'
										                     AND ce.Valor_cfg >= 0) ConfigEmp
									                     WHERE Empresa_ServTemp = Simulacoes.Empresa_sml
									                     AND Cotacao_ServTemp = Simulacoes.NumCot_sml
									                     AND iss.NumSimu_SimServ = Simulacoes.Numero_Sml
									                     AND (ObraAprov.NumAprovSimulacao_oa = 0
									                     OR (ConfigEmp.Valor_cfg = 0
									                     AND ObraAprov.NumAprovSimulacao_oa IS NULL))) AS AprovacaoAuto) AS AprovacaoAuto ")

               ' Grouping also on ObraCotacao, ConfirmacaoSmlAuto and Aprovada_Sml means one
               ' quotation can yield several rows here. The outer query in
               ' MontaConsultaCotacoesMob regroups them.
               .AppendLine("   GROUP BY Num_CotG, ")
               .AppendLine("       Num_cot, ")
               .AppendLine("       Desc_emp, ")
               .AppendLine("       Codigo_emp, ")
               .AppendLine("       Descricao_cot, ")
               .AppendLine("       Tipo_cot, ")
               .AppendLine("       Data_cot, ")
               .AppendLine("       HistLanc_cot, ")
               .AppendLine("       HistLancPago_cot, ")
               .AppendLine("       ConfigEmpresas.Valor_cfg,")
               .AppendLine("       ObraCotacao,")
               .AppendLine("       AprovacaoAuto.ConfirmacaoSmlAuto,")
               .AppendLine("       Aprovada_Sml ")

               .AppendLine(" ) As CotacaoMob")
               ' Companies with Config = 1 show a quotation only when both accounting history
               ' fields are filled. Companies with Config = 0 show it regardless.
               .AppendLine("   WHERE  ((CotacaoMob.Config = 1 And ISNULL(CotacaoMob.HistLanc_cot,'') <> '' AND ISNULL(CotacaoMob.HistLancPago_cot,'') <> '') ")
               .AppendLine("   Or CotacaoMob.Config = 0 )")

               ' Except for PendentesNaEstrutura, this drops quotations the user has already acted
               ' on in AprovacaoSimulacao for the same company, so they do not reappear as pending
               ' for that user.
               If tipoConsulta <> EnTipoConsultaAprovacao.PendentesNaEstrutura Then

                   .AppendLine("   And CotacaoMob.CodCotacao Not In ( Select aps1.NumCot_apsim FROM  AprovacaoSimulacao aps1 WHERE aps1.Empresa_apsim = CotacaoMob.CodEmpresa And aps1.NumCot_apsim = CotacaoMob.CodCotacao  ")
                   .AppendLine(String.Format(" And aps1.UsrAprov_apsim = '{0}') ", Replace(usuario, "'", "''")))
               End If

               ' A single company filter applies only when no company list was given. The default
               ' of -1, like any value of 0 or less, means no company filter.
               If empresa > 0 And empresas Is Nothing Then
                   .AppendLine(String.Format("   And CodEmpresa = {0}", empresa))
               End If

               ' A company list takes precedence over empresa and is joined as a comma-separated
               ' IN list.
               If empresas IsNot Nothing Then
                   .AppendLine(String.Format("   And CodEmpresa IN ({0})", String.Join(",", empresas.ToArray)))
               End If

               If numCotacao > 0 Then
                   .AppendLine(String.Format("   And CodCotacao = {0}", numCotacao))
               End If

           End With

           Return sql.ToString()

       End Function

       ''' <summary>
       ''' Collects the distinct companies in which the user has works. For example, rows 1 and 3
       ''' become "1,3", and no rows leave an empty string. The result of
       ''' CriarListaAprovacaoPendentes for approval type "3" is returned as the key list that
       ''' MontaConsultaCotacoesMob hands to variant 1.
       ''' </summary>
       Public Function MontaListaEmpresasUsuario(user As String, Optional tipoConsulta As EnTipoConsultaAprovacao = EnTipoConsultaAprovacao.Pendentes) As String

           Dim Empresas As String = ""

           Dim _usrObras As New ObrUsr

           Dim _aprovacoesPendentes As New GerAprovacoesPendentes

           Dim sql As New StringBuilder

           _aprovacoesPendentes.TipoAprovacao = "3"
           _aprovacoesPendentes.UsrLogin = user

           With sql
               .AppendLine("SELECT DISTINCT Emp_uo ")
               .AppendLine("FROM   ObrUsr ")
               .AppendLine(String.Format("WHERE  Usr_uo = '{0}'", Replace(user, "'", "''")))
           End With

           Dim rs As UAUrecordset = _usrObras.LoadSqlRecordset(sql.ToString)

           While Not rs.EOF

               Empresas &= rs.Fields("Emp_uo").Value.ToString & ","

               rs.MoveNext()
           End While

           If Empresas <> "" Then
               ' Removes the trailing comma added by the loop. The check is needed because
               ' Remove(-1) would throw on an empty string.
               Empresas = Empresas.Remove(Empresas.Length - 1)
           End If

           _aprovacoesPendentes.ListaEmpresas = Empresas

           Return _aprovacoesPendentes.CriarListaAprovacaoPendentes(tipoConsulta)

       End Function

       ''' <summary>
       ''' Builds the SQL CASE that adds the Tipo text column. It is shared by
       ''' MontarConsultaCotacaoMob and ConsultaCotacaoPorCotacaoGeral, and a Tipo_cot outside 0–13
       ''' yields NULL.
       ''' </summary>
       Public Function MontaTipoResult() As String

           Dim sqlTipo As New StringBuilder

           With sqlTipo

               .AppendLine(" CASE")
               .AppendLine("   WHEN Tipo_cot = 0 THEN 'Cotação de material'")
               .AppendLine("   WHEN Tipo_cot = 1 THEN 'Adiantamento de contrato'")
               .AppendLine("   WHEN Tipo_cot = 2 THEN 'Cotação de serviço'")
               .AppendLine("   WHEN Tipo_cot = 3 THEN 'Cotação de patrimônio'")
               .AppendLine("   WHEN Tipo_cot = 4 THEN 'Contrato de material'")
               .AppendLine("   WHEN Tipo_cot = 5 THEN 'Cotação emergencial'")
               .AppendLine("   WHEN Tipo_cot = 6 THEN 'Cotação manutenção de patrimônio'")
               .AppendLine("   WHEN Tipo_cot = 7 THEN 'Cotação regularização'")
               .AppendLine("   WHEN Tipo_cot = 8 THEN 'Cotação complemento'")
               .AppendLine("   WHEN Tipo_cot = 9 THEN 'Cotação serviço emergencial'")
               .AppendLine("   WHEN Tipo_cot = 10 THEN 'Cotação serviço regularização'")
               .AppendLine("   WHEN Tipo_cot = 11 THEN 'Cotação serviço complemento'")
               .AppendLine("   WHEN Tipo_cot = 12 THEN 'Cotação serviço adiant. contrato'")
               .AppendLine("   WHEN Tipo_cot = 13 THEN 'Contrato de serviço'")
               .AppendLine(" END AS Tipo")
           End With

           Return sqlTipo.ToString
       End Function

       ''' <summary>
       ''' Loads the quotations that belong to one general quotation. The inner join to Simulacoes
       ''' keeps only quotations with at least one simulation, and the GROUP BY collapses them to
       ''' one row per quotation.
       ''' </summary>
       Public Function ConsultaCotacaoPorCotacaoGeral(ByVal usuario As String, ByVal codCotacaoGeral As Integer) As Cotacao

           Dim CotacaoGeral As New Cotacao
           Dim sql As New StringBuilder

           Dim geraprov As New GerAprovacoesPendentes

           With sql

               .AppendLine("SELECT NumCotG_cot AS NumCotGeral, ")
               .AppendLine("       Num_cot AS NumCotacao, ")
               .AppendLine("       Desc_emp AS DescEmpresa, ")
               .AppendLine("       Empresa_cot AS CodigoEmp, ")
               .AppendLine("       Descricao_cot AS Descricao, ")
               .AppendLine("       Tipo_cot AS CodTipo, ")
               .AppendLine("       " & MontaTipoResult() & ", ")
               .AppendLine("       Data_cot AS DataCotacao")
               .AppendLine("FROM   Cotacao ")
               .AppendLine("       INNER JOIN Simulacoes ")
               .AppendLine("            ON  Simulacoes.Empresa_sml = Cotacao.Empresa_cot ")
               .AppendLine("            AND Simulacoes.NumCot_sml = Cotacao.Num_cot ")
               .AppendLine("       INNER JOIN Empresas ")
               .AppendLine("            ON  Empresa_cot = Codigo_emp ")
               ' The integer code is concatenated straight into the WHERE clause.
               .AppendLine("WHERE  NumCotG_cot = " & codCotacaoGeral)
               .AppendLine("GROUP BY NumCotG_cot, ")
               .AppendLine("       Num_cot, ")
               .AppendLine("       Desc_emp, ")
               .AppendLine("       Empresa_cot, ")
               .AppendLine("       Descricao_cot, ")
               .AppendLine("       Tipo_cot, ")
               .AppendLine("       Data_cot")

           End With


           CotacaoGeral.loadDefaultView(sql.ToString)

           Return CotacaoGeral


       End Function

       ''' <summary>
       ''' dto is typed Object, so the assignments are late-bound under Option Strict Off. A
       ''' misspelled or missing property, or a bad conversion, fails only at run time. The
       ''' recordset must carry every column named here, including Row.
       ''' </summary>
       Private Function MontaCotacaoDTO(RsCotacao As UAUrecordset) As CotacaoDTO
           Dim dto As Object = New CotacaoDTO


           With dto
               .Row = ValidaValorCampo(RsCotacao.Fields("Row").Value)
               .CodCotacao = ValidaValorCampo(RsCotacao.Fields("CodCotacao").Value)
               .CodCotacaoGeral = ValidaValorCampo(RsCotacao.Fields("CodCotacaoGeral").Value)
               .Empresa = ValidaValorCampo(RsCotacao.Fields("Empresa").Value)
               .CodEmpresa = ValidaValorCampo(RsCotacao.Fields("CodEmpresa").Value)
               .DescricaoCotacao = ValidaValorCampo(RsCotacao.Fields("DescricaoCotacao").Value)
               .Tipo = ValidaValorCampo(RsCotacao.Fields("Tipo").Value)
               .CodTipo = ValidaValorCampo(RsCotacao.Fields("CodTipo").Value)
               .DataCotacao = ValidaValorCampo(RsCotacao.Fields("DataCotacao").Value)
           End With

           Return dto

       End Function


       ''' <summary>
       ''' Turns DBNull into Nothing and returns any other value unchanged. When Nothing is assigned
       ''' to a value-typed property, that property gets its default value, such as 0 or the minimum
       ''' date.
       ''' </summary>
       Private Function ValidaValorCampo(ByVal Campo As Object) As Object
           Try

               If Not IsDBNull(Campo) = True Then

                   Return Campo

               Else

                   Return Nothing

               End If

           Catch ex As Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Service quotation codes are 2 and 9–13. For example, 9 gives True and 0 gives False.
       ''' CByte throws OverflowException for a negative code or one above 255, and the exception is
       ''' rethrown.
       ''' </summary>
       Public Function CotacaoServico(tipoCot As Integer) As Boolean
           Try

               Return (New Byte() {2, 9, 10, 11, 12, 13}).Contains(CByte(tipoCot))

           Catch ex As Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Returns False both when the quotation is not found and when it is a material type.
       ''' </summary>
       Public Function ValidarCotacaoServicoPorEmpresaCotacao(empresa As Integer, cotacao As Integer) As Boolean
           Dim validacao As Boolean = False
           Dim repo As Cotacao

           Try

               repo = ConsultarCotacaoPorChave(empresa, cotacao)


               If repo.RowCount > 0 Then
                   ' CotacaoServico is called on a new instance. That method reads no instance
                   ' state, so the result is the same as calling it on this one.
                   validacao = New GerCotacao().CotacaoServico(repo.Tipo_cot)
               End If

               Return validacao

           Catch ex As Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Returns 0 when the quotation is not found. Callers cannot tell that case apart from a
       ''' real type 0 ("Material Regular").
       ''' </summary>
       Public Function RetornarTipoCotacaoPorEmpresaCotacao(empresa As Integer, cotacao As Integer) As Byte
           Dim repo As Cotacao
           Dim tipoCot As Byte

           Try
               repo = ConsultarCotacaoPorChave(empresa, cotacao)

               If repo.RowCount > 0 Then
                   tipoCot = repo.Tipo_cot
               End If

               Return tipoCot

           Catch ex As Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Material codes are 0, 1 and 3–8. Together with the service set in CotacaoServico they
       ''' cover 0–13 with no overlap, so each known code is exactly one of the two. Any other
       ''' number is False in both.
       ''' </summary>
       Public Function CotacaoMaterial(tipoCotacao As Integer) As Boolean

           Try
               Select Case tipoCotacao
                   Case 0, 1, 3, 4, 5, 6, 7, 8
                       Return True

               End Select

               Return False

           Catch ex As Exception
               Throw
           End Try

       End Function

       ''' <summary>
       ''' Counts the grouped rows of the default query, with no company or quotation filter and the
       ''' Pendentes mode. The count is taken before FiltroCotacao runs and without TOP 50, so it
       ''' can differ from the number of rows ConsultaCotacoesMob returns.
       ''' </summary>
       Public Function ContaCotacoesMob(usuario As String) As Cotacao

           Dim repCotacao As New Cotacao

           Try

               Dim consulta As String = MontaConsultaCotacoesMob(usuario)

               consulta = "SELECT COUNT(*) AS Quantidade FROM (" & consulta.ToString & ") As CONSULTA"

               repCotacao.loadDefaultView(consulta)

               Return repCotacao

           Catch ex As Exception
               Throw
           End Try

       End Function


   End Class
