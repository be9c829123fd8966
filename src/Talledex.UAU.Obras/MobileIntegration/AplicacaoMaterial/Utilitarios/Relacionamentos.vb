' Builds SQL join text for a pair of tables chosen by an ENUM_TABJOINS value, for callers that
' append the result to a query they are building. RetornarJOIN works in a fixed order. It turns
' eTipoJoin into a join keyword, then a first Select adds that keyword and one table name. An
' optional alias is inserted for that table, and a second Select appends the ON condition, written
' with real table names. Two report values replace all of that with a complete SELECT ... UNION
' SELECT statement. At the end, qualifiers of the added table and, when both arguments are given,
' of a principal table are rewritten to their aliases by text replacement; the class keeps no
' state between calls.
Namespace MobileIntegration.AplicacaoMaterial.Utilitarios
    ''' <summary>
    ''' Classe de métodos de relacionamento entre tabelas
    ''' </summary>
    Public Class Relacionamentos
        ''' <summary>
        ''' Função utilizada para montar e retornar uma string contendo o JOIN especificado entre tabelas
        ''' </summary>
        ''' <param name="eTabJoins">enumerador ENUM_TABJOINS</param>
        ''' <param name="eTipoJoin">opcional - enumerador EnumJoinType. INNER caso este parâmetro seja omitido</param>
        ''' <param name="strTabPrinc">opcional - tabela principal (utilizada quando o JOIN for feito com tabela de alias)</param>
        ''' <param name="strAliasTabPrinc">opcional - alias da tabela principal</param>
        ''' <param name="strAliasTabSec">opcional - alias da tabela secundária (utilizado quando o JOIN é feito com tabela de alias)</param>
        ''' <returns>string com o relacionamento solicitado</returns>
        Public Shared Function RetornarJOIN(eTabJoins As ENUM_TABJOINS, Optional ByVal eTipoJoin As EnumJoinType = EnumJoinType.INNER,
                                             Optional ByVal strTabPrinc As String = "",
                                             Optional ByVal strAliasTabPrinc As String = "",
                                             Optional ByVal strAliasTabSec As String = "") As String

            ' strSelect stays "" for a value matched by neither Select, and that empty string is
            ' returned without an error.
            Dim strSelect As String = ""
            ' There is no Case Else. An eTipoJoin outside the four values leaves this "", so the
            ' result starts with the bare table name and no join keyword.
            Dim strTipoJoin As String = ""
            ' Holds the bare name of the table the first Select added, such as PlanServ without
            ' its hint. It is filled only when strAliasTabSec is non-blank, and the regex rename
            ' at the end runs only when this ends up non-blank.
            Dim strTabSec As String = ""

            ' TIPO do join
            Select Case eTipoJoin
                ' Worked example: INNER with PlanTotal_Com_CompIns and no aliases returns " INNER
                ' JOIN CompIns ON PlanTotal.Empresa_plt = CompIns.Empresa_cins AND
                ' PlanTotal.Obra_plt = CompIns.Obra_cins ..." followed by the remaining four key
                ' pairs.
                Case EnumJoinType.INNER
                    ' Each keyword has a space on both sides, so it can be placed directly between
                    ' the caller's text and the table name.
                    strTipoJoin = " INNER JOIN "
                ' With LEFT, the table just added is the optional side. Rows already in the
                ' caller's query are kept, and the added table's columns are null where the ON
                ' condition finds no partner.
                Case EnumJoinType.LEFT
                    strTipoJoin = " LEFT JOIN "
                ' RIGHT reverses that. Every row of the added table is kept, and columns of the
                ' tables already in the query are null where nothing matches.
                Case EnumJoinType.RIGHT
                    strTipoJoin = " RIGHT JOIN "
                ' FULL keeps unmatched rows from both sides, with nulls on whichever side has no
                ' partner.
                Case EnumJoinType.FULL
                    strTipoJoin = " FULL JOIN "
            End Select

            ' This Select picks only the table that is added after the join keyword; the second
            ' Select adds the ON condition. Which name in the enum value is the added table is not
            ' fixed. PlanTotal_Com_PlanServ adds PlanServ, but
            ' PlanTotal_Com_ServicosTipologiaProducao, ItensMedicao_Com_Medicao and the
            ' AplicacaoProdInsumo values add the first-named table. Read this Select, not the enum
            ' name. A value listed here but not in the second Select returns the join and table
            ' with no ON clause.
            Select Case eTabJoins
                ' All six values add PlanServ with the hint, whichever table is named first.
                ' PlanTotal_Com_PlanServ and CompIns_Com_PlanServ share ON texts with their
                ' mirrored values. SiPend_Com_PlanServ and PlanServGe_Com_PlanServ each have an ON
                ' text of their own.
                Case ENUM_TABJOINS.PlanTotal_Com_PlanServ, ENUM_TABJOINS.CompIns_Com_PlanServ, ENUM_TABJOINS.AcServico_Com_PlanServ,
                     ENUM_TABJOINS.EstruturaPlan_Com_PlanServ, ENUM_TABJOINS.SiPend_Com_PlanServ, ENUM_TABJOINS.PlanServGe_Com_PlanServ
                    ' Among the join fragments only PlanServ and Insumos get WITH(NOLOCK). That
                    ' hint reads without shared locks and can return uncommitted rows.
                    strSelect = strTipoJoin & "PlanServ WITH(NOLOCK)"
                ' Each of these twelve values adds PlanTotal, which carries no hint, so a
                ' secondary alias is simply appended, as in " INNER JOIN PlanTotal AS PT".
                Case ENUM_TABJOINS.PlanServ_Com_PlanTotal, ENUM_TABJOINS.CompIns_Com_PlanTotal, ENUM_TABJOINS.AcServico_Com_PlanTotal,
                     ENUM_TABJOINS.SiPend_Com_PlanTotal, ENUM_TABJOINS.ContratoPL_Com_PlanTotal, ENUM_TABJOINS.FEstoque_Com_PlanTotal,
                     ENUM_TABJOINS.ItemPedSI_Com_PlanTotal, ENUM_TABJOINS.ItemProcSI_Com_PlanTotal, ENUM_TABJOINS.Entrada_Com_PlanTotal,
                     ENUM_TABJOINS.Saida_Com_PlanTotal, ENUM_TABJOINS.PagamentosSI_Com_PlanTotal, ENUM_TABJOINS.TranspSi_Com_PlanTotal
                    strSelect = strTipoJoin & "PlanTotal"
                ' These thirteen values add CompIns. CompIns_Com_PagamentosSI is listed here, so
                ' despite its name it adds CompIns. Its ON text therefore expects PagamentosSI to
                ' be in the caller's query already.
                Case ENUM_TABJOINS.PlanTotal_Com_CompIns, ENUM_TABJOINS.PlanServ_Com_CompIns, ENUM_TABJOINS.CompIns_Com_PagamentosSI,
                     ENUM_TABJOINS.Insumos_Com_CompIns, ENUM_TABJOINS.InsumoMes_Com_CompIns, ENUM_TABJOINS.InsumoMesDesc_Com_CompIns,
                     ENUM_TABJOINS.AcServico_Com_CompIns, ENUM_TABJOINS.SiPend_Com_CompIns, ENUM_TABJOINS.ItensCotTemp_Com_Compins,
                     ENUM_TABJOINS.ItemPedSI_Com_Compins, ENUM_TABJOINS.ItemProcSI_Com_CompIns, ENUM_TABJOINS.TranspSi_Com_CompIns,
                     ENUM_TABJOINS.CompInsGe_Com_CompIns
                    strSelect = strTipoJoin & "CompIns"
                Case ENUM_TABJOINS.CompIns_Com_Insumos, ENUM_TABJOINS.InsumoMes_Com_Insumos, ENUM_TABJOINS.InsumoMesDesc_Com_Insumos,
                     ENUM_TABJOINS.SiPend_Com_Insumos, ENUM_TABJOINS.ItemPedSI_Com_Insumos, ENUM_TABJOINS.ItemProcSI_Com_Insumos,
                     ENUM_TABJOINS.CompInsGe_Com_Insumos
                    strSelect = strTipoJoin & "Insumos WITH(NOLOCK)"
                ' InsumoMes is added for eight values. PagamentosSI_Com_InsumoMes and
                ' ComprasSI_Com_InsumoMes have no mirrored values. Their ON texts refer to
                ' PagamentosSI and ComprasSI, which the caller's query must already contain; no
                ' value here adds ComprasSI.
                Case ENUM_TABJOINS.CompIns_Com_InsumoMes, ENUM_TABJOINS.Insumos_Com_InsumoMes, ENUM_TABJOINS.PagamentosSI_Com_InsumoMes,
                     ENUM_TABJOINS.ComprasSI_Com_InsumoMes, ENUM_TABJOINS.InsumoMesDesc_Com_InsumoMes, ENUM_TABJOINS.SiPend_Com_InsumoMes,
                     ENUM_TABJOINS.ItemPedSI_Com_InsumoMes, ENUM_TABJOINS.ItemProcSI_Com_InsumoMes
                    strSelect = strTipoJoin & "InsumoMes"
                ' AcServico is added for five values. AcServicoEstrut_Com_AcServico shares its
                ' seven-column ON text with AcServico_Com_AcServicoEstrut, which adds
                ' AcServicoEstrut instead.
                Case ENUM_TABJOINS.PlanTotal_Com_AcServico, ENUM_TABJOINS.PlanServ_Com_AcServico, ENUM_TABJOINS.CompIns_Com_AcServico,
                     ENUM_TABJOINS.AcServicoEstrut_Com_AcServico, ENUM_TABJOINS.SiPend_Com_AcServico
                    strSelect = strTipoJoin & "AcServico"
                ' SiPend is added for seven values, and their ON texts differ in width: the
                ' Insumos match compares three columns, the CompIns match eight.
                Case ENUM_TABJOINS.PlanTotal_Com_SiPend, ENUM_TABJOINS.CompIns_Com_SiPend, ENUM_TABJOINS.InsumoMes_Com_SiPend,
                     ENUM_TABJOINS.Insumos_Com_SiPend, ENUM_TABJOINS.AcServico_Com_SiPend, ENUM_TABJOINS.ContratoPL_Com_SiPend,
                     ENUM_TABJOINS.ItemProcSI_Com_SiPend
                    strSelect = strTipoJoin & "SiPend"
                ' ContratoPL is added with an upper-case L, but the ON texts write both ContratoPL
                ' and ContratoPl. The secondary rename ignores case and covers both spellings. The
                ' principal rename compares exactly, so strTabPrinc must use the spelling found in
                ' the ON text in use.
                Case ENUM_TABJOINS.PlanTotal_Com_ContratoPL, ENUM_TABJOINS.SiPend_Com_ContratoPL
                    strSelect = strTipoJoin & "ContratoPL"
                ' ItemProcSi is added for nine values. Its ON texts mix ItemProcSi and ItemProcSI,
                ' and the case-insensitive secondary rename treats them alike.
                Case ENUM_TABJOINS.PlanTotal_Com_ItemProcSi, ENUM_TABJOINS.CompIns_Com_ItemProcSi, ENUM_TABJOINS.InsumoMes_Com_ItemProcSI,
                     ENUM_TABJOINS.Insumos_Com_ItemProcSI, ENUM_TABJOINS.SiPend_Com_ItemProcSI, ENUM_TABJOINS.FEstoque_Com_ItemProcSI,
                     ENUM_TABJOINS.ProcVinc_Com_ItemProcSI, ENUM_TABJOINS.AdContSi_Com_ItemProcSi, ENUM_TABJOINS.Saida_Com_ItemProcSI
                    strSelect = strTipoJoin & "ItemProcSi"
                ' FEstoque is added from PlanTotal, matched on planning keys, and from ItemProcSI,
                ' matched on process keys. The two ON texts compare entirely different columns.
                Case ENUM_TABJOINS.PlanTotal_Com_FEstoque, ENUM_TABJOINS.ItemProcSI_Com_FEstoque
                    strSelect = strTipoJoin & "FEstoque"
                ' Both values add the table spelled ItensCot_temp. Their ON texts write
                ' ItensCot_Temp, which the secondary rename still matches because it ignores case.
                Case ENUM_TABJOINS.CompIns_Com_ItensCotTemp, ENUM_TABJOINS.ItemPedSI_Com_ItensCotTemp
                    strSelect = strTipoJoin & "ItensCot_temp"
                ' Entrada is added only here. The mirrored Entrada_Com_PlanTotal adds PlanTotal,
                ' and both use the same six-column ON text.
                Case ENUM_TABJOINS.PlanTotal_Com_Entrada
                    strSelect = strTipoJoin & "Entrada"
                ' Saida is added from PlanTotal, matched on planning keys, and from ItemProcSI,
                ' matched on process number and insumo. SiSaida_Com_Saida further down also adds
                ' Saida.
                Case ENUM_TABJOINS.PlanTotal_Com_Saida, ENUM_TABJOINS.ItemProcSI_Com_Saida
                    strSelect = strTipoJoin & "Saida"
                ' PagamentosSI is added only by PlanTotal_Com_PagamentosSI. The mirrored value
                ' adds PlanTotal, and CompIns_Com_PagamentosSI adds CompIns.
                Case ENUM_TABJOINS.PlanTotal_Com_PagamentosSI
                    strSelect = strTipoJoin & "PagamentosSI"
                ' ItemPedSI is added for seven values. No case adds ItensCotServ_temp, so for
                ' ItensCotServTemp_Com_ItemPedSi that table must already be in the caller's query,
                ' under its name or the principal alias.
                Case ENUM_TABJOINS.PlanTotal_Com_ItemPedSI, ENUM_TABJOINS.CompIns_Com_ItemPedSI, ENUM_TABJOINS.InsumoMes_Com_ItemPedSI,
                     ENUM_TABJOINS.Insumos_Com_ItemPedSI, ENUM_TABJOINS.ItensCotTemp_Com_ItemPedSi, ENUM_TABJOINS.ItensCotServTemp_Com_ItemPedSi,
                     ENUM_TABJOINS.ItensCotaNetTemp_Com_ItemPedSi
                    strSelect = strTipoJoin & "ItemPedSI"
                ' Adds the same text as the CompIns and ItemPedSI values above, but under its own
                ' case. Its ON text is shared with ItensCotTemp_Com_ItensCotaNetTemp, which adds
                ' the other table.
                Case ENUM_TABJOINS.ItensCotaNetTemp_Com_ItensCotTemp
                    strSelect = strTipoJoin & "ItensCot_temp"
                ' Adds ItensCotaNet_Temp. The ON texts write both ItensCotaNet_Temp and
                ' ItensCotaNet_temp, and the case-insensitive secondary rename covers both.
                Case ENUM_TABJOINS.ItensCotTemp_Com_ItensCotaNetTemp, ENUM_TABJOINS.ItemPedSi_Com_ItensCotaNetTemp
                    strSelect = strTipoJoin & "ItensCotaNet_Temp"
                ' AcServicoEstrut is added for three values, and each pairs with a different ON
                ' text. The AcServico and EstruturaPlanTotal matches compare seven columns, the
                ' EstruturaPlan match eight.
                Case ENUM_TABJOINS.AcServico_Com_AcServicoEstrut, ENUM_TABJOINS.EstruturaPlan_Com_AcServicoEstrut, ENUM_TABJOINS.EstruturaPlanTotal_Com_AcServicoEstrut
                    strSelect = strTipoJoin & "AcServicoEstrut"
                ' EstruturaPlanTotal is added for three values. The ItensDeEstrutura match
                ' compares one column, the other two compare seven.
                Case ENUM_TABJOINS.AcServicoEstrut_Com_EstruturaPlanTotal, ENUM_TABJOINS.EstruturaPlan_Com_EstruturaPlanTotal, ENUM_TABJOINS.ItensDeEstrutura_Com_EstruturaPlanTotal
                    strSelect = strTipoJoin & "EstruturaPlanTotal"
                ' ItensDeEstrutura is added only from EstruturaPlanTotal; the mirrored value adds
                ' EstruturaPlanTotal.
                Case ENUM_TABJOINS.EstruturaPlanTotal_Com_ItensDeEstrutura
                    strSelect = strTipoJoin & "ItensDeEstrutura"
                ' EstruturaPlan is added for three values. The PlanServ and AcServicoEstrut
                ' matches include the month, while the EstruturaPlanTotal match does not.
                Case ENUM_TABJOINS.PlanServ_Com_EstruturaPlan, ENUM_TABJOINS.AcServicoEstrut_Com_EstruturaPlan, ENUM_TABJOINS.EstruturaPlanTotal_Com_EstruturaPlan
                    strSelect = strTipoJoin & "EstruturaPlan"
                ' InsumoMesDesc is added for three values. Only the CompIns match compares a month
                ' column, PlMes_IDesc.
                Case ENUM_TABJOINS.CompIns_Com_InsumoMesDesc, ENUM_TABJOINS.Insumos_Com_InsumoMesDesc, ENUM_TABJOINS.InsumoMes_Com_InsumoMesDesc
                    strSelect = strTipoJoin & "InsumoMesDesc"
                ' AdContSi is added here and again for ItensContSi_Com_AdContSi below, each time
                ' with a different ON text.
                Case ENUM_TABJOINS.ItemProcSI_Com_AdContSi
                    strSelect = strTipoJoin & "AdContSi"
                ' ProcVinc is added only from ItemProcSI; ProcVinc_Com_ItemProcSI adds ItemProcSi
                ' instead.
                Case ENUM_TABJOINS.ItemProcSI_Com_ProcVinc
                    strSelect = strTipoJoin & "ProcVinc"
                ' Adds UnidInsumoGeral. No value adds InsumosGeral, so it must already be in the
                ' caller's query.
                Case ENUM_TABJOINS.InsumosGeral_Com_UnidInsumoGeral
                    strSelect = strTipoJoin & "UnidInsumoGeral"
                ' Adds ItensContSi; ContratoPl must already be present, and there is no mirrored
                ' value.
                Case ENUM_TABJOINS.ContratoPL_Com_ItensContSi
                    strSelect = strTipoJoin & "ItensContSi"
                ' Adds AdContSi against ItensContSi, which must already be in the query, for
                ' example through ContratoPL_Com_ItensContSi.
                Case ENUM_TABJOINS.ItensContSi_Com_AdContSi
                    strSelect = strTipoJoin & "AdContSi"
                ' Adds ItensContrato against ItensContSi. ItensContrato_Com_ItensMedicao also adds
                ' ItensContrato, but against ItensMedicao.
                Case ENUM_TABJOINS.ItensContSi_Com_ItensContrato
                    strSelect = strTipoJoin & "ItensContrato"
                ' Adds ProvDescCalc; Calculo must already be present.
                Case ENUM_TABJOINS.Calculo_Com_ProvDescCalc
                    strSelect = strTipoJoin & "ProvDescCalc"
                ' Adds CategSet; SetViabilidade must already be present.
                ' ControleEmpreendimento_Com_SetViabilidade below is the value that adds it.
                Case ENUM_TABJOINS.SetViabilidade_Com_CategSet
                    strSelect = strTipoJoin & "CategSet"
                ' Adds ControleEmpreendimento to a query that already holds
                ' CadastroEmpreendimento.
                Case ENUM_TABJOINS.CadastroEmpreendimento_Com_ControleEmpreendimento
                    strSelect = strTipoJoin & "ControleEmpreendimento"
                ' Adds SetViabilidade to a query holding ControleEmpreendimento. Chaining
                ' CadastroEmpreendimento, ControleEmpreendimento, SetViabilidade and CategSet
                ' therefore takes these three values in that order.
                Case ENUM_TABJOINS.ControleEmpreendimento_Com_SetViabilidade
                    strSelect = strTipoJoin & "SetViabilidade"
                ' With a secondary alias it is ItensMedicao that gets renamed. Medicoes qualifiers
                ' change only through the principal rename.
                Case ENUM_TABJOINS.ItensMedicao_Com_Medicao
                    strSelect = strTipoJoin & "ItensMedicao"
                ' Adds ItensContrato to a query that already holds ItensMedicao.
                Case ENUM_TABJOINS.ItensContrato_Com_ItensMedicao
                    strSelect = strTipoJoin & "ItensContrato"
                ' Adds ItensRequisicoes; Saida must already be present.
                Case ENUM_TABJOINS.Saida_Com_ItensRequisicoes
                    strSelect = strTipoJoin & "ItensRequisicoes"
                ' Adds TranspSi from Insumos. TranspSi_Com_CompIns and TranspSi_Com_PlanTotal go
                ' the other way and add CompIns and PlanTotal.
                Case ENUM_TABJOINS.Insumos_Com_TranspSi
                    strSelect = strTipoJoin & "TranspSi"
                ' Adds CompInsGe; PlanServGe must already be present.
                Case ENUM_TABJOINS.PlanServGe_Com_CompInsGe
                    strSelect = strTipoJoin & "CompInsGe"
                ' Adds PlanServGe; PlanTotalGe must already be present. Calling
                ' PlanTotalGe_Com_PlanServGe and then PlanServGe_Com_CompInsGe builds the
                ' three-table chain.
                Case ENUM_TABJOINS.PlanTotalGe_Com_PlanServGe
                    strSelect = strTipoJoin & "PlanServGe"
                ' Saida_Com_SiSaida and SiSaida_Com_Saida add opposite tables but share one ON
                ' text.
                Case ENUM_TABJOINS.Saida_Com_SiSaida
                    strSelect = strTipoJoin & "SiSaida"
                Case ENUM_TABJOINS.SiSaida_Com_Saida
                    strSelect = strTipoJoin & "Saida"
                ' ItemProcSi_Com_SiSaida adds SiSaida, and SiSaida_Com_ItemProcSi adds ItemProcSi.
                ' Both use the ten-column ON text further down.
                Case ENUM_TABJOINS.ItemProcSi_Com_SiSaida
                    strSelect = strTipoJoin & "SiSaida"
                Case ENUM_TABJOINS.SiSaida_Com_ItemProcSi
                    strSelect = strTipoJoin & "ItemProcSi"
                Case ENUM_TABJOINS.PlanTotal_Com_ServicosTipologiaProducao
                    strSelect = strTipoJoin & "PlanTotal"
                ' Adds ServicosTipologiaProducao. Like PlanTotal_Com_ServicosTipologiaProducao,
                ' this value adds its first-named table, and each has its own ON text with the
                ' same six pairs in swapped order.
                Case ENUM_TABJOINS.ServicosTipologiaProducao_Com_PlanTotal
                    strSelect = strTipoJoin & "ServicosTipologiaProducao"
                ' Adds TarefaServico. TarefaServico_Com_PlanTotal adds PlanTotal, and both share
                ' one ON text.
                Case ENUM_TABJOINS.PlanTotal_Com_TarefaServico
                    strSelect = strTipoJoin & "TarefaServico"
                ' Adds TarefaAcServicoFunc. TarefaAcServicoFunc_Com_AcServico adds AcServico, and
                ' both share one eight-column ON text.
                Case ENUM_TABJOINS.AcServico_Com_TarefaAcServicoFunc
                    strSelect = strTipoJoin & "TarefaAcServicoFunc"
                Case ENUM_TABJOINS.TarefaAcServicoFunc_Com_AcServico
                    strSelect = strTipoJoin & "AcServico"
                Case ENUM_TABJOINS.TarefaServico_Com_PlanTotal
                    strSelect = strTipoJoin & "PlanTotal"
                ' The three AplicacaoProdInsumo values add identical text. With a secondary alias,
                ' AplicacaoProdInsumo is the table renamed in all three.
                Case ENUM_TABJOINS.AplicacaoProdInsumo_Com_InsumosGeral
                    ' The name is padded with spaces here, unlike the other cases. The Trim at the
                    ' alias step strips them, and the extra spaces in the SQL are harmless.
                    strSelect = strTipoJoin & " AplicacaoProdInsumo "
                Case ENUM_TABJOINS.AplicacaoProdInsumo_Com_Composicao
                    strSelect = strTipoJoin & " AplicacaoProdInsumo "
                Case ENUM_TABJOINS.AplicacaoProdInsumo_Com_PrdSrv
                    strSelect = strTipoJoin & " AplicacaoProdInsumo "
            End Select

            'tabela secundária
            If Trim(strAliasTabSec) <> "" Then
                ' Worked example: " INNER JOIN PlanTotal" with " INNER JOIN " removed and trimmed
                ' gives "PlanTotal". Values that only have a case in the second Select leave
                ' strSelect as "" here, so strTabSec is "" and the secondary rename is skipped.
                strTabSec = Trim(Replace(Replace(strSelect, strTipoJoin, ""), "WITH(NOLOCK)", ""))                'guardo a tabela correspondente ao alias
                ' The alias goes right after the table and before ON. Example: " LEFT JOIN
                ' PlanTotal AS PT". The ON clause added below still writes PlanTotal.column, and
                ' that is rewritten to PT.column at the end.
                If strSelect.EndsWith(" WITH(NOLOCK)") Then
                    strSelect = Replace(strSelect, " WITH(NOLOCK)", " AS " & strAliasTabSec & " WITH(NOLOCK)")
                Else
                    strSelect = strSelect & " AS " & strAliasTabSec
                End If
            End If

            ' This Select appends the ON condition. Most cases list both orders of a pair (A_Com_B
            ' and B_Com_A) because the equalities are symmetric; the two orders differ only in
            ' which table the first Select added. The ON text always uses real table names, and
            ' aliases are applied afterwards by text replacement.
            Select Case eTabJoins
                ' Six keys are compared but no month, so one PlanTotal row matches the PlanServ
                ' rows of all its months. Worked example for PlanTotal_Com_PlanServ with alias PS:
                ' " INNER JOIN PlanServ AS PS WITH(NOLOCK) ON PlanTotal.Empresa_plt =
                ' PS.Empresa_pls AND ...".
                Case ENUM_TABJOINS.PlanServ_Com_PlanTotal, ENUM_TABJOINS.PlanTotal_Com_PlanServ
                    'PlanTotal
                    strSelect = strSelect & " ON PlanTotal.Empresa_plt = PlanServ.Empresa_pls " &
                                            "AND PlanTotal.Obra_plt = PlanServ.Obra_pls " &
                                            "AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls " &
                                            "AND PlanTotal.Prod_plt = PlanServ.Prod_pls " &
                                            "AND PlanTotal.Item_plt = PlanServ.Item_pls " &
                                            "AND PlanTotal.Serv_plt = PlanServ.Serv_pls"

                ' No month column is compared, so CompIns rows from every month of a service match
                ' on the other six keys. The PlanTotal service column pairs with Comp_cins.
                Case ENUM_TABJOINS.CompIns_Com_PlanTotal, ENUM_TABJOINS.PlanTotal_Com_CompIns
                    'PlanTotal            
                    strSelect = strSelect & " ON PlanTotal.Empresa_plt = CompIns.Empresa_cins " &
                                            "AND PlanTotal.Obra_plt = CompIns.Obra_cins " &
                                            "AND PlanTotal.Contrato_plt = CompIns.Contrato_cins " &
                                            "AND PlanTotal.Prod_plt = CompIns.Prod_cins " &
                                            "AND PlanTotal.Item_plt = CompIns.Item_cins " &
                                            "AND PlanTotal.Serv_plt = CompIns.Comp_cins"

                ' Unlike PlanTotal, PlanServ is also matched on month (Mes_pls = Mes_cins), so
                ' PlanServ rows of other months are excluded.
                Case ENUM_TABJOINS.PlanServ_Com_CompIns, ENUM_TABJOINS.CompIns_Com_PlanServ
                    'PlanServ
                    strSelect = strSelect & " ON PlanServ.Empresa_pls = CompIns.Empresa_cins " &
                                            "AND PlanServ.Obra_pls = CompIns.Obra_cins " &
                                            "AND PlanServ.Contrato_pls = CompIns.Contrato_cins " &
                                            "AND PlanServ.Prod_pls = CompIns.Prod_cins " &
                                            "AND PlanServ.Item_pls = CompIns.Item_cins " &
                                            "AND PlanServ.Serv_pls = CompIns.Comp_cins " &
                                            "AND PlanServ.Mes_pls = CompIns.Mes_cins"

                ' Only three columns are compared. CompIns rows of every contract, service and
                ' month for one insumo therefore reach the same Insumos rows.
                Case ENUM_TABJOINS.CompIns_Com_Insumos, ENUM_TABJOINS.Insumos_Com_CompIns
                    'Insumos
                    strSelect = strSelect & " ON Insumos.Empresa_ins = CompIns.Empresa_cins " &
                                            "AND Insumos.Obra_ins = CompIns.Obra_cins " &
                                            "AND Insumos.Cod_ins = CompIns.Ins_cins"

                ' On the ItemProcSI side the planning insumo column InsumoPL_itsi is used. The
                ' stock and exit joins further down use InsumoProc_itsi instead.
                Case ENUM_TABJOINS.Insumos_Com_ItemProcSI, ENUM_TABJOINS.ItemProcSI_Com_Insumos
                    'Insumos
                    strSelect = strSelect & " ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi " &
                                            "AND Insumos.Obra_ins = ItemProcSI.Obra_itsi " &
                                            "AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi"

                ' The Mes_cins = Mes_insm term limits the match to the same month. The CompIns to
                ' Insumos join above has no month term.
                Case ENUM_TABJOINS.CompIns_Com_InsumoMes, ENUM_TABJOINS.InsumoMes_Com_CompIns
                    'CompIns
                    strSelect = strSelect & " ON InsumoMes.Empresa_insm = CompIns.Empresa_cins " &
                                            "AND InsumoMes.Obra_insm = CompIns.Obra_cins " &
                                            "AND InsumoMes.CodIns_insm = CompIns.Ins_cins " &
                                            "AND InsumoMes.Mes_insm = CompIns.Mes_cins"

                ' SiPend's month column is PlMes_si, so InsumoMes is matched per company, site,
                ' insumo and month.
                Case ENUM_TABJOINS.InsumoMes_Com_SiPend, ENUM_TABJOINS.SiPend_Com_InsumoMes
                    'InsumoMes
                    strSelect = strSelect & " ON InsumoMes.Empresa_insm = SiPend.Empresa_si " &
                                            "AND InsumoMes.Obra_insm = SiPend.Obra_si " &
                                            "AND InsumoMes.CodIns_insm = SiPend.Ins_si " &
                                            "AND InsumoMes.Mes_insm = SiPend.PlMes_si"

                ' All eight CompIns key columns are compared, insumo and month included. A SiPend
                ' row can match only CompIns rows with that same full key.
                Case ENUM_TABJOINS.CompIns_Com_SiPend, ENUM_TABJOINS.SiPend_Com_CompIns
                    'SiPend
                    strSelect = strSelect & " ON SiPend.Empresa_si = CompIns.Empresa_cins " &
                                          "AND SiPend.Obra_si = CompIns.Obra_cins " &
                                          "AND SiPend.Contrato_si = CompIns.Contrato_cins " &
                                          "AND SiPend.Prod_si = CompIns.Prod_cins " &
                                          "AND SiPend.Item_si = CompIns.Item_cins " &
                                          "AND SiPend.Comp_si = CompIns.Comp_cins " &
                                          "AND SiPend.PlMes_si = CompIns.Mes_cins " &
                                          "AND SiPend.Ins_si = CompIns.Ins_cins"

                ' No month is compared, so one Insumos row matches the InsumoMes rows of every
                ' month for that insumo.
                Case ENUM_TABJOINS.Insumos_Com_InsumoMes, ENUM_TABJOINS.InsumoMes_Com_Insumos
                    'Insumos           
                    strSelect = strSelect & " ON InsumoMes.Empresa_insm = Insumos.Empresa_ins " &
                                            "AND InsumoMes.Obra_insm = Insumos.Obra_ins " &
                                            "AND InsumoMes.CodIns_insm = Insumos.Cod_ins"

                ' All seven keys including month are compared, so AcServico rows of one month
                ' reach only PlanServ rows of that same month.
                Case ENUM_TABJOINS.PlanServ_Com_AcServico, ENUM_TABJOINS.AcServico_Com_PlanServ
                    'AcServico e PlanServ
                    strSelect = strSelect & " ON PlanServ.contrato_pls = AcServico.contrato_acs " &
                                            "AND PlanServ.Item_pls = AcServico.Item_acs " &
                                            "AND PlanServ.mes_pls = AcServico.mes_acs " &
                                            "AND PlanServ.serv_pls = AcServico.Serv_acs " &
                                            "AND PlanServ.prod_pls = AcServico.Prod_acs " &
                                            "AND PlanServ.Obra_pls = AcServico.Obra_acs " &
                                            "AND PlanServ.Empresa_pls = AcServico.Empresa_acs"

                ' Uses the same seven keys as the AcServico match, with EstruturaPlan's _ep
                ' columns. Sequencia_ep is not compared, so EstruturaPlan rows of several
                ' sequences can match one PlanServ row.
                Case ENUM_TABJOINS.PlanServ_Com_EstruturaPlan, ENUM_TABJOINS.EstruturaPlan_Com_PlanServ
                    'EstruturaPlan e PlanServ
                    strSelect = strSelect & " ON PlanServ.contrato_pls = EstruturaPlan.contrato_ep " &
                                            "AND PlanServ.Item_pls = EstruturaPlan.Item_ep " &
                                            "AND PlanServ.mes_pls = EstruturaPlan.mes_ep " &
                                            "AND PlanServ.serv_pls = EstruturaPlan.Serv_ep " &
                                            "AND PlanServ.prod_pls = EstruturaPlan.Prod_ep " &
                                            "AND PlanServ.Obra_pls = EstruturaPlan.Obra_ep " &
                                            "AND PlanServ.Empresa_pls = EstruturaPlan.Empresa_ep"

                ' SiPend's service column is Comp_si. Neither month nor insumo is compared, so
                ' SiPend rows of all months and insumos of a service match the same PlanTotal
                ' rows.
                Case ENUM_TABJOINS.PlanTotal_Com_SiPend, ENUM_TABJOINS.SiPend_Com_PlanTotal
                    'PlanTotal
                    strSelect = strSelect & " ON PlanTotal.Empresa_plt = SiPend.Empresa_si " &
                            "AND PlanTotal.Obra_plt = SiPend.Obra_si " &
                            "AND PlanTotal.Contrato_plt = SiPend.Contrato_si " &
                            "AND PlanTotal.Prod_plt = SiPend.Prod_si " &
                            "AND PlanTotal.Item_plt = SiPend.Item_si " &
                            "AND PlanTotal.Serv_plt = SiPend.Comp_si"

                ' ContratoPL names its product column Produto_ContPl and its service column
                ' Serv_ContPL. No insumo column is compared here, unlike the SiPend match further
                ' down.
                Case ENUM_TABJOINS.PlanTotal_Com_ContratoPL, ENUM_TABJOINS.ContratoPL_Com_PlanTotal
                    'PlanTotal
                    strSelect = strSelect & " ON PlanTotal.Empresa_plt = ContratoPL.Empresa_ContPl " &
                                            "AND PlanTotal.Obra_plt = ContratoPL.Obra_ContPL " &
                                            "AND PlanTotal.Contrato_plt = ContratoPL.Contrato_ContPl " &
                                            "AND PlanTotal.Prod_plt = ContratoPL.Produto_ContPl " &
                                            "AND PlanTotal.Item_plt = ContratoPL.Item_ContPl " &
                                            "AND PlanTotal.Serv_plt = ContratoPL.Serv_ContPL"

                ' ItemProcSi's service column is Comp_itsi. Neither month nor insumo is compared,
                ' so each process item matches on its planning position alone.
                Case ENUM_TABJOINS.PlanTotal_Com_ItemProcSi, ENUM_TABJOINS.ItemProcSI_Com_PlanTotal
                    'PlanTotal
                    strSelect = strSelect & " ON PlanTotal.Empresa_plt = ItemProcSi.Empresa_itsi " &
                                            "AND PlanTotal.Obra_plt = ItemProcSi.Obra_itsi " &
                                            "AND PlanTotal.Contrato_plt = ItemProcSi.Contrato_itsi " &
                                            "AND PlanTotal.Prod_plt = ItemProcSi.Prod_itsi " &
                                            "AND PlanTotal.Item_plt = ItemProcSi.Item_itsi " &
                                            "AND PlanTotal.Serv_plt = ItemProcSi.Comp_itsi"

                ' FEstoque is matched on the same six planning keys, written from the FEstoque
                ' side. The ItemProcSI match further down uses process number and insumo instead.
                Case ENUM_TABJOINS.PlanTotal_Com_FEstoque, ENUM_TABJOINS.FEstoque_Com_PlanTotal
                    'PlanTotal 
                    strSelect = strSelect & " ON FEstoque.Empresa_est = PlanTotal.Empresa_plt " &
                                            "AND FEstoque.Obra_Est = PlanTotal.Obra_plt " &
                                            "AND FEstoque.Contrato_Est = PlanTotal.Contrato_plt " &
                                            "AND FEstoque.Produto_Est = PlanTotal.Prod_plt " &
                                            "AND FEstoque.Serv_Est = PlanTotal.Serv_plt " &
                                            "AND FEstoque.Item_Est = PlanTotal.Item_plt"

                ' The ON text writes ItemPedSi, while the first Select adds ItemPedSI. The
                ' secondary rename ignores case, but the principal rename compares exactly, so
                ' strTabPrinc must be ItemPedSi for these qualifiers to change.
                Case ENUM_TABJOINS.PlanTotal_Com_ItemPedSI, ENUM_TABJOINS.ItemPedSI_Com_PlanTotal
                    'PlanTotal
                    strSelect = strSelect & " ON ItemPedSi.Empresa_PedSi = PlanTotal.Empresa_plt " &
                                                "AND ItemPedSi.Obra_PedSi = PlanTotal.Obra_plt " &
                                                "AND ItemPedSi.Item_PedSi = PlanTotal.Item_plt " &
                                                "AND ItemPedSi.Servico_PedSi = PlanTotal.Serv_plt " &
                                                "AND ItemPedSi.Produto_PedSi = PlanTotal.Prod_plt " &
                                                "AND ItemPedSi.Contrato_PedSi = PlanTotal.Contrato_plt"

                ' Entrada is matched on the six planning keys, with no month or insumo column
                ' compared.
                Case ENUM_TABJOINS.PlanTotal_Com_Entrada, ENUM_TABJOINS.Entrada_Com_PlanTotal
                    'PlanTotal
                    strSelect = strSelect & " ON Entrada.Empresa_Ent = PlanTotal.Empresa_plt " &
                                            "AND Entrada.Obra_Ent = PlanTotal.Obra_plt " &
                                            "AND Entrada.Item_Ent = PlanTotal.Item_plt " &
                                            "AND Entrada.Serv_Ent = PlanTotal.Serv_plt " &
                                            "AND Entrada.Produto_Ent = PlanTotal.Prod_plt " &
                                            "AND Entrada.Contrato_Ent = PlanTotal.Contrato_plt"

                ' The Padrao_UnIns = 1 test is in the ON clause rather than a WHERE. With a LEFT
                ' JOIN, an InsumosGeral row that has no default unit is kept with null unit
                ' columns instead of being dropped. With INNER the result is the same either way.
                Case ENUM_TABJOINS.InsumosGeral_Com_UnidInsumoGeral
                    'InsumosGeral
                    'condição da unidade padrão
                    strSelect = strSelect & " ON UnidInsumoGeral.CodIns_UnIns = InsumosGeral.Cod_ins " & _
                                            " AND UnidInsumoGeral.Padrao_UnIns = 1 "
                ' InsumoMes is matched per company, site, insumo and plan month, PlMes_psi. The
                ' extra spaces inside the strings only pad the SQL.
                Case ENUM_TABJOINS.PagamentosSI_Com_InsumoMes
                    'InsumoMes
                    strSelect = strSelect & " ON InsumoMes.Empresa_insm = PagamentosSI.Empresa_psi " &
                                     "     AND InsumoMes.Obra_insm = PagamentosSI.Obra_psi " &
                                     "     AND InsumoMes.CodIns_insm = PagamentosSI.Ins_psi " &
                                     "     AND InsumoMes.Mes_insm = PagamentosSI.PlMes_psi "
                ' Has the same four-column shape as the PagamentosSI match, using ComprasSI's _csi
                ' columns; ComprasSI must already be in the caller's query.
                Case ENUM_TABJOINS.ComprasSI_Com_InsumoMes
                    'InsumoMes
                    strSelect = strSelect & " ON InsumoMes.Empresa_insm = ComprasSI.Empresa_csi " &
                                     "     AND InsumoMes.Obra_insm = ComprasSI.Obra_csi " &
                                     "     AND InsumoMes.CodIns_insm = ComprasSI.Ins_csi " &
                                     "     AND InsumoMes.Mes_insm = ComprasSI.PlMes_csi "
                ' Saida is matched on the six planning keys. The ItemProcSI and SiSaida matches
                ' further down use process keys instead.
                Case ENUM_TABJOINS.PlanTotal_Com_Saida, ENUM_TABJOINS.Saida_Com_PlanTotal
                    'PlanTotal
                    strSelect = strSelect & " ON Saida.Empresa_Sai = PlanTotal.Empresa_plt " &
                                            "AND Saida.Obra_Sai = PlanTotal.Obra_plt " &
                                            "AND Saida.Item_Sai = PlanTotal.Item_plt " &
                                            "AND Saida.Serv_Sai = PlanTotal.Serv_plt " &
                                            "AND Saida.Produto_Sai = PlanTotal.Prod_plt " &
                                            "AND Saida.Contrato_Sai = PlanTotal.Contrato_plt"

                ' PagamentosSI's service column is Comp_psi. Unlike the CompIns match below, no
                ' month is compared here.
                Case ENUM_TABJOINS.PlanTotal_Com_PagamentosSI, ENUM_TABJOINS.PagamentosSI_Com_PlanTotal
                    'PlanTotal
                    strSelect = strSelect & " ON PagamentosSI.Empresa_psi = PlanTotal.Empresa_plt " &
                                                "AND PagamentosSI.Obra_psi = PlanTotal.Obra_plt " &
                                                "AND PagamentosSI.Item_psi = PlanTotal.Item_plt " &
                                                "AND PagamentosSI.Contrato_psi = PlanTotal.Contrato_plt " &
                                                "AND PagamentosSI.Prod_psi =  PlanTotal.Prod_plt " &
                                                "AND PagamentosSI.Comp_psi =  PlanTotal.Serv_plt"

                Case ENUM_TABJOINS.Insumos_Com_SiPend, ENUM_TABJOINS.SiPend_Com_Insumos
                    ' Only company, site and insumo are compared, so SiPend rows from every month
                    ' and service match the same Insumos row.
                    strSelect = strSelect & " ON SiPend.Ins_si = Insumos.Cod_ins " &
                                            "AND SiPend.Obra_si = Insumos.Obra_ins " &
                                            "AND SiPend.Empresa_si = Insumos.Empresa_ins "

                ' Seven keys are compared, month PLMes_psi included, but no insumo. Every CompIns
                ' insumo row of one position and month therefore matches the same payments. There
                ' is no mirrored value.
                Case ENUM_TABJOINS.CompIns_Com_PagamentosSI
                    'PagamentosSi
                    strSelect = strSelect & " ON PagamentosSI.Empresa_psi = CompIns.Empresa_cins " &
                                            " AND PagamentosSI.Obra_psi = CompIns.Obra_cins " &
                                            " AND PagamentosSI.Item_psi = CompIns.Item_cins " &
                                            " AND PagamentosSI.PLMes_psi = CompIns.Mes_cins " &
                                            " AND PagamentosSI.Comp_psi = CompIns.Comp_cins " &
                                            " AND PagamentosSI.Prod_psi = CompIns.Prod_cins " &
                                            " AND PagamentosSI.Contrato_psi = CompIns.Contrato_cins "

                ' Eight columns are compared: the seven planning keys plus InsumoPL_itsi against
                ' Ins_cins. A process item reaches only CompIns rows of its own planning insumo
                ' and month.
                Case ENUM_TABJOINS.CompIns_Com_ItemProcSi, ENUM_TABJOINS.ItemProcSI_Com_CompIns
                    'ItemProcSi
                    strSelect = strSelect & " ON ItemProcSi.Empresa_itsi = CompIns.Empresa_cins " &
                                            " AND ItemProcSi.Obra_itsi = CompIns.Obra_cins " &
                                            " AND ItemProcSi.Item_itsi = CompIns.Item_cins " &
                                            " AND ItemProcSi.PLMes_itsi = CompIns.Mes_cins " &
                                            " AND ItemProcSi.Comp_itsi = CompIns.Comp_cins " &
                                            " AND ItemProcSi.Prod_itsi = CompIns.Prod_cins " &
                                            " AND ItemProcSi.Contrato_itsi = CompIns.Contrato_cins" &
                                            " AND ItemProcSi.InsumoPL_itsi = CompIns.Ins_cins"

                ' ItemPedSI's planning insumo column InsVinc_PedSI pairs with Ins_cins, and its
                ' month PlMes_PedSI pairs with Mes_cins, for eight columns in all.
                Case ENUM_TABJOINS.CompIns_Com_ItemPedSI, ENUM_TABJOINS.ItemPedSI_Com_Compins
                    'ITEMPEDSI
                    strSelect = strSelect & " ON ItemPedSI.Empresa_PedSI = CompIns.Empresa_cins " &
                        " AND ItemPedSI.Obra_PedSI = CompIns.Obra_cins " &
                        " AND ItemPedSI.InsVinc_PedSI = CompIns.Ins_cins " &
                        " AND ItemPedSI.Item_PedSI = CompIns.Item_cins " &
                        " AND ItemPedSI.Contrato_PedSI = CompIns.Contrato_cins " &
                        " AND ItemPedSI.Servico_PedSI = CompIns.Comp_cins " &
                        " AND ItemPedSI.PlMes_PedSI = CompIns.Mes_cins " &
                        " AND ItemPedSI.Produto_PedSI = CompIns.Prod_cins "

                ' The added table is CompIns. TranspSi's planning insumo is InsPl_TransSi and its
                ' month is Mes_TransSi, and all eight CompIns key columns are compared.
                Case ENUM_TABJOINS.TranspSi_Com_CompIns
                    strSelect = strSelect & " ON  TranspSi.Empresa_TransSi = CompIns.Empresa_cins " &
                                             " AND TranspSi.Obra_TransSi = CompIns.Obra_cins " &
                                             " AND TranspSi.Item_TransSi = CompIns.Item_cins " &
                                             " AND TranspSi.Mes_TransSi = CompIns.Mes_cins " &
                                             " AND TranspSi.Serv_TransSi = CompIns.Comp_cins " &
                                             " AND TranspSi.Prod_TransSi = CompIns.Prod_cins " &
                                             " AND TranspSi.Contrato_TransSi = CompIns.Contrato_cins " &
                                             " AND TranspSi.InsPl_TransSi = CompIns.Ins_cins "

                ' Five columns are compared: company, site, Insumo_PedSi, order number and order
                ' item. Here Insumo_PedSi, not InsVinc_PedSi, pairs with the quotation table.
                Case ENUM_TABJOINS.ItensCotTemp_Com_ItemPedSi, ENUM_TABJOINS.ItemPedSI_Com_ItensCotTemp
                    'ItemPedSi
                    strSelect = strSelect & " ON ItensCot_Temp.Empresa_temp = ItemPedSI.Empresa_PedSi " &
                                            " AND ItensCot_Temp.Obra_temp = ItemPedSI.Obra_PedSi " &
                                            " AND ItensCot_Temp.Insumo_temp = ItemPedSI.Insumo_PedSi " &
                                            " AND ItensCot_Temp.ItemPed_temp = ItemPedSI.ItemPed_PedSi " &
                                            " AND ItensCot_Temp.NumPedido_temp = ItemPedSI.NumPedido_PedSi "

                ' ItensCotServ_temp keeps its code in Serv_ServTemp, which is matched against
                ' Insumo_PedSi. The table must already be in the query, because no case adds it.
                Case ENUM_TABJOINS.ItensCotServTemp_Com_ItemPedSi
                    'ItemPedSi
                    strSelect = strSelect & " ON ItensCotServ_temp.Empresa_ServTemp = ItemPedSI.Empresa_PedSi " &
                                            " AND ItensCotServ_temp.Obra_ServTemp = ItemPedSI.Obra_PedSi " &
                                            " AND ItensCotServ_temp.Serv_ServTemp = ItemPedSI.Insumo_PedSi " &
                                            " AND ItensCotServ_temp.ItemPed_ServTemp = ItemPedSI.ItemPed_PedSi " &
                                            " AND ItensCotServ_temp.NumPedido_ServTemp = ItemPedSI.NumPedido_PedSi "

                ' The match uses company, site, insumo, order number and order item, the same five
                ' links the ItemPedSI quotation matches use.
                Case ENUM_TABJOINS.ItensCotTemp_Com_ItensCotaNetTemp, ENUM_TABJOINS.ItensCotaNetTemp_Com_ItensCotTemp
                    'ItensCot_Temp
                    strSelect = strSelect & " ON ItensCot_Temp.Empresa_Temp = ItensCotaNet_Temp.Empresa_Cotn " &
                                            " AND ItensCot_Temp.Obra_Temp = ItensCotaNet_Temp.Obra_Cotn " &
                                            " AND ItensCot_Temp.Insumo_Temp = ItensCotaNet_Temp.CodIns_Cotn " &
                                            " AND ItensCot_Temp.NumPedido_Temp = ItensCotaNet_Temp.Pedido_Cotn " &
                                            " AND ItensCot_Temp.ItemPed_Temp = ItensCotaNet_Temp.ItemPed_Cotn "

                ' Only Empresa and Obra are compared. Each CompIns row therefore matches every
                ' ItensCot_Temp row of the same company and site, and row counts multiply
                ' accordingly.
                Case ENUM_TABJOINS.CompIns_Com_ItensCotTemp, ENUM_TABJOINS.ItensCotTemp_Com_Compins
                    'ItensCot_Temp
                    strSelect = strSelect & " ON ItensCot_Temp.Empresa_temp = CompIns.Empresa_cins " &
                                            " AND ItensCot_Temp.Obra_temp = CompIns.Obra_cins "

                ' ItemPedSI has two insumo columns. The joins to the planning tables (Insumos,
                ' CompIns, InsumoMes) use InsVinc_PedSi, and the joins to the quotation tables use
                ' Insumo_PedSi.
                Case ENUM_TABJOINS.Insumos_Com_ItemPedSI, ENUM_TABJOINS.ItemPedSI_Com_Insumos
                    'Insumos
                    strSelect = strSelect & " ON ItemPedSI.Empresa_PedSi = Insumos.Empresa_ins " &
                                            " AND ItemPedSI.Obra_PedSi = Insumos.Obra_ins " &
                                            " AND ItemPedSI.InsVinc_PedSi = Insumos.Cod_ins "

                ' Seven columns are compared, insumo and service included but no month. The
                ' ContratoPl spelling matters only for the exact-case principal rename.
                Case ENUM_TABJOINS.SiPend_Com_ContratoPL, ENUM_TABJOINS.ContratoPL_Com_SiPend
                    'SiPend
                    strSelect = strSelect & " ON SiPend.Empresa_si = ContratoPl.Empresa_ContPl" &
                                                " AND SiPend.Obra_si = ContratoPl.Obra_ContPl" &
                                                " AND SiPend.Ins_si = ContratoPl.Ins_ContPl" &
                                                " AND SiPend.Comp_si = ContratoPl.Serv_ContPl" &
                                                " AND SiPend.Item_si = ContratoPl.Item_ContPl" &
                                                " AND SiPend.Contrato_si = ContratoPl.Contrato_ContPl" &
                                                " AND SiPend.Prod_si = ContratoPl.Produto_ContPl"

                ' Five columns are compared, pairing Pedido_cotn with NumPedido_PedSi and
                ' CodIns_cotn with Insumo_PedSi.
                Case ENUM_TABJOINS.ItensCotaNetTemp_Com_ItemPedSi, ENUM_TABJOINS.ItemPedSi_Com_ItensCotaNetTemp
                    'ItemPedSi
                    strSelect = strSelect & " ON ItensCotaNet_temp.Empresa_cotn = ItemPedSi.Empresa_PedSi " &
                                            " AND ItensCotaNet_temp.Obra_cotn = ItemPedSi.Obra_PedSi " &
                                            " AND ItensCotaNet_temp.CodIns_cotn = ItemPedSi.Insumo_PedSi " &
                                            " AND ItensCotaNet_temp.Pedido_cotn = ItemPedSi.NumPedido_PedSi " &
                                            " AND ItensCotaNet_temp.ItemPed_cotn = ItemPedSi.ItemPed_PedSi"

                ' Four columns are compared: company, site, InsVinc_PedSi and PLMes_PedSi. Order
                ' items reach the InsumoMes rows of their planning insumo and month.
                Case ENUM_TABJOINS.InsumoMes_Com_ItemPedSI, ENUM_TABJOINS.ItemPedSI_Com_InsumoMes
                    'ItemPedSI
                    strSelect = strSelect & " ON ItemPedSI.Empresa_PedSi = InsumoMes.Empresa_insm" &
                                            " AND ItemPedSI.Obra_PedSi = InsumoMes.Obra_insm" &
                                            " AND ItemPedSI.InsVinc_PedSi = InsumoMes.CodIns_insm" &
                                            " AND ItemPedSI.PLMes_PedSi = InsumoMes.Mes_insm"

                ' Six planning keys are compared and no month, following the same PlanTotal
                ' pattern used for Entrada and Saida.
                Case ENUM_TABJOINS.PlanTotal_Com_AcServico, ENUM_TABJOINS.AcServico_Com_PlanTotal
                    'PlanTotal 
                    strSelect = strSelect & " ON AcServico.Empresa_acs = PlanTotal.Empresa_plt " &
                                            " AND AcServico.Obra_acs = PlanTotal.Obra_plt " &
                                            " AND AcServico.Item_acs = PlanTotal.Item_plt " &
                                            " AND AcServico.Serv_acs = PlanTotal.Serv_plt " &
                                            " AND AcServico.Prod_acs = PlanTotal.Prod_plt " &
                                            " AND AcServico.Contrato_acs = PlanTotal.Contrato_plt "

                ' Seven columns are compared, with Num_acs paired to NumAcs_acest; no month is
                ' compared.
                Case ENUM_TABJOINS.AcServico_Com_AcServicoEstrut, ENUM_TABJOINS.AcServicoEstrut_Com_AcServico
                    'AcServicoEstrut
                    strSelect = strSelect & " ON AcServico.Empresa_acs = AcServicoEstrut.Empresa_acest " &
                                            " AND AcServico.Obra_acs = AcServicoEstrut.Obra_acest " &
                                            " AND AcServico.Item_acs = AcServicoEstrut.Item_acest " &
                                            " AND AcServico.Serv_acs = AcServicoEstrut.Serv_acest " &
                                            " AND AcServico.Prod_acs = AcServicoEstrut.Prod_acest " &
                                            " AND AcServico.Contrato_acs = AcServicoEstrut.Contrato_acest " &
                                            " AND AcServico.Num_acs = AcServicoEstrut.NumAcs_acest "
                ' Eight columns are compared from the EstruturaPlan side, sequence and month both
                ' included.
                Case ENUM_TABJOINS.AcServicoEstrut_Com_EstruturaPlan, ENUM_TABJOINS.EstruturaPlan_Com_AcServicoEstrut
                    'EstruturaPlan
                    strSelect = strSelect & " ON EstruturaPlan.Empresa_ep = AcServicoEstrut.Empresa_acest " &
                                            " AND EstruturaPlan.Obra_ep = AcServicoEstrut.Obra_acest " &
                                            " AND EstruturaPlan.Item_ep = AcServicoEstrut.Item_acest " &
                                            " AND EstruturaPlan.Serv_ep = AcServicoEstrut.Serv_acest " &
                                            " AND EstruturaPlan.Prod_ep = AcServicoEstrut.Prod_acest " &
                                            " AND EstruturaPlan.Contrato_ep = AcServicoEstrut.Contrato_acest " &
                                            " AND EstruturaPlan.Sequencia_ep = AcServicoEstrut.Sequencia_acest " &
                                            " AND EstruturaPlan.Mes_ep = AcServicoEstrut.Mes_acest "

                ' Seven columns are compared, sequence included, but no month.
                Case ENUM_TABJOINS.EstruturaPlan_Com_EstruturaPlanTotal, ENUM_TABJOINS.EstruturaPlanTotal_Com_EstruturaPlan
                    'EstruturaPlanTotal
                    strSelect = strSelect & " ON EstruturaPlanTotal.Empresa_ept = EstruturaPlan.Empresa_ep " &
                                            " AND EstruturaPlanTotal.Obra_ept = EstruturaPlan.Obra_ep " &
                                            " AND EstruturaPlanTotal.Item_ept = EstruturaPlan.Item_ep " &
                                            " AND EstruturaPlanTotal.Serv_ept = EstruturaPlan.Serv_ep " &
                                            " AND EstruturaPlanTotal.Prod_ept = EstruturaPlan.Prod_ep " &
                                            " AND EstruturaPlanTotal.Contrato_ept = EstruturaPlan.Contrato_ep " &
                                            " AND EstruturaPlanTotal.Sequencia_ept = EstruturaPlan.Sequencia_ep "

                ' Uses the same seven columns as the EstruturaPlan match, with AcServicoEstrut on
                ' the other side. AcServicoEstrut's Mes_acest is not compared here.
                Case ENUM_TABJOINS.AcServicoEstrut_Com_EstruturaPlanTotal, ENUM_TABJOINS.EstruturaPlanTotal_Com_AcServicoEstrut
                    'EstruturaPlanTotal
                    strSelect = strSelect & " ON EstruturaPlanTotal.Empresa_ept = AcServicoEstrut.Empresa_acest " &
                                            " AND EstruturaPlanTotal.Obra_ept = AcServicoEstrut.Obra_acest " &
                                            " AND EstruturaPlanTotal.Item_ept = AcServicoEstrut.Item_acest " &
                                            " AND EstruturaPlanTotal.Serv_ept = AcServicoEstrut.Serv_acest " &
                                            " AND EstruturaPlanTotal.Prod_ept = AcServicoEstrut.Prod_acest " &
                                            " AND EstruturaPlanTotal.Contrato_ept = AcServicoEstrut.Contrato_acest " &
                                            " AND EstruturaPlanTotal.Sequencia_ept = AcServicoEstrut.Sequencia_acest "

                ' A single column is compared, the item code. No company or site columns are part
                ' of this match.
                Case ENUM_TABJOINS.EstruturaPlanTotal_Com_ItensDeEstrutura, ENUM_TABJOINS.ItensDeEstrutura_Com_EstruturaPlanTotal
                    'ItensDeEstrutura
                    strSelect = strSelect & " ON EstruturaPlanTotal.CodItem_ept = ItensDeEstrutura.Codigo_cger"

                ' Three columns are compared and no month, so every InsumoMes month of an insumo
                ' matches the same InsumoMesDesc rows.
                Case ENUM_TABJOINS.InsumoMes_Com_InsumoMesDesc, ENUM_TABJOINS.InsumoMesDesc_Com_InsumoMes
                    'InsumoMesDesc
                    strSelect = strSelect & " ON InsumoMesDesc.Empresa_IDesc = InsumoMes.Empresa_insm " &
                                            " AND InsumoMesDesc.Obra_IDesc = InsumoMes.Obra_insm " &
                                            " AND InsumoMesDesc.InsumoPl_IDesc = InsumoMes.CodIns_insm "

                ' Three columns are compared, the same shape as the InsumoMes match, keyed to
                ' Insumos.
                Case ENUM_TABJOINS.Insumos_Com_InsumoMesDesc, ENUM_TABJOINS.InsumoMesDesc_Com_Insumos
                    'InsumoMesDesc
                    strSelect = strSelect & " ON InsumoMesDesc.Empresa_IDesc = Insumos.Empresa_ins " &
                                            " AND InsumoMesDesc.Obra_IDesc = Insumos.Obra_ins " &
                                            " AND InsumoMesDesc.InsumoPl_IDesc = Insumos.Cod_ins "

                ' Four columns are compared. PlMes_IDesc pairs with Mes_cins, a term the InsumoMes
                ' and Insumos matches leave out.
                Case ENUM_TABJOINS.CompIns_Com_InsumoMesDesc, ENUM_TABJOINS.InsumoMesDesc_Com_CompIns
                    'InsumoMesDesc
                    strSelect = strSelect & " ON InsumoMesDesc.Empresa_IDesc = CompIns.Empresa_cins " &
                                            " AND InsumoMesDesc.Obra_IDesc = CompIns.Obra_cins " &
                                            " AND InsumoMesDesc.InsumoPl_IDesc = CompIns.Ins_cins " &
                                            " AND InsumoMesDesc.PlMes_IDesc = CompIns.Mes_cins"

                ' All ten key columns are compared; the ProcVinc join further down uses the same
                ' ten.
                Case ENUM_TABJOINS.ItemProcSI_Com_AdContSi, ENUM_TABJOINS.AdContSi_Com_ItemProcSi
                    'AderenciaContSi           
                    strSelect = strSelect & " ON AdContSi.Empresa_AdSi = ItemProcSi.Empresa_itsi " &
                                            " AND AdContSi.Obra_AdSi = ItemProcSi.Obra_itsi " &
                                            " AND AdContSi.NumProc_AdSi = ItemProcSi.NumProc_itsi " &
                                            " AND AdContSi.InsumoProc_AdSi = ItemProcSi.InsumoProc_itsi " &
                                            " AND AdContSi.Item_AdSi = ItemProcSi.Item_itsi " &
                                            " AND AdContSi.Prod_AdSi = ItemProcSi.Prod_itsi " &
                                            " AND AdContSi.Contrato_AdSi = ItemProcSi.Contrato_itsi " &
                                            " AND AdContSi.Comp_AdSi = ItemProcSi.Comp_itsi " &
                                            " AND AdContSi.InsumoPL_AdSi = ItemProcSi.InsumoPL_itsi " &
                                            " AND AdContSi.PLMes_AdSi = ItemProcSi.PLMes_itsi"

                ' FEstoque links to ItemProcSi through the process number and InsumoProc_itsi, not
                ' through the planning keys used in the PlanTotal join above.
                Case ENUM_TABJOINS.FEstoque_Com_ItemProcSI, ENUM_TABJOINS.ItemProcSI_Com_FEstoque
                    'FEstoque
                    strSelect = strSelect & " ON FEstoque.Empresa_est = ItemProcSi.Empresa_itsi" &
                                            " AND FEstoque.Obra_est = ItemProcSi.Obra_itsi" &
                                            " AND FEstoque.NumProc_est = ItemProcSi.NumProc_itsi" &
                                            " AND FEstoque.Ins_est = ItemProcSi.InsumoProc_itsi"

                ' Four columns are compared: company, site, process number and InsumoProc_itsi,
                ' the same shape as the FEstoque match above.
                Case ENUM_TABJOINS.ItemProcSI_Com_Saida, ENUM_TABJOINS.Saida_Com_ItemProcSI
                    'Saida
                    strSelect = strSelect & " ON Saida.Empresa_sai = ItemProcSi.Empresa_itsi" &
                                            " AND Saida.Obra_sai = ItemProcSi.Obra_itsi" &
                                            " AND Saida.NumProc_sai = ItemProcSi.NumProc_itsi" &
                                            " AND Saida.Ins_sai = ItemProcSi.InsumoProc_itsi"

                ' Five columns are compared. NumSai_sai pairs with NumSai_sisai, on top of the
                ' process number and process insumo.
                Case ENUM_TABJOINS.SiSaida_Com_Saida, ENUM_TABJOINS.Saida_Com_SiSaida
                    'SiSaida
                    strSelect = strSelect & " ON Saida.Empresa_sai = SiSaida.Empresa_sisai" &
                                            " AND Saida.Obra_sai = SiSaida.Obra_sisai" &
                                            " AND Saida.NumProc_sai = SiSaida.NumProc_sisai" &
                                            " AND Saida.Ins_sai = SiSaida.InsumoProc_sisai" &
                                            " AND Saida.NumSai_sai = SiSaida.NumSai_sisai"
                ' Ten columns are compared, covering planning keys and process keys. The ON text
                ' writes ItemProcSI, and the first Select adds ItemProcSi; only the
                ' case-insensitive secondary rename treats the two alike.
                Case ENUM_TABJOINS.SiSaida_Com_ItemProcSi, ENUM_TABJOINS.ItemProcSi_Com_SiSaida
                    'ItemProcSi
                    strSelect = strSelect & " ON  SiSaida.PLMes_sisai = ItemProcSI.PLMes_itsi" &
                                            " AND SiSaida.Contrato_sisai = ItemProcSI.Contrato_itsi" &
                                            " AND SiSaida.Comp_sisai = ItemProcSI.Comp_itsi" &
                                            " AND SiSaida.InsumoPL_sisai = ItemProcSI.InsumoPL_itsi" &
                                            " AND SiSaida.InsumoProc_sisai = ItemProcSI.InsumoProc_itsi" &
                                            " AND SiSaida.Item_sisai = ItemProcSI.Item_itsi" &
                                            " AND SiSaida.Prod_sisai = ItemProcSI.Prod_itsi" &
                                            " AND SiSaida.Empresa_sisai = ItemProcSI.Empresa_itsi" &
                                            " AND SiSaida.Obra_sisai = ItemProcSI.Obra_itsi" &
                                            " AND SiSaida.NumProc_sisai = ItemProcSI.NumProc_itsi"

                ' Eight columns are compared: the planning keys, the month, and InsumoPL_itsi
                ' against Ins_si.
                Case ENUM_TABJOINS.SiPend_Com_ItemProcSI, ENUM_TABJOINS.ItemProcSI_Com_SiPend
                    'SiPend
                    strSelect = strSelect & " ON SiPend.Empresa_si = ItemProcSi.Empresa_itsi " &
                                            " AND SiPend.Obra_si = ItemProcSi.Obra_itsi " &
                                            " AND SiPend.Item_si = ItemProcSi.Item_itsi " &
                                            " AND SiPend.Prod_si = ItemProcSi.Prod_itsi " &
                                            " AND SiPend.Contrato_si = ItemProcSi.Contrato_itsi " &
                                            " AND SiPend.Comp_si = ItemProcSi.Comp_itsi " &
                                            " AND SiPend.Ins_si = ItemProcSi.InsumoPL_itsi " &
                                            " AND SiPend.PLMes_si = ItemProcSi.PLMes_itsi"

                ' Seven columns are compared. AcServico's Serv_acs pairs with Comp_si and Mes_acs
                ' with PLMes_si, and no insumo is compared.
                Case ENUM_TABJOINS.AcServico_Com_SiPend, ENUM_TABJOINS.SiPend_Com_AcServico
                    strSelect = strSelect & " ON SiPend.Empresa_si = AcServico.Empresa_acs" &
                                            " AND SiPend.Obra_si = AcServico.Obra_acs" &
                                            " AND SiPend.Item_si = AcServico.Item_acs" &
                                            " AND SiPend.Prod_si = AcServico.Prod_acs" &
                                            " AND SiPend.Contrato_si = AcServico.Contrato_acs" &
                                            " AND SiPend.Comp_si = AcServico.Serv_acs" &
                                            " AND SiPend.PLMes_si = AcServico.Mes_acs"

                ' Four columns are compared, pairing InsumoPL_itsi and PLMes_itsi with InsumoMes's
                ' insumo and month.
                Case ENUM_TABJOINS.InsumoMes_Com_ItemProcSI, ENUM_TABJOINS.ItemProcSI_Com_InsumoMes
                    'InsumoMes
                    strSelect = strSelect & " ON ItemProcSI.Empresa_itsi = InsumoMes.Empresa_insm" &
                                            " AND ItemProcSI.Obra_itsi = InsumoMes.Obra_insm" &
                                            " AND ItemProcSI.InsumoPL_itsi = InsumoMes.CodIns_insm" &
                                            " AND ItemProcSI.PLMes_itsi = InsumoMes.Mes_insm"

                ' Seven columns are compared, month included, with CompIns's Comp_cins paired to
                ' Serv_acs.
                Case ENUM_TABJOINS.CompIns_Com_AcServico, ENUM_TABJOINS.AcServico_Com_CompIns
                    'AcServico
                    strSelect = strSelect & " ON CompIns.Empresa_cins = AcServico.Empresa_acs" &
                                            " AND CompIns.Obra_cins = AcServico.Obra_acs" &
                                            " AND CompIns.Item_cins = AcServico.Item_acs" &
                                            " AND CompIns.Prod_cins = AcServico.Prod_acs" &
                                            " AND CompIns.Contrato_cins = AcServico.Contrato_acs" &
                                            " AND CompIns.Comp_cins = AcServico.Serv_acs" &
                                            " AND CompIns.Mes_cins = AcServico.Mes_acs"

                ' All ten compared columns are process-item keys, written as one literal with no
                ' line continuations.
                Case ENUM_TABJOINS.ItemProcSI_Com_ProcVinc, ENUM_TABJOINS.ProcVinc_Com_ItemProcSI
                    strSelect = strSelect & " ON ProcVinc.Empresa_PrVinc = ItemProcSI.Empresa_itsi AND ProcVinc.Obra_PrVinc = ItemProcSI.Obra_itsi AND ProcVinc.NumProc_PrVinc = ItemProcSI.NumProc_itsi AND ProcVinc.InsumoProc_PrVinc = ItemProcSI.InsumoProc_itsi AND ProcVinc.Item_PrVinc = ItemProcSI.Item_itsi AND ProcVinc.Prod_PrVinc = ItemProcSI.Prod_itsi AND ProcVinc.Contrato_PrVinc = ItemProcSI.Contrato_itsi AND ProcVinc.Comp_PrVinc = ItemProcSI.Comp_itsi AND ProcVinc.InsumoPL_PrVinc = ItemProcSI.InsumoPL_itsi AND ProcVinc.PLMes_PrVinc = ItemProcSI.PLMes_itsi"
                Case ENUM_TABJOINS.ContratoPL_Com_ItensContSi
                    ' Two contract columns are paired separately: ContratoPl_ItSi with
                    ' Contrato_ContPl, and Contrato_ItSi with CodCont_ContPl. Swapping them
                    ' compares different values.
                    strSelect = strSelect & " ON ItensContSi.ContratoPl_ItSi = ContratoPl.Contrato_ContPl " &
                                            " AND ItensContSi.Empresa_ItSi = ContratoPl.Empresa_ContPl" &
                                            " AND ItensContSi.Obra_ItSi = ContratoPl.Obra_ContPl" &
                                            " AND ItensContSi.Ins_ItSi = ContratoPl.Ins_ContPl" &
                                            " AND ItensContSi.Serv_ItSi = ContratoPl.Serv_ContPl" &
                                            " AND ItensContSi.ItemPl_ItSi = ContratoPl.Item_ContPl" &
                                            " AND ItensContSi.Contrato_ItSi = ContratoPl.CodCont_ContPl" &
                                            " AND ItensContSi.Produto_ItSi = ContratoPl.Produto_ContPl"
                Case ENUM_TABJOINS.ItensContSi_Com_AdContSi
                    ' The same split applies here. Contrato_AdSi pairs with ContratoPl_ItSi and
                    ' NumContrato_AdSi with Contrato_ItSi. The item columns split likewise:
                    ' ItemCont_AdSi pairs with Item_ItSi, and Item_AdSi with ItemPl_ItSi.
                    strSelect = strSelect & " ON AdContSi.Empresa_AdSi = ItensContSi.Empresa_ItSi " &
                                        " AND AdContSi.NumContrato_AdSi = ItensContSi.Contrato_ItSi " &
                                        " AND AdContSi.ItemCont_AdSi = ItensContSi.Item_ItSi " &
                                        " AND AdContSi.Obra_AdSi = ItensContSi.Obra_ItSi " &
                                        " AND AdContSi.InsumoPL_AdSi = ItensContSi.Ins_ItSi " &
                                        " AND AdContSi.Comp_AdSi = ItensContSi.Serv_ItSi " &
                                        " AND AdContSi.Item_AdSi = ItensContSi.ItemPl_ItSi " &
                                        " AND AdContSi.Prod_AdSi = ItensContSi.Produto_ItSi " &
                                        " AND AdContSi.Contrato_AdSi = ItensContSi.ContratoPl_ItSi "

                ' Three columns are compared: contract, item and company; no site column is part
                ' of the match.
                Case ENUM_TABJOINS.ItensContSi_Com_ItensContrato
                    strSelect = strSelect & " ON ItensContrato.Contrato_itens = ItensContSi.Contrato_ItSi " &
                                    "  AND ItensContrato.Item_Itens = ItensContSi.Item_ItSi " &
                                    " AND ItensContrato.Empresa_itens = ItensContSi.Empresa_ItSi "
                ' Two column pairs link a Calculo row to its ProvDescCalc rows: NumCapRh and
                ' DataFolha.
                Case ENUM_TABJOINS.Calculo_Com_ProvDescCalc
                    'ProvDescCalc
                    strSelect = strSelect & " ON Calculo.NumCapRh_Cal = ProvDescCalc.NumCapRh_PDC AND DataFolha_Cal = ProvDescCalc.DataFolha_PDC"
                Case ENUM_TABJOINS.SetViabilidade_Com_CategSet
                    'CategSet
                    strSelect = strSelect & " ON SetViabilidade.Num_Set = CategSet.NumSet_CatSet " &
                        " AND SetViabilidade.NumContEmpree_Set = CategSet.NumContEmpree_CatSet " &
                        " AND SetViabilidade.CodEmpree_Set = CategSet.CodEmpree_Set " &
                        " AND SetViabilidade.Emp_Set = CategSet.Emp_CatSet "
                ' Two columns are compared: Num_Empree with NumEmpree_ContEmpree, plus the company
                ' column on each side.
                Case ENUM_TABJOINS.CadastroEmpreendimento_Com_ControleEmpreendimento
                    'ControleEmpreendimento
                    strSelect = strSelect & " ON CadastroEmpreendimento.Num_Empree = ControleEmpreendimento.NumEmpree_ContEmpree " &
                        " AND CadastroEmpreendimento.Emp_Empree = ControleEmpreendimento.Emp_ContEmpree "
                ' Three columns are compared. ControleEmpreendimento's own Num_ContEmpree pairs
                ' with NumContEmpree_Set.
                Case ENUM_TABJOINS.ControleEmpreendimento_Com_SetViabilidade
                    'SetViabilidade
                    strSelect = strSelect & " ON ControleEmpreendimento.Emp_ContEmpree = SetViabilidade.Emp_Set " &
                        " AND ControleEmpreendimento.NumEmpree_ContEmpree = SetViabilidade.CodEmpree_Set " &
                        " AND ControleEmpreendimento.Num_ContEmpree = SetViabilidade.NumContEmpree_Set "
                ' The added table here is ItensMedicao. The ON text refers to Medicoes, which must
                ' already be present under that name or under the principal alias.
                Case ENUM_TABJOINS.ItensMedicao_Com_Medicao
                    'Medicao
                    strSelect = strSelect & " ON ItensMedicao.Empresa_Item = Medicoes.Empresa_med " &
                        " AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med " &
                        " AND ItensMedicao.CodMed_Item = Medicoes.Cod_med "
                ' Four columns are compared. ItensContrato's Serv_itens pairs with Ins_Item, and
                ' Item_Itens with ItensCont_Item.
                Case ENUM_TABJOINS.ItensContrato_Com_ItensMedicao
                    'ItensMedicao
                    strSelect = strSelect & " ON ItensContrato.Empresa_itens = ItensMedicao.Empresa_Item " &
                        " AND ItensContrato.Contrato_itens = ItensMedicao.Contrato_Item " &
                        " AND ItensContrato.Serv_itens = ItensMedicao.Ins_Item " &
                        " AND ItensContrato.Item_Itens = ItensMedicao.ItensCont_Item "
                ' Four columns are compared: NumSai_sai pairs with NumEst_ireq and
                ' NumRequisicao_Sai with NumRequisicao_ireq. Saida must already be present.
                Case ENUM_TABJOINS.Saida_Com_ItensRequisicoes
                    strSelect = strSelect & " ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq " &
                                            " AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq " &
                                            " AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq " &
                                            " AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq "
                ' Three columns are compared, with TranspSi's planning insumo InsPl_TransSi
                ' against Cod_ins; no month is compared.
                Case ENUM_TABJOINS.Insumos_Com_TranspSi
                    'TranspSi
                    strSelect = strSelect & " ON  Insumos.Empresa_ins = TranspSi.Empresa_TransSi" &
                                            " AND Insumos.Obra_ins = TranspSi.Obra_TransSi" &
                                            " AND Insumos.Cod_ins = TranspSi.InsPl_TransSi"
                ' Six planning keys are compared; TranspSi's service column is Serv_TransSi, and
                ' the added table is PlanTotal.
                Case ENUM_TABJOINS.TranspSi_Com_PlanTotal
                    'PlanTotal
                    strSelect = strSelect & " ON  PlanTotal.Empresa_plt = TranspSi.Empresa_TransSi" &
                                            " AND PlanTotal.Obra_plt = TranspSi.Obra_TransSi" &
                                            " AND PlanTotal.Contrato_plt = TranspSi.Contrato_TransSi" &
                                            " AND PlanTotal.Prod_plt = TranspSi.Prod_TransSi" &
                                            " AND PlanTotal.Item_plt = TranspSi.Item_TransSi" &
                                            " AND PlanTotal.Serv_plt = TranspSi.Serv_TransSi"
                ' Seven columns are compared, month included. The added table is PlanServ, and
                ' SiPend must already be present.
                Case ENUM_TABJOINS.SiPend_Com_PlanServ
                    'PlanServ
                    strSelect = strSelect & " ON SiPend.Empresa_si = PlanServ.Empresa_pls" &
                        " AND SiPend.Obra_si = PlanServ.Obra_pls" &
                        " AND SiPend.Item_si = PlanServ.Item_pls" &
                        " AND SiPend.Prod_si = PlanServ.Prod_pls" &
                        " AND SiPend.Contrato_si = PlanServ.Contrato_pls" &
                        " AND SiPend.Comp_si = PlanServ.Serv_pls" &
                        " AND SiPend.PLMes_si = PlanServ.Mes_pls"
                ' NumGestao_pls must match as well, so rows of different NumGestao values never
                ' pair even when all other keys agree.
                Case ENUM_TABJOINS.PlanServGe_Com_CompInsGe
                    'PlanServGe
                    strSelect = strSelect & " ON PlanServGe.Empresa_pls = CompInsGe.Empresa_cins" &
                        " AND PlanServGe.Obra_pls = CompInsGe.Obra_cins" &
                        " AND PlanServGe.Contrato_pls = CompInsGe.Contrato_cins" &
                        " AND PlanServGe.Prod_pls = CompInsGe.Prod_cins" &
                        " AND PlanServGe.Item_pls = CompInsGe.Item_cins" &
                        " AND PlanServGe.Serv_pls = CompInsGe.Comp_cins" &
                        " AND PlanServGe.Mes_pls = CompInsGe.Mes_cins" &
                        " AND PlanServGe.NumGestao_pls = CompInsGe.NumGestao_cins"
                ' PlanTotalGe has no month column in this match, while the PlanServGe to CompInsGe
                ' join compares Mes as well.
                Case ENUM_TABJOINS.PlanTotalGe_Com_PlanServGe
                    'PlanServGe
                    strSelect = strSelect & " ON PlanTotalGe.Empresa_pltg = PlanServGe.Empresa_pls" &
                        " AND PlanTotalGe.Obra_pltg = PlanServGe.Obra_pls" &
                        " AND PlanTotalGe.Contrato_pltg = PlanServGe.Contrato_pls" &
                        " AND PlanTotalGe.Prod_pltg = PlanServGe.Prod_pls" &
                        " AND PlanTotalGe.Item_pltg = PlanServGe.Item_pls" &
                        " AND PlanTotalGe.Serv_pltg = PlanServGe.Serv_pls" &
                        " AND PlanTotalGe.NumGestao_pltg = PlanServGe.NumGestao_pls"
                ' Three columns are compared, the same shape as the CompIns match to Insumos, but
                ' reading CompInsGe; this value adds Insumos.
                Case ENUM_TABJOINS.CompInsGe_Com_Insumos
                    'Insumos
                    strSelect = strSelect & " ON Insumos.Empresa_ins = CompInsGe.Empresa_cins" &
                        " AND Insumos.Obra_ins = CompInsGe.Obra_cins" &
                        " AND Insumos.Cod_ins = CompInsGe.Ins_cins"
                ' All eight CompIns key columns are compared between CompInsGe and CompIns, but
                ' NumGestao_cins is not. CompInsGe rows that differ only in NumGestao_cins all
                ' match the same CompIns row.
                Case ENUM_TABJOINS.CompInsGe_Com_CompIns
                    'CompInsGe
                    strSelect = strSelect & " ON CompInsGe.Empresa_cins = CompIns.Empresa_cins " &
                        "  AND CompInsGe.Obra_cins = CompIns.Obra_cins " &
                        "  AND CompInsGe.Contrato_cins = CompIns.Contrato_cins " &
                        "  AND CompInsGe.Prod_cins = CompIns.Prod_cins " &
                        "  AND CompInsGe.Item_cins = CompIns.Item_cins " &
                        "  AND CompInsGe.Comp_cins = CompIns.Comp_cins " &
                        "  AND CompInsGe.Mes_cins = CompIns.Mes_cins " &
                        "  AND CompInsGe.Ins_cins = CompIns.Ins_cins"
                ' Besides the key columns, qdade, dini and dfim must also be equal. A PlanServ row
                ' whose quantity or dates differ from the PlanServGe row finds no match.
                Case ENUM_TABJOINS.PlanServGe_Com_PlanServ
                    'PlanServ           
                    strSelect = strSelect & " ON  PlanServGe.Empresa_pls = PlanServ.Empresa_pls " &
                "  AND PlanServGe.Obra_pls = PlanServ.Obra_pls " &
                "  AND PlanServGe.Contrato_pls = PlanServ.Contrato_pls " &
                "  AND PlanServGe.Prod_pls = PlanServ.Prod_pls " &
                "  AND PlanServGe.Item_pls = PlanServ.Item_pls " &
                "  AND PlanServGe.Serv_pls = PlanServ.Serv_pls " &
                "  AND PlanServGe.qdade_pls = PlanServ.qdade_pls " &
                "  AND PlanServGe.dini_pls = PlanServ.dini_pls " &
                "  AND PlanServGe.dfim_pls = PlanServ.dfim_pls"

                ' Adds PlanTotal to a query already holding ServicosTipologiaProducao; the six
                ' pairs are written from the PlanTotal side.
                Case ENUM_TABJOINS.PlanTotal_Com_ServicosTipologiaProducao
                    'PlanTotal
                    strSelect = strSelect & " ON  PlanTotal.Empresa_plt = ServicosTipologiaProducao.Empresa_stp " &
                        " AND PlanTotal.Obra_plt = ServicosTipologiaProducao.Obra_stp " &
                        " AND PlanTotal.Prod_plt = ServicosTipologiaProducao.Prod_stp " &
                        " AND Item_plt = ServicosTipologiaProducao.Item_stp " &
                        " AND PlanTotal.Serv_plt = ServicosTipologiaProducao.Serv_stp " &
                        " AND PlanTotal.Contrato_plt = ServicosTipologiaProducao.Contrato_stp "
                ' Uses the same six pairs as the case above, written from the
                ' ServicosTipologiaProducao side; this value adds ServicosTipologiaProducao.
                Case ENUM_TABJOINS.ServicosTipologiaProducao_Com_PlanTotal
                    'ServicosTipologiaProducao
                    strSelect = strSelect & " ON  ServicosTipologiaProducao.Empresa_stp = PlanTotal.Empresa_plt " &
                        " AND ServicosTipologiaProducao.Obra_stp = PlanTotal.Obra_plt " &
                        " AND ServicosTipologiaProducao.Prod_stp  = PlanTotal.Prod_plt " &
                        " AND ServicosTipologiaProducao.Item_stp = Item_plt " &
                        " AND ServicosTipologiaProducao.Serv_stp = PlanTotal.Serv_plt " &
                        " AND ServicosTipologiaProducao.Contrato_stp = PlanTotal.Contrato_plt "

                ' Six planning keys are compared, with TarefaServico's product column
                ' Produto_TarSer. Both values share this text.
                Case ENUM_TABJOINS.PlanTotal_Com_TarefaServico, ENUM_TABJOINS.TarefaServico_Com_PlanTotal
                    strSelect = strSelect & " ON  TarefaServico.Empresa_TarSer = PlanTotal.Empresa_plt " &
                        " AND TarefaServico.Obra_TarSer = PlanTotal.Obra_plt " &
                        " AND TarefaServico.Produto_TarSer = PlanTotal.Prod_plt " &
                        " AND TarefaServico.Serv_TarSer = PlanTotal.Serv_plt " &
                        " AND TarefaServico.Contrato_TarSer = PlanTotal.Contrato_plt " &
                        " AND TarefaServico.Item_TarSer = PlanTotal.Item_plt "

                ' Eight columns are compared, including NumAcs_tac against Num_acs and the month.
                ' Each task row matches only AcServico rows with the same Num_acs and month.
                Case ENUM_TABJOINS.AcServico_Com_TarefaAcServicoFunc, ENUM_TABJOINS.TarefaAcServicoFunc_Com_AcServico
                    strSelect = strSelect & " ON  TarefaAcServicoFunc.Empresa_tac = AcServico.Empresa_acs " &
                        " AND TarefaAcServicoFunc.Obra_tac = AcServico.Obra_acs " &
                        " AND TarefaAcServicoFunc.Prod_tac = AcServico.Prod_acs " &
                        " AND TarefaAcServicoFunc.Serv_tac = AcServico.Serv_acs " &
                        " AND TarefaAcServicoFunc.Item_tac = AcServico.Item_acs " &
                        " AND TarefaAcServicoFunc.NumAcs_tac = AcServico.Num_acs " &
                        " AND TarefaAcServicoFunc.Contrato_tac = AcServico.Contrato_acs " &
                        " AND TarefaAcServicoFunc.Mes_tac = AcServico.Mes_acs "

                ' These two values return a complete SELECT ... UNION SELECT statement instead of
                ' a join fragment. The assignments below overwrite whatever the first Select and
                ' the secondary alias step produced. So eTipoJoin and strAliasTabSec have no
                ' effect here, and only the principal-table rename at the end still applies.
                Case ENUM_TABJOINS.ParcProc_Com_RelAdmObraProc, ENUM_TABJOINS.ContasPagas_Com_RelAdmObraProc
                    ' The inner Select repeats the outer condition so both report values can share
                    ' the UNION text appended after it.
                    Select Case eTabJoins
                        Case ENUM_TABJOINS.ParcProc_Com_RelAdmObraProc
                            ' RelatorioAdmObra and Obras each appear twice in this query. RelADM
                            ' and obr are reached through the nota's own ObraRelAdm/NumRelAdm
                            ' fields, and the unaliased copies through RelAdmObraProc. All of them
                            ' are LEFT JOINs, so Coalesce takes the value from the nota's direct
                            ' link first and falls back to the RelAdmObraProc path. A nota with
                            ' neither link still appears, with null description and obra columns.
                            ' Unlike the ContasPagas report and the UNION branch, this branch does
                            ' not filter on TipoTxAdm_RelAdmObr = 1.
                            strSelect = " SELECT Distinct Coalesce(RelADM.Descricao_RelAdmObr,RelatorioAdmObra.Descricao_RelAdmObr) AS Descricao_RelAdmObr,  " & vbNewLine & _
                                        " Coalesce(RelADM.Num_RelAdmObr,RelatorioAdmObra.Num_RelAdmObr) AS Num_RelAdmObr,  " & vbNewLine & _
                                        " Coalesce(RelADM.Obra_RelAdmObr,RelatorioAdmObra.Obra_RelAdmObr) AS Obra_RelAdmObr,  " & vbNewLine & _
                                        " Coalesce(obr.descr_obr,Obras.descr_obr) AS descr_obr,  " & vbNewLine & _
                                        " NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe,  " & vbNewLine & _
                                        " Notfisc_Proc.Num_Proc, Notfisc_Proc.NumParc_Proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Empresa_proc " & vbNewLine & _
                                        " FROM Notfisc_Proc  WITH(NOLOCK) " & vbNewLine & _
                                        " INNER JOIN NotasFiscaisEnt WITH(NOLOCK) ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe  " & vbNewLine & _
                                        " AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe                              " & vbNewLine & _
                                        " LEFT JOIN RelatorioAdmObra RelADM  WITH(NOLOCK)ON RelADM.Empresa_RelAdmObr = NotasFiscaisEnt.Empresa_nfe  " & vbNewLine & _
                                        " AND RelADM.Obra_RelAdmObr = NotasFiscaisEnt.ObraRelAdm_nfe  " & vbNewLine & _
                                        " AND RelADM.Num_RelAdmObr = NotasFiscaisEnt.NumRelAdm_nfe " & vbNewLine & _
                                        " LEFT JOIN RelAdmObraProc  WITH(NOLOCK) ON  RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc  " & vbNewLine & _
                                        " AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc  " & vbNewLine & _
                                        " AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc  " & vbNewLine & _
                                        " AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc  " & vbNewLine & _
                                        " AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc                        " & vbNewLine & _
                                        " LEFT JOIN RelatorioAdmObra WITH(NOLOCK) ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc   " & vbNewLine & _
                                        " AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc   " & vbNewLine & _
                                        " AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc " & vbNewLine & _
                                        " LEFT JOIN Obras WITH(NOLOCK) ON Obras.Empresa_obr = RelatorioAdmObra.Empresa_RelAdmObr                          " & vbNewLine & _
                                        " AND Obras.cod_obr = RelatorioAdmObra.Obra_RelAdmObr                        " & vbNewLine & _
                                        " LEFT JOIN Obras obr WITH(NOLOCK) ON obr.Empresa_obr = RelADM.Empresa_RelAdmObr AND obr.cod_obr = RelADM.Obra_RelAdmObr "
                            ' The inner join to Parc_Proc keeps only notas tied to a parcel. NOT
                            ' EXISTS leaves out parcels already recorded in RelAdmObraProcVinc;
                            ' those are reported by the UNION branch with the linked process and
                            ' parcel numbers instead.
                            strSelect &= "                       INNER JOIN Parc_Proc WITH(NOLOCK) ON Notfisc_Proc.Empresa_proc = Parc_Proc.Empresa_proc " & vbNewLine & _
                                                    "                       AND Notfisc_Proc.Num_Proc = Parc_Proc.Num_Proc " & vbNewLine & _
                                                    "                       AND Notfisc_Proc.NumParc_Proc = Parc_Proc.NumParc_Proc " & vbNewLine & _
                                                    "                       AND Notfisc_Proc.Obra_Proc = Parc_Proc.Obra_Proc" & vbNewLine & _
                                        " WHERE NOT EXISTS( SELECT * FROM RelAdmObraProcVinc WITH(NOLOCK) WHERE RelAdmObraProcVinc.Empresa_RelProcVinc = Parc_Proc.Empresa_proc " & vbNewLine & _
                                        "                 AND RelAdmObraProcVinc.ObraProc_RelProcVinc = Parc_Proc.Obra_Proc  " & vbNewLine & _
                                        "                 AND RelAdmObraProcVinc.NumProcVinc_ProcParVinc = Parc_Proc.Num_Proc  " & vbNewLine & _
                                        "                 AND RelAdmObraProcVinc.NumParcProcVinc_ProcParVinc = Parc_Proc.NumParc_Proc) " & vbNewLine

                        Case ENUM_TABJOINS.ContasPagas_Com_RelAdmObraProc
                            ' Every join here is INNER, so a nota appears only when it has a
                            ' RelAdmObraProc row, a report with TipoTxAdm_RelAdmObr = 1, an Obras
                            ' row and a ContasPagas payment. The report and obra columns are left
                            ' unqualified because RelatorioAdmObra and Obras appear only once in
                            ' this query.
                            strSelect = " SELECT Distinct Descricao_RelAdmObr, Num_RelAdmObr, Obra_RelAdmObr, descr_obr, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe,  " & vbNewLine & _
                                             "           Notfisc_Proc.Num_Proc, Notfisc_Proc.NumParc_Proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Empresa_proc " & vbNewLine & _
                                             "                      FROM NotasFiscaisEnt WITH(NOLOCK)   " & vbNewLine & _
                                             "                       INNER JOIN Notfisc_Proc WITH(NOLOCK) ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe   " & vbNewLine & _
                                             "                       AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe  " & vbNewLine & _
                                             "                       INNER JOIN RelAdmObraProc WITH(NOLOCK)  ON  RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc  " & vbNewLine & _
                                             "                       AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc  " & vbNewLine & _
                                             "                       AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc  " & vbNewLine & _
                                             "                       AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc  " & vbNewLine & _
                                             "                       AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc  " & vbNewLine & _
                                             "                       INNER JOIN RelatorioAdmObra WITH(NOLOCK) ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc   " & vbNewLine & _
                                             "                       AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc   " & vbNewLine & _
                                             "                       AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc  " & vbNewLine & _
                                             "                       AND RelatorioAdmObra.TipoTxAdm_RelAdmObr = 1  " & vbNewLine & _
                                             "                       INNER JOIN Obras WITH(NOLOCK) ON Obras.Empresa_obr = RelatorioAdmObra.Empresa_RelAdmObr   " & vbNewLine & _
                                             "                       AND Obras.cod_obr = RelatorioAdmObra.Obra_RelAdmObr " & vbNewLine & _
                                             "                       INNER JOIN ContasPagas WITH(NOLOCK) ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag " & vbNewLine & _
                                             "                       AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag " & vbNewLine & _
                                             "                       AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag " & vbNewLine & _
                                             "                       AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag                 " & vbNewLine & _
                                             " WHERE NOT EXISTS( SELECT * FROM RelAdmObraProcVinc WITH(NOLOCK) WHERE RelAdmObraProcVinc.Empresa_RelProcVinc = ContasPagas.Empresa_pag " & vbNewLine & _
                                             "                 AND RelAdmObraProcVinc.ObraProc_RelProcVinc = ContasPagas.ObraProc_Pag  " & vbNewLine & _
                                             "                 AND RelAdmObraProcVinc.NumProcVinc_ProcParVinc = ContasPagas.NumProc_Pag  " & vbNewLine & _
                                             "                 AND RelAdmObraProcVinc.NumParcProcVinc_ProcParVinc = ContasPagas.NumParc_Pag) " & vbNewLine
                    End Select

                    ' UNION sits after the inner Select so both reports share the same second
                    ' branch. Each first branch ends with vbNewLine, which keeps UNION from
                    ' running into the last WHERE condition. Both branches must return the same
                    ' ten columns in the same order, and the result column names come from the
                    ' first branch. UNION also removes rows that appear in both branches.
                    strSelect &= "UNION " & vbNewLine
                    ' Num_Proc and NumParc_Proc come from RelAdmObraProcVinc here, under the same
                    ' names as in the first branch. A nota linked to several processes or parcels
                    ' therefore gives one row per link.
                    strSelect &= " SELECT Distinct Descricao_RelAdmObr, Num_RelAdmObr, Obra_RelAdmObr, descr_obr, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe,  " & vbNewLine & _
                                  "            RelAdmObraProcVinc.NumProcVinc_ProcParVinc AS Num_Proc, RelAdmObraProcVinc.NumParcProcVinc_ProcParVinc as NumParc_Proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Empresa_proc " & vbNewLine & _
                                  "                      FROM NotasFiscaisEnt WITH(NOLOCK)   " & vbNewLine & _
                                  "                       INNER JOIN Notfisc_Proc WITH(NOLOCK) ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe   " & vbNewLine & _
                                  "                       AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe  " & vbNewLine & _
                                  "                       INNER JOIN RelAdmObraProc WITH(NOLOCK)  ON  RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc  " & vbNewLine & _
                                  "                       AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc  " & vbNewLine & _
                                  "                       AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc  " & vbNewLine & _
                                  "                       AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc  " & vbNewLine & _
                                  "                       AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc  " & vbNewLine & _
                                  "                       INNER JOIN RelatorioAdmObra WITH(NOLOCK) ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc   " & vbNewLine & _
                                  "                       AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc   " & vbNewLine & _
                                  "                       AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc  " & vbNewLine & _
                                  "                       AND RelatorioAdmObra.TipoTxAdm_RelAdmObr = 1  " & vbNewLine & _
                                  "                       INNER JOIN Obras WITH(NOLOCK) ON Obras.Empresa_obr = RelatorioAdmObra.Empresa_RelAdmObr   " & vbNewLine & _
                                  "                       AND Obras.cod_obr = RelatorioAdmObra.Obra_RelAdmObr " & vbNewLine & _
                                  "                       INNER JOIN RelAdmObraProcVinc WITH(NOLOCK) ON RelAdmObraProcVinc.Empresa_RelProcVinc = RelAdmObraProc.Empresa_RelProc  " & vbNewLine & _
                                  "                       AND RelAdmObraProcVinc.ObraProc_RelProcVinc = RelAdmObraProc.ObraProc_RelProc  " & vbNewLine & _
                                  "                       AND RelAdmObraProcVinc.NumProc_RelProcVinc = RelAdmObraProc.NumProc_RelProc  " & vbNewLine & _
                                  "                       AND RelAdmObraProcVinc.NumParc_RelProcVinc = RelAdmObraProc.NumParc_RelProc  " & vbNewLine & _
                                  "                       AND RelAdmObraProcVinc.NumNfe_RelProcVinc = RelAdmObraProc.NumNfe_RelProc  " & vbNewLine & _
                                  "                       AND RelAdmObraProcVinc.ObraRelAdm_RelProcVinc = RelAdmObraProc.ObraRelAdm_RelProc  " & vbNewLine & _
                                  "                       AND RelAdmObraProcVinc.NumRelAdm_RelProcVinc = RelAdmObraProc.NumRelAdm_RelProc "

                ' Each of the three AplicacaoProdInsumo ON texts ends in vbNewLine, so whatever
                ' the caller appends begins on a fresh line.
                Case ENUM_TABJOINS.AplicacaoProdInsumo_Com_InsumosGeral
                    ' Tipo_api is fixed at 1 for this join and for Composicoes, and at 0 for
                    ' PrdSrv. Keeping the test in ON preserves LEFT JOIN semantics. The added
                    ' table is AplicacaoProdInsumo, so InsumosGeral must already be in the query.
                    strSelect = strSelect & " ON AplicacaoProdInsumo.Num_api = InsumosGeral.NumApi_ins " & vbNewLine & _
                    " AND AplicacaoProdInsumo.Tipo_api = 1 " & vbNewLine
                Case ENUM_TABJOINS.AplicacaoProdInsumo_Com_Composicao
                    ' The ON text names Composicoes, which must already be in the query under that
                    ' name or under the principal alias.
                    strSelect = strSelect & " ON AplicacaoProdInsumo.Num_api = Composicoes.NumApi_comp " & vbNewLine & _
                    " AND AplicacaoProdInsumo.Tipo_api = 1 " & vbNewLine
                Case ENUM_TABJOINS.AplicacaoProdInsumo_Com_PrdSrv
                    ' Here Tipo_api is compared to 0, not 1. PrdSrv must already be in the query.
                    strSelect = strSelect & " ON AplicacaoProdInsumo.Num_api = PrdSrv.NumApi_psc " & vbNewLine & _
                    " AND AplicacaoProdInsumo.Tipo_api = 0 " & vbNewLine
            End Select
            ' strTabSec is empty when no secondary alias was given, or when the first Select had
            ' no table for the value. In those cases nothing is renamed to the secondary alias.
            If Trim(strTabSec) <> "" Then
                ' The rename is a case-insensitive text replace of "Table." with "Alias.".
                ' Qualifiers matching the table name chosen in the first Select in any case are
                ' changed. For example, with alias PT on PlanTotal, "PlanTotal.Obra_plt"
                ' becomes "PT.Obra_plt", while " INNER JOIN PlanTotal AS PT" keeps the real name
                ' because no dot follows it. The name must not be preceded by a letter, digit or
                ' underscore, so "Saida." does not match inside "SiSaida.".
                strSelect = System.Text.RegularExpressions.Regex.Replace(strSelect,
                                "(?<![A-Za-z0-9_])" & System.Text.RegularExpressions.Regex.Escape(strTabSec) & "\.",
                                strAliasTabSec.Replace("$", "$$") & ".",
                                System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            End If

            'tabela principal
            If Trim(strTabPrinc) <> "" And Trim(strAliasTabPrinc) <> "" Then
                ' The principal rename runs over the whole result, including the two report
                ' queries. It only runs when both the table and its alias are given; either one
                ' alone is ignored. It runs after the secondary rename, so qualifiers already
                ' turned into the secondary alias are not matched again unless that alias text
                ' itself contains strTabPrinc followed by a dot. Trim returns "" for Nothing, so
                ' Nothing arguments behave like omitted ones.
                strSelect = Replace(strSelect, strTabPrinc & ".", strAliasTabPrinc & ".", , , CompareMethod.Binary)
            End If

            ' Join fragments start with a space, so they can be appended straight after a FROM
            ' clause or a previous join. The two report values return a statement that starts with
            ' " SELECT".
            Return strSelect
        End Function

    End Class

End Namespace
