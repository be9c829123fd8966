' Builds and runs a single SQL Server query that returns report rows for the CAT records whose
' numbers arrive as one comma-separated string. The input is first reduced to the pieces that
' parse as Long, and only those pieces are placed in the final IN filter. The query starts from
' CAT and joins the worker, the employer of the accident month, the accident location, the doctor,
' the eSocial code tables, and the confirmed event with the event it rectifies. The repository
' runs the resulting text and returns the recordset to the caller unchanged.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.ComponentModel.DataAnnotations
Imports Talledex.UAU.Pessoas.Services
Imports System.ServiceModel
Imports UAU.Dal.Interfaces
Imports Newtonsoft.Json

Partial Public Class GerCat

#Region "Funções para Declaração"

    ''' <summary>
    ''' Takes text such as "12, abc ,7" and returns one recordset row for each distinct set of
    ''' selected values found for CAT numbers 12 and 7; "abc" is dropped before the SQL is built.
    ''' </summary>
    Public Function ConsultaCATRelatorio(numerosCATs As String) As UAUADODB.Recordset

        Dim sSQL As New System.Text.StringBuilder
        ' The repository instance is used only at the end, to execute the finished SQL text.
        Dim catRepositorio As New Talledex.UAU.Repositorio.CAT

        ' If() turns Nothing into an empty string, so a Nothing argument behaves like "". The text
        ' is split on commas, each piece is trimmed, and only pieces that parse as Long are kept,
        ' so "12, x ,007" becomes "12,007". Only integer literals and commas reach the IN list.
        Dim numerosCATsValidos As String = String.Join(",", If(numerosCATs, String.Empty).Split(","c).Select(Function(numero) numero.Trim()).Where(Function(numero)
                                                                                                                                                   Dim valor As Long
                                                                                                                                                   ' The parsed value is discarded; only the success
                                                                                                                                                   ' flag decides whether the piece is kept.
                                                                                                                                                   Return Long.TryParse(numero, valor)
                                                                                                                                               End Function))

        Try
            With sSQL
                ' DISTINCT collapses rows that the one-to-many joins below would repeat with
                ' identical selected values.
                .AppendLine("   SELECT DISTINCT")
                .AppendLine("       CAT.Num_cat,")
                .AppendLine("       CAT.CatEmitida_cat,")
                .AppendLine("       CAT.DataAcidente_Cat,")
                ' The hour columns hold minute counts. DATEADD from day 0 followed by style 108
                ' and a VARCHAR(5) cut gives hh:mm, so 570 becomes 09:30. A count of 1500 wraps to
                ' 01:00.
                .AppendLine("       CONVERT(VARCHAR(5),DATEADD(MINUTE,CAT.HoraAcidente_cat,0),108)  AS HoraAcidente_cat,")
                .AppendLine("       CONVERT(VARCHAR(5),DATEADD(MINUTE,CAT.HoraTrabAntes_cat,0),108)  AS HoraTrabAntes_cat,")
                .AppendLine("       CONVERT(VARCHAR(5),DATEADD(MINUTE,CAT.HoraAtendAtestado_cat,0),108)  AS HoraAtendAtestado_cat,")
                .AppendLine("       CAT.Tipo_cat,")
                .AppendLine("       CAT.TipoLocalAcid_cat,")
                .AppendLine("       CAT.IndAfastamento_cat,")
                .AppendLine("       CAT.ObservEmitente_cat,")
                .AppendLine("       CAT.DescLocalAcid_cat,")
                ' With '+' concatenation, SQL Server yields NULL when either side is NULL, so a
                ' CAT with no matching Nacao row gets a NULL pais column. The same applies to the
                ' other code-dash-description columns.
                .AppendLine("       CAT.CodPais_Cat + '-' + Nacao.descricao_tes AS pais,")
                ' LEFT limits the description part to 200 characters; the code and the dash come
                ' before it and are not cut.
                .AppendLine("       CAT.CodParteAtingida_Cat + '-' + LEFT(ParteAtingida.Descricao_tes,200) AS CodParteAtingida_Cat,")
                .AppendLine("       CAT.CodAgenteCausador_Cat + '-' + LEFT(AgenteCausador.Descricao_tes,200) AS CodAgenteCausador_Cat,")
                .AppendLine("       CAT.Lateralidade_cat, SituacaoGeradora.codigo_tes + '-' + SituacaoGeradora.Descricao_tes AS DescricaoSituacaoGeradora,")
                .AppendLine("       CAT.IndComunicPolicia_cat,")
                .AppendLine("       CAT.IndObito_cat,")
                .AppendLine("       CAT.DataObito_cat,")
                .AppendLine("       CAT.Observacao_cat,")
                ' LocalData is the employer's city followed by the CAT reference date in style 103
                ' (dd/mm/yyyy). Medico joins name, CRM and UF, with a tab character before "CRM".
                .AppendLine("       CAT.DiagProvavel_cat, CAT.CodCID_cat, Empresas.Cidade_emp + ', ' + CONVERT(VARCHAR, CAT.DataReferencia_cat, 103) AS LocalData, CadastroMedico.Nome_cMed + '	CRM ' + CadastroMedico.CRM_cMed + ' UF-' + CadastroMedico.UF_cMed AS Medico,")
                .AppendLine("       CONVERT(VARCHAR, CAT.DataAtendAtestado_cat, 103) AS DataAtendAtestado_cat,")
                .AppendLine("       CAT.IndInternacao_cat, CAT.DurTratamento_cat, CAT.IndAfastamento_cat,")
                .AppendLine("       CAT.DescCompLesao_cat AS Desc_lesao,	")
                .AppendLine("       LEFT(TabelasESocial_lesao.Codigo_tes + '-' + TabelasESocial_lesao.Descricao_tes,200) AS Natureza_lesao,")
                ' The helper's SQL is inserted as is with Append, so no line break is added
                ' between it and the next column.
                .Append($"{MontaSqlCaseDescricaoTipoAcidente("TipoAcidente_cat,", "")}")
                ' When the CAT names an obra, the obra description is used; otherwise the
                ' description of the accident company is used.
                .AppendLine("       CASE WHEN CAT.ObraLocAcid_Cat IS NULL")
                .AppendLine("            THEN EmpresaAcidente.Desc_emp ")
                .AppendLine("            ELSE ObraAcidente.descr_obr")
                .AppendLine("       END  AS LocalAcidente,")
                .AppendLine("	   CAT.TipoLocalAcid_cat,")
                ' The inscription number comes from the establishment view or from the third-party
                ' ObraRH row, depending on the location type code. Any other location type yields
                ' NULL.
                .AppendLine($"       CASE WHEN CAT.TipoLocalAcid_cat = {TipoLocalEstabelecimentoEmpBrasil.Codigo}")
                .AppendLine("            THEN vwInfoEstabelecimentoObra.nrInsc")
                .AppendLine($"            WHEN CAT.TipoLocalAcid_cat = {TipoLocalEstabelecimentoTerceiros.Codigo}")
                .AppendLine("      	    THEN ObraRhAcidente.CnpjCei_Orh")
                .AppendLine("       END AS Numinscricao_localacidente,")
                .AppendLine($"       CASE WHEN CAT.TipoLocalAcid_cat = {TipoLocalEstabelecimentoEmpBrasil.Codigo}")
                .AppendLine("      	    THEN vwInfoEstabelecimentoObra.tpInsc")
                .AppendLine($"            WHEN CAT.TipoLocalAcid_cat =  {TipoLocalEstabelecimentoTerceiros.Codigo}")
                ' A Tomador_Orh of 2 is reported as inscription type 4, and other values pass
                ' through unchanged, so 1 stays 1.
                .AppendLine("      	    THEN CASE  WHEN ObraRhAcidente.Tomador_Orh = 2 THEN 4")
                .AppendLine("      		ELSE ObraRhAcidente.Tomador_Orh")
                .AppendLine("      	    END")
                .AppendLine("       END AS tpInsc,")
                ' When the CAT names neither obra nor company, the UF comes from the address chain
                ' that ends in Cidades. Otherwise it comes from the company or obra, with the obra
                ' taking precedence.
                .AppendLine("       CASE WHEN CAT.ObraLocAcid_Cat IS NULL AND CAT.EmpLocAcid_cat IS NULL ")
                .AppendLine("            THEN")
                .AppendLine("               Cidades.DescUF_cid")
                .AppendLine("            ELSE")
                .AppendLine("               CASE WHEN CAT.ObraLocAcid_Cat IS NULL")
                .AppendLine("                    THEN EmpresaAcidente.UF_emp")
                .AppendLine("                    ELSE ObraAcidente.uf_obr")
                .AppendLine("            END")
                .AppendLine("       END AS Uf_locaLAcidente,")
                ' The city follows the same precedence as the UF above.
                .AppendLine("       CASE WHEN CAT.ObraLocAcid_Cat IS NULL AND CAT.EmpLocAcid_cat IS NULL")
                .AppendLine("            THEN")
                .AppendLine("               Cidades.Desc_cid")
                .AppendLine("            ELSE")
                .AppendLine("               CASE WHEN CAT.ObraLocAcid_Cat IS NULL")
                .AppendLine("               THEN EmpresaAcidente.Cidade_emp")
                .AppendLine("               ELSE ObraAcidente.cid_obr")
                .AppendLine("            END")
                .AppendLine("       END AS Cidade_locaLAcidente,")
                .AppendLine("       Empresas.TipoInsc_emp,")
                .AppendLine("       Empresas.CGC_emp,")
                .AppendLine("       Empresas.Desc_emp As RazaoSocial,")
                .AppendLine("       ObraRhAcidente.Tomador_Orh,")
                ' A worker with no contract row gets 0 instead of NULL.
                .AppendLine("       COALESCE(CapRHCONtratoTrabalho.natAtividade_CapRhCT,0) AS Area,")
                .AppendLine("       ISNULL(Estabelecimento.CodAtvEco_Est, 0) AS CodAtvEco_Est,")
                .AppendLine("       Pessoas.nome_pes AS NomeAcidentado,")
                .AppendLine("       Pessoas.cpf_pes,	")
                .AppendLine("       CONVERT(VARCHAR, Pessoas.dtnasc_pes, 103) AS data_nascimento,")
                .AppendLine("       PesFis.sexo_pf,	")
                .AppendLine("       PesFis.EstCiv_Pf As EstadoCivil,")
                .AppendLine("       Funcao.CodCbo_Func,	")
                .AppendLine("       EventoAnterior.ReciboEntrega_evtc,")
                ' NumeroCat is the delivery receipt of the confirmed S2210 event. The
                ' ReciboEntrega_evtc column above belongs to the event that this one rectifies,
                ' and it is NULL when there is none.
                .AppendLine("       EventoConfirmado.ReciboEntrega_evtc AS NumeroCat,")
                .AppendLine("       CONVERT(VARCHAR, EventoConfirmado.DtEntrega_evtc, 103)  AS DtEntrega_evtc,")
                .AppendLine("       CategoriaEsocial.CodESocial_dpes AS CategoriaTrabalhador")
                ' Every join up to Obras is INNER, so a CAT lacking a match in CapacitacaoRH,
                ' Pessoas, PesFis, the monthly employer set, Empresas or Obras returns no row.
                .AppendLine("   FROM CAT")
                .AppendLine("	  INNER JOIN CapacitacaoRH")
                .AppendLine("             ON CapacitacaoRH.Num_CapRH = CAT.NumCapRH_cat")
                .AppendLine("	  INNER JOIN Pessoas")
                .AppendLine("             ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH")
                .AppendLine("	  INNER JOIN PesFis")
                .AppendLine("             ON PesFis.cod_pf = Pessoas.cod_pes")
                ' The derived set adds one synthetic row per CapacitacaoRH linked to a CAT to the
                ' CapRHEmpresa rows. The synthetic row is dated the first day of the accident
                ' month and carries CapacitacaoRH's own company and obra. This keeps a CAT that
                ' has no CapRHEmpresa row for that month from being dropped by the inner join.
                .AppendLine("	  INNER JOIN (")
                .AppendLine("	                 SELECT DISTINCT * FROM (")
                .AppendLine("	                    SELECT NumCapRh_CapEmp, DataFolha_CapEmp, Empresa_CapEmp, Obra_CapEmp FROM CapRHEmpresa ")
                .AppendLine("	                    UNION ALL ")
                .AppendLine($"	                    SELECT Num_CapRH as NumCapRh_CapEmp, {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("CAT.DataAcidente_Cat", False)} AS DataFolha_CapEmp ")
                .AppendLine("	                         , Empresa_CapRH as Empresa_CapEmp, Obra_CapRH as Obra_CapEmp ")
                .AppendLine("	                    FROM CapacitacaoRH INNER JOIN CAT ON CAT.NumCapRH_cat = CapacitacaoRH.Num_CapRH ")
                .AppendLine("	                 ) AS TabCapRH ")
                .AppendLine("	             ) CapRhEmpresa")
                .AppendLine("             ON CAT.NumCapRH_cat = CapRhEmpresa.NumCapRh_CapEmp")
                ' Matching on the first day of the accident month means an accident on the 17th
                ' pairs with a DataFolha of the 1st of that same month.
                .AppendLine($"            AND {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("CAT.DataAcidente_Cat", False)} = CapRhEmpresa.DataFolha_CapEmp")
                .AppendLine("	  INNER JOIN Empresas")
                .AppendLine("             ON CapRhEmpresa.Empresa_CapEmp = Empresas.Codigo_Emp")
                ' The worker's own obra is required here, which is distinct from the accident obra
                ' joined later as ObraAcidente.
                .AppendLine("	  INNER JOIN Obras")
                .AppendLine("             ON CapacitacaoRH.Empresa_CapRH = Obras.Empresa_Obr")
                .AppendLine("            AND CapacitacaoRH.Obra_CapRH = Obras.Cod_Obr  ")
                ' EmpresaAcidente and everything joined through it describe where the accident
                ' happened, not the employer.
                .AppendLine("      LEFT JOIN Empresas AS EmpresaAcidente")
                .AppendLine("             ON EmpresaAcidente.Codigo_emp = EmpLocAcid_cat")
                .AppendLine("	   LEFT JOIN vwInfoEstabelecimentoObra")
                .AppendLine("             ON EmpresaAcidente.Codigo_emp = vwInfoEstabelecimentoObra.Empresa")
                ' COALESCE on both sides lets a view row with a NULL obra match a CAT with no
                ' accident obra, since NULL = NULL would not match.
                .AppendLine("            AND COALESCE(vwInfoEstabelecimentoObra.Obra, '') = COALESCE(CAT.ObraLocAcid_Cat, '')")
                ' The LogBairro, Logradouro, Bairro and Cidades chain starts from the accident
                ' street and district stored on CAT. It feeds only the UF and city fallback used
                ' when no obra or company is named.
                .AppendLine(" 	   LEFT JOIN LogBairro ") _
                    .AppendLine(" 		      ON  CAT.NumBrrLocalAcid_cat = LogBairro.NumBrr_logBrr ") _
                    .AppendLine(" 			 AND CAT.NumLogrLocalAcid_cat = LogBairro.NumLogr_logBrr ") _
                    .AppendLine(" 	   LEFT JOIN Logradouro ") _
                    .AppendLine(" 			  ON  LogBairro.NumLogr_logBrr = Logradouro.Num_logr ") _
                    .AppendLine(" 	   LEFT JOIN Bairro ") _
                    .AppendLine(" 			  ON  LogBairro.NumBrr_logBrr = Bairro.Num_brr ") _
                    .AppendLine(" 	   LEFT JOIN Cidades ") _
                    .AppendLine(" 			  ON  Bairro.NumCid_brr = Cidades.Num_cid ")
                .AppendLine("	   LEFT JOIN Estabelecimento")
                .AppendLine("             ON CapacitacaoRH.Empresa_CapRH = Estabelecimento.CodEmp_Est")
                ' Only company-level establishment rows, with no obra, are considered for the
                ' activity code.
                .AppendLine("            AND Estabelecimento.CodObr_Est IS NULL")
                .AppendLine("      LEFT JOIN Funcao")
                .AppendLine("             ON CapacitacaoRH.NumFunc_CapRH = Funcao.Num_Func")
                .AppendLine("      LEFT JOIN CapRHCONtratoTrabalho")
                .AppendLine("             ON CapRHCONtratoTrabalho.NumCapRH_CapRhCT = CapacitacaoRH.Num_CapRH")
                .AppendLine("            AND CAT.NumCapRH_cat = CapRHCONtratoTrabalho.NumCapRH_CapRhCT")
                ' ObraRH must belong both to the worker's obra and to the employer of the accident
                ' month. If the two companies differ, Tomador_Orh is NULL.
                .AppendLine("      LEFT JOIN ObraRH ")
                .AppendLine("             ON ObraRH.Obra_Orh = Obras.cod_obr")
                .AppendLine("            AND ObraRH.Empresa_Orh = Obras.Empresa_obr")
                .AppendLine("            AND ObraRH.Empresa_Orh = Empresas.Codigo_emp")
                ' The doctor is found by CRM together with UF, and the same CRM in another UF does
                ' not match.
                .AppendLine("      LEFT JOIN CadastroMedico")
                .AppendLine("             ON CadastroMedico.CRM_cMed = CAT.CRMMedico_cat")
                .AppendLine("            AND CadastroMedico.UF_cMed = CAt.UFMedico_cat")
                ' TabelasESocial is joined once per alias. Each join uses both the code and the
                ' table type stored on CAT, because a code alone can repeat across table types.
                .AppendLine("      LEFT JOIN TabelasESocial AS ParteAtingida")
                .AppendLine("             ON ParteAtingida.Codigo_tes = CAT.CodParteAtingida_Cat")
                .AppendLine("            AND ParteAtingida.TipoTabela_tes = CAT.TipoTabParteAtingida_Cat")
                .AppendLine("      LEFT JOIN TabelasESocial AS AgenteCausador")
                .AppendLine("             ON AgenteCausador.Codigo_tes = CAT.CodAgenteCausador_Cat")
                .AppendLine("            AND AgenteCausador.TipoTabela_tes = CAT.TipoTabAgenteCausador_Cat")
                .AppendLine("      LEFT JOIN TabelasESocial AS SituacaoGeradora")
                .AppendLine("             ON SituacaoGeradora.Codigo_tes = CAT.CodGerAcid_cat")
                .AppendLine("            AND SituacaoGeradora.TipoTabela_tes = CAT.TipoGerAcid_cat")
                .AppendLine("      LEFT JOIN TabelasESocial AS TabelasESocial_lesao 	")
                .AppendLine("             ON TabelasESocial_lesao.Codigo_tes = CAT.CodLesao_cat")
                .AppendLine("            AND TabelasESocial_lesao.TipoTabela_tes = CAT.TipoLesao_cat")
                .AppendLine("      LEFT JOIN TabelasESocial AS Nacao")
                .AppendLine("             ON Nacao.Codigo_tes = CAT.CodPais_Cat")
                .AppendLine("            AND Nacao.TipoTabela_tes = CAT.TipoTabPais_Cat")
                .AppendLine("      LEFT JOIN EventoConfirmado")
                ' Only active confirmed events of type S2210 whose record id equals the CAT number
                ' are joined.
                .AppendLine($"           ON EventoConfirmado.CodTipo_evtc = '{TipoEvento.EnumeradorEventosEsocial.S2210.Codigo}'")
                .AppendLine("            AND EventoConfirmado.IdRegistro_evtc = CAT.Num_cat")
                .AppendLine("            AND EventoConfirmado.AtInat_evtc = 0")
                .AppendLine("      LEFT JOIN EventoConfirmado EventoAnterior")
                ' The previous event is located through the rectification sequence and company
                ' stored on the confirmed event.
                .AppendLine("             ON EventoAnterior.NumSeq_evtc = EventoConfirmado.NumSeqEvtcRetif_evtc")
                .AppendLine("            AND EventoAnterior.CodEmp_evtc = EventoConfirmado.CodEmpEvtcRetif_evtc")
                .AppendLine("      LEFT JOIN Obras AS ObraAcidente")
                .AppendLine("             ON ObraAcidente.cod_obr = ObraLocAcid_Cat")
                .AppendLine("            AND ObraAcidente.Empresa_obr = EmpLocAcid_cat ")
                .AppendLine("      LEFT JOIN ObraRH  AS ObraRhAcidente")
                .AppendLine("             ON ObraRhAcidente.Obra_Orh = ObraLocAcid_Cat")
                .AppendLine("            AND ObraRhAcidente.Empresa_Orh = EmpLocAcid_cat")
                .AppendLine("      LEFT JOIN (")
                ' The category subquery maps the worker's contract code through DeParaESocial type
                ' 4. The inner join keeps only codes that also exist in TabCodigoESocial.
                .AppendLine("                 SELECT DeParaESocial.CodESocial_dpes,CapacitacaoRH.Num_CapRH")
                .AppendLine("                        FROM CapacitacaoRH")
                .AppendLine("	                     INNER JOIN DeParaESocial")
                .AppendLine("                                ON CodUAU_dpes = CapacitacaoRH.CodCTrab_CapRH")
                .AppendLine("                              AND Tipo_dpes = 4")
                .AppendLine("	                     INNER JOIN TabCodigoESocial")
                .AppendLine("                                ON DeParaESocial.Tipo_dpes = TabCodigoESocial.Tipo_tces")
                .AppendLine("                               AND DeParaESocial.CodESocial_dpes = TabCodigoESocial.CodESocial_tces )")
                .AppendLine("	              CategoriaEsocial")
                .AppendLine("	          ON CategoriaEsocial.Num_CapRH = CAT.NumCapRH_cat")
                ' Only the pieces that parsed as Long above are placed in this list. With none,
                ' the list holds NULL alone, which matches no row.
                .AppendLine($"      WHERE CAT.Num_cat IN ({If(numerosCATsValidos = String.Empty, "NULL", numerosCATsValidos)})")
            End With
            ' The SQL is run as plain command text with no parameters passed.
            Return catRepositorio.LoadSqlRecordset(sSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            ' Any failure while building or running the query reaches the caller as the same
            ' exception object.
            Throw ex
        End Try

    End Function

#End Region

End Class
