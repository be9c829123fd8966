' Builds SQL SELECT text about material applied from stock and returns it as a string for the
' caller to run; nothing here executes SQL. Most methods first pass their string arguments through
' TextoSql and then place them inside quoted literals of a fixed statement, while typed numeric
' arguments are inserted as they are. Planned item totals come from ItemProcSI joined to Insumos
' and Itens_Proc, and stock exits come from Saida joined to ItensRequisicoes on company, process,
' requisition and exit number. The optional seApontSI flag adds equality filters on item, product,
' contract, Comp and InsumoPL, plus a SISAIDA join in the Saida-based builders. The methods share
' no state and can be called in any order.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.MobileIntegration.Utilitarios

Namespace MobileIntegration.AplicacaoMaterial.Queries
    Public Class AplicacaoMaterial
        ''' <summary>
        ''' Every member is Shared, so the private constructor keeps the class from being
        ''' instantiated.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Turns Nothing into an empty string and doubles each single quote so the value can sit
        ''' inside a quoted SQL literal; for example O'Neil becomes O''Neil.
        ''' </summary>
        Private Shared Function TextoSql(valor As String) As String
            Return If(valor, String.Empty).Replace("'", "''")
        End Function

        ''' <summary>
        ''' Returns the process item's quantity, unit value, subtotal, total and difference together
        ''' with G1G2_ins from the planned input, plus the summed Preco_itsi of the matching
        ''' ItemProcSI lines. There is one row for each distinct combination of the grouped item
        ''' columns.
        ''' </summary>
        Public Shared Function QueryItemProcessoAnteciparCusto(empresa As Integer, obra As String, insumoProc As String, numeroProc As Integer,
                                                               Optional seApontSI As Boolean = False, Optional item As String = "",
                                                               Optional produto As Long = 0, Optional contrato As Long = 0,
                                                               Optional compPl As String = "", Optional insumoPL As String = "") As String
            Dim whereAdd As String

            ' Only string parameters are escaped; empresa, numeroProc, produto and contrato are
            ' numeric types and are concatenated directly.
            obra = TextoSql(obra)
            insumoProc = TextoSql(insumoProc)
            item = TextoSql(item)
            compPl = TextoSql(compPl)
            insumoPL = TextoSql(insumoPL)

            whereAdd = ""
            ' When seApontSI is False the optional filter values are ignored and the sum covers
            ' every ItemProcSI line of the process input. When it is True, the five equalities
            ' narrow the sum to a single item, product, contract, Comp and InsumoPL combination.
            If (seApontSI) Then
                whereAdd =
                    "    AND Item_itsi = '" & item & "'
                                AND Prod_itsi =  " & produto & "
                                AND Contrato_itsi = " & contrato & "
                                AND Comp_itsi = '" & compPl & "'
                                AND InsumoPL_itsi = '" & insumoPL & "' "
            End If

            Return $"  SELECT QtdeProc_Item,
                                   ValUnitProc_Item            AS ValUnitProc_Item,
                                   G1G2_ins,
                                   SubTotal_Item,
                                   Total_Item,
                                   ValDiferenca_Item,
                                   SUM(ItemProcSI.Preco_itsi)  AS PrecoSi
                            FROM   ItemProcSI
                                   INNER JOIN Insumos WITH(NOLOCK)
                                        ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                        AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                        AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                   INNER JOIN Itens_Proc
                                        ON  Empresa_item = Empresa_itsi
                                        AND ObraProc_item = Obra_itsi
                                        AND NumProc_item = NumProc_itsi
                                        AND CodInsProc_item = InsumoProc_itsi
                            WHERE  Empresa_itsi = {empresa}
                                   AND Obra_itsi = '{obra}'
                                   AND NumProc_itsi = {numeroProc}
                                   AND InsumoProc_itsi = '{insumoProc}'
                                   {whereAdd}
                            GROUP BY
                                   QtdeProc_Item,
                                   ValUnitProc_Item,
                                   G1G2_ins,
                                   ValDiferenca_Item,
                                   SubTotal_Item,
                                   Total_Item"
        End Function

        ''' <summary>
        ''' Returns one row with TotSaida, the summed Qtde_sai of exits for the process input whose
        ''' ControlaEst_sai is 1. If no exit matches, SUM yields NULL rather than 0.
        ''' </summary>
        Public Shared Function QueryItemAplicadoEstoque(empresa As Integer, obra As String, insumoProc As String, numeroProc As Integer,
                                                    Optional seApontSI As Boolean = False, Optional item As String = "",
                                                   Optional produto As Long = 0, Optional contrato As Long = 0,
                                                   Optional compPl As String = "", Optional insumoPL As String = "") As String
            Dim wherePesquisaS As String
            Dim joinAdicionalS As String

            obra = TextoSql(obra)
            insumoProc = TextoSql(insumoProc)
            item = TextoSql(item)
            compPl = TextoSql(compPl)
            insumoPL = TextoSql(insumoPL)

            wherePesquisaS = ""
            joinAdicionalS = ""
            ' With seApontSI, the exit rows are narrowed through their SISAIDA lines. Because the
            ' WHERE tests SISAIDA columns, any Saida row with no matching SISAIDA row drops out
            ' despite the LEFT JOIN.
            If (seApontSI) Then
                wherePesquisaS =
                            " AND SiSaida.InsumoProc_sisai  = '" & insumoProc & "'
                             AND SiSaida.Item_sisai = '" & item & "'
                             AND sisaida.Prod_sisai = " & produto & "
                             AND sisaida.Contrato_sisai = " & contrato & "
                             AND sisaida.Comp_sisai = '" & compPl & "'
                             AND sisaida.InsumoPL_sisai = '" & insumoPL & "'
                             AND sisaida.NumProc_sisai = " & numeroProc

                ' The join text is placed after the ItensRequisicoes join and before WHERE, so it
                ' has to stay a complete JOIN clause.
                joinAdicionalS = "LEFT JOIN SISAIDA 
                                 ON SAIDA.Empresa_sai = SISAIDA.Empresa_sisai 
                                 AND SAIDA.Obra_sai = SISAIDA.Obra_sisai 
                                 AND SAIDA.NumSai_sai = SISAIDA.NumSai_sisai "
            End If


            Return $"SELECT SUM(COALESCE(Qtde_sai, 0)) as TotSaida 
                          FROM Saida 
                          INNER JOIN ItensRequisicoes ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq 
                                AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq 
                                AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq 
                                AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq 
                                {joinAdicionalS}
                          WHERE  Empresa_sai = {empresa}
                                 AND Obra_sai = '{obra}'
                                 AND NumProc_sai = {numeroProc}
                                 AND Ins_sai = '{insumoProc}'
                                 AND ControlaEst_sai = 1 
                                 {wherePesquisaS}"
        End Function


        ''' <summary>
        ''' Like QueryItemAplicadoEstoque, but grouped by MESPL_IREQ, giving one TotSaida per month.
        ''' TotSaida holds a quantity when bytG1G2 is 1 and a monetary value otherwise, as built
        ''' below.
        ''' </summary>
        Public Shared Function QuerySaidaSIEstoque(empresa As Integer, obra As String, insumoProc As String,
                                                   numeroProc As Integer, bytG1G2 As Byte, decPrecoItem As Decimal,
                                                   Optional seApontSI As Boolean = False, Optional item As String = "",
                                                   Optional produto As Long = 0, Optional contrato As Long = 0,
                                                   Optional compPl As String = "", Optional insumoPL As String = "") As String
            Dim selectSISaida As String
            Dim wherePesquisaS As String
            Dim joinAdicionalS As String

            obra = TextoSql(obra)
            insumoProc = TextoSql(insumoProc)
            item = TextoSql(item)
            compPl = TextoSql(compPl)
            insumoPL = TextoSql(insumoPL)

            selectSISaida = ""
            wherePesquisaS = ""
            joinAdicionalS = ""
            ' The SISAIDA join and filters are only added in this branch, so the SISAIDA columns
            ' in selectSISaida are referenced only when the join exists.
            If (seApontSI) Then
                wherePesquisaS =
                            " AND SiSaida.InsumoProc_sisai  = '" & insumoProc & "'
                             AND SiSaida.Item_sisai = '" & item & "'
                             AND sisaida.Prod_sisai = " & produto & "
                             AND sisaida.Contrato_sisai = " & contrato & "
                             AND sisaida.Comp_sisai = '" & compPl & "'
                             AND sisaida.InsumoPL_sisai = '" & insumoPL & "'
                             AND sisaida.NumProc_sisai = " & numeroProc

                joinAdicionalS = "LEFT JOIN SISAIDA 
                                 ON SAIDA.Empresa_sai = SISAIDA.Empresa_sisai 
                                 AND SAIDA.Obra_sai = SISAIDA.Obra_sisai 
                                 AND SAIDA.NumSai_sai = SISAIDA.NumSai_sisai "

                ' If bytG1G2 is 1, each quantity is multiplied by 1; otherwise the text becomes
                ' SUM(COALESCE(Qtde_sisai, 0) * Preco_sisai + ValDiferenca_sisai). With SQL
                ' precedence, the difference is added per row after the multiplication. IIf
                ' returns Object, and & turns the literal 1 into text.
                selectSISaida = " CAST(SUM(COALESCE(" & IIf(bytG1G2 = 1, "QtdeSaida_sisai", "Qtde_sisai") & ", 0) * " & IIf(bytG1G2 = 1, 1, "Preco_sisai + ValDiferenca_sisai") & ") AS NUMERIC(18,6)) AS TotSaida "
            Else
                ' Without SISAIDA, the total exit quantity is multiplied by decPrecoItem and then
                ' the positive ValDiferenca_ireq values are added. Str always uses a period as the
                ' decimal separator and puts a leading space before positive numbers, so 12.5
                ' gives " 12.5", producing SUM(...) *  12.5 + SUM(CASE ...).
                selectSISaida = " CAST(SUM(COALESCE(Qtde_sai, 0)) * " & IIf(bytG1G2 = 1, 1, Str(decPrecoItem) & " + SUM(CASE WHEN ValDiferenca_ireq > 0 THEN ValDiferenca_ireq ELSE 0 END) ") & " AS NUMERIC(18,6)) AS TotSaida "
            End If


            Return $" SELECT MESPL_IREQ, NumProc_sai, Ins_sai, 
                    {selectSISaida} 
                    FROM Saida
                    INNER JOIN ItensRequisicoes ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq
                          AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq 
                          AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq
                          AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq
                    {joinAdicionalS}
                    WHERE Empresa_sai = {empresa}
                          AND Obra_sai = '{obra}'
                       And NumProc_sai = {numeroProc}
                       AND Ins_sai = '{insumoProc}'
                       And ControlaEst_sai = 1  
                       {wherePesquisaS}
                    GROUP BY MESPL_IREQ, NumProc_sai, Ins_sai"
        End Function


        ''' <summary>
        ''' Returns, per input and unit price, the exit quantity times ValPrecoUnit_sai, rounded to
        ''' NUMERIC(18,2), for one requisition month. Grouping by ValPrecoUnit_sai gives one row per
        ''' distinct price. With seApontSI the quantity comes from QtdeSaida_sisai instead of
        ''' Qtde_sai.
        ''' </summary>
        Public Shared Function QueryVerificaAplicacaoZerada(
                                            empresa As Integer,
                                            obra As String,
                                            insumoProc As String,
                                            numeroProc As Integer,
                                            mesDestino As Date,
                                            Optional seApontSI As Boolean = False,
                                            Optional item As String = "",
                                            Optional produto As Long = 0,
                                            Optional contrato As Long = 0,
                                            Optional compPl As String = "",
                                            Optional insumoPL As String = ""
                                        ) As String

            Dim wherePesquisa = ""
            Dim joinAdicional = ""

            obra = TextoSql(obra)
            insumoProc = TextoSql(insumoProc)
            item = TextoSql(item)
            compPl = TextoSql(compPl)
            insumoPL = TextoSql(insumoPL)

            If (seApontSI) Then

                wherePesquisa =
                            " AND SiSaida.InsumoProc_sisai  = '" & insumoProc & "'
                             AND SiSaida.Item_sisai = '" & item & "'
                             AND sisaida.Prod_sisai = " & produto & "
                             AND sisaida.Contrato_sisai = " & contrato & "
                             AND sisaida.Comp_sisai = '" & compPl & "'
                             AND sisaida.InsumoPL_sisai = '" & insumoPL & "'
                             AND sisaida.NumProc_sisai = " & numeroProc

                joinAdicional = "LEFT JOIN SISAIDA 
                                 ON SAIDA.Empresa_sai = SISAIDA.Empresa_sisai 
                                 AND SAIDA.Obra_sai = SISAIDA.Obra_sisai 
                                 AND SAIDA.NumSai_sai = SISAIDA.NumSai_sisai "
            End If

            ' The text from Comp.MetodosGerais.FormatarDataBD is placed after MesPL_ireq = with no
            ' quotes added here, so it must already form a complete SQL date literal.
            Return $"SELECT Ins_sai, CAST(SUM({IIf(seApontSI, "QtdeSaida_sisai", "Qtde_sai")}) * ValPrecoUnit_sai AS NUMERIC(18, 2)) AS TotSaida
                      FROM   Saida
                             INNER JOIN ItensRequisicoes
                                  ON  Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq
                                  AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq
                                  AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq
                                  AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq
                      {joinAdicional}
                      WHERE  Empresa_sai = {empresa}
                             AND Obra_sai = '{obra}'
                             AND NumProc_sai = {numeroProc}
                             AND Ins_sai = '{insumoProc}'
                             AND MesPL_ireq = {Comp.MetodosGerais.FormatarDataBD(mesDestino, False)}
                             AND ControlaEst_sai = 1
                             {wherePesquisa}
                      GROUP BY
                             Ins_sai, ValPrecoUnit_sai "
        End Function

        ''' <summary>
        ''' Returns one row per ItemProcSI line: its process input, item, product, contract, Comp,
        ''' InsumoPL and month, with the planned amount QtdeValorSI and the amount already applied,
        ''' QtdeValorSaida, taken from SiSaida. Rows are sorted newest month first, then by largest
        ''' QtdeValorSI.
        ''' </summary>
        Public Shared Function QueryBuscaTotalSaida(
            empresa As Integer,
            obra As String,
            insumoProc As String,
            numeroProc As Integer,
            mesDestino As Date,
            contador As Integer,
            Optional seApontSI As Boolean = False,
            Optional item As String = "",
            Optional produto As Long = 0,
            Optional contrato As Long = 0,
            Optional compPl As String = "",
            Optional insumoPL As String = ""
                ) As String

            Dim wherePesquisa = ""
            ' contador selects the month comparison: 1 gives "=", 2 gives ">", 3 gives "<". Any
            ' other value makes the array index throw IndexOutOfRangeException while the string is
            ' being built.
            Dim listaOperadoresComparacao = {"=", ">", "<"}

            obra = TextoSql(obra)
            insumoProc = TextoSql(insumoProc)
            item = TextoSql(item)
            compPl = TextoSql(compPl)
            insumoPL = TextoSql(insumoPL)

            ' These filters test the ItemProcSI columns directly, with no extra join, because the
            ' statement already reads from ItemProcSi.
            If (seApontSI) Then

                wherePesquisa =
                            "AND Item_itsi = '" & item & "'
                            And Prod_itsi = " & produto & "
                            AND Contrato_itsi = " & contrato & "
                            And Comp_itsi = '" & compPl & "'
                            And InsumoPL_itsi = '" & insumoPL & "'"

                'processa as somas das saidas considerando as saidas de SI ou StdSaídas
            End If

            ' When G1G2_ins is 1, both columns are quantities; otherwise they are values.
            ' QtdeValorSI rounds each Preco*Qtde to 2 decimals before summing. The applied value
            ' adds the summed ValDiferenca_sisai, rounded when negative and truncated when not:
            ' 0.237 gives 0.23 and -0.237 gives -0.24. NOT EXISTS drops months that have a Volta
            ' row with Status_vo 1 for the same company and obra.
            Return $" SELECT CodInsProc_item, 
                           Item_itsi, 
                           Prod_itsi, 
                           Contrato_itsi, 
                           Comp_itsi, 
                           InsumoPL_itsi, 
                           PlMes_itsi, 
                           (CASE WHEN G1G2_ins = 1 THEN COALESCE(Fator_cu,1) ELSE 1 END) AS Fator_cu, CAST(CASE WHEN G1G2_ins = 1 THEN 
                                        SUM(CASE WHEN UnidPL_cu = UnidProc_item THEN 
                                                Qtde_itsi  
                                           ELSE Qtde_itsi 
                                           END) 
                                        ELSE 
                                           CAST((SUM(CAST(Preco_itsi * Qtde_itsi AS NUMERIC(18,2))))  AS NUMERIC(30,18)) 
                                     END AS NUMERIC(30,18)) AS QtdeValorSI, 
                     ( 
                             /*Calculando o que possui em saida*/ 
                              SELECT CASE WHEN G1G2_ins = 1 THEN 
                                          COALESCE(SUM(SiS.QtdeSaida_sisai),0) 
                                     ELSE 
                                          SUM(COALESCE(SiS.Total_sisai,0)) + CASE WHEN SUM(ValDiferenca_sisai) < 0 THEN ROUND(SUM(ValDiferenca_sisai),2) ELSE ROUND(SUM(ValDiferenca_sisai),2,1) END 
                                     END AS  TotalAplic 
                                FROM SiSaida AS SiS 
                               WHERE Empresa_sisai = Empresa_item 
                                 AND Obra_sisai = ObraProc_Item 
                                 AND SiS.InsumoProc_sisai = CodInsProc_Item 
                                 AND SiS.Item_sisai = Item_itsi 
                                 AND SiS.Comp_sisai = Comp_itsi 
                                 AND SiS.Prod_sisai = Prod_itsi 
                                 AND SiS.Contrato_sisai = Contrato_itsi 
                                 AND SiS.Comp_sisai = Comp_itsi 
                                 AND SiS.InsumoPL_sisai = InsumoPL_itsi 
                                 AND SiS.PLMes_sisai = ItemProcSi.PLMes_itsi 
                                 AND SiS.NumProc_sisai = NumProc_Item 
                          ) AS QtdeValorSaida, Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item 
                       FROM ItemProcSi 
                     INNER JOIN Insumos WITH(NOLOCK) ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi AND Insumos.Obra_ins = ItemProcSI.Obra_itsi AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                       INNER JOIN Itens_Proc 
                       ON Empresa_item = Empresa_itsi 
                       AND ObraProc_item = Obra_itsi 
                       AND NumProc_item = NumProc_itsi 
                     AND CodInsProc_item = InsumoProc_itsi 
                     LEFT JOIN ConversaoUnid 
                         ON Itens_Proc.UnidProc_item = ConversaoUnid.UnidPL_cu 
                         AND Insumos.Unid_Ins = ConversaoUnid.UnidConvertida_cu 
                     WHERE  Empresa_itsi = {empresa}     
		                    AND Obra_itsi = '{obra}'     
		                    AND NumProc_itsi = {numeroProc}
		                    AND InsumoProc_itsi = '{insumoProc}'
		                    AND PlMes_itsi {listaOperadoresComparacao(contador - 1)} {Comp.MetodosGerais.FormatarDataBD(mesDestino, False)}
		                    AND NOT EXISTS (SELECT * FROM Volta Where Empresa_vo = Empresa_item AND Obra_vo = ObraProc_item AND Mes_vo = ItemProcSi.PLMes_itsi AND Status_vo = 1)
                            {wherePesquisa}
                       GROUP BY Itens_Proc.Empresa_item,Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, 
                                Itens_Proc.CodInsProc_Item, G1G2_ins, QtdeProc_item, Total_item,ValUnitProc_Item,PlMes_itsi,  
                                Fator_cu, Item_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi, PLMes_itsi 
                     ORDER BY  plMes_itsi desc, QtdeValorSI desc  "

        End Function

        ''' <summary>
        ''' Returns, per planning month, the planned quantity or value of the process input with its
        ''' G1G2_ins, and the stock-controlled exits of that same month. paramComparaMes is inserted
        ''' as raw SQL between PlMes_itsi and the date, so it must be a comparison operator; it
        ''' defaults to "=".
        ''' </summary>
        Public Shared Function QueryVerificarEstoqueAplicado(empresa As Integer, obra As String, numeroProc As Long, insumoProc As String, mesReq As Date, qtSolicitada As Double, Optional paramComparaMes As String = "=") As String

            obra = TextoSql(obra)
            insumoProc = TextoSql(insumoProc)

            ' For G1G2_ins 1, a line whose unit matches UnidPL_cu is divided by Fator_cu, with
            ' ISNULL treating a missing factor as 1. Otherwise each Preco*Qtde is rounded to 2
            ' decimals and summed. The exit subquery is correlated by month through MesPL_ireq =
            ' PlMes_itsi. For other G1G2_ins values it is multiplied by ValUnitProc_Item, so 4
            ' units at 12.50 give 50.00. A month with no exits yields NULL.
            Return $"
                    SELECT G1G2_ins,
                           CodInsProc_item,
                           CASE 
                                WHEN G1G2_ins = 1 THEN CAST(
                                         SUM(
                                             CASE 
                                                  WHEN UnidPL_cu = UnidProc_item THEN CAST((Qtde_itsi / (ISNULL(Fator_cu, 1))) AS NUMERIC(30, 18))
                                                  ELSE CAST(Qtde_itsi AS NUMERIC(30, 18))
                                             END
                                         ) AS NUMERIC(30, 18)
                                     )
                                ELSE CAST(
                                         SUM(CAST(Preco_itsi * Qtde_itsi AS NUMERIC(18, 2))) AS NUMERIC(18, 2)
                                     )
                           END  AS QtdeValorSI,
                           PlMes_itsi,
                           /*Calculando o que possui em saida*/ 
                           CASE 
                                WHEN G1G2_ins = 1 THEN (
                                         SELECT SUM(Qtde_sai) AS TotSaida
                                         FROM   Saida
                                                INNER JOIN ItensRequisicoes
                                                     ON  Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq
                                                     AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq
                                                     AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq
                                                     AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq
                                         WHERE  Empresa_sai = Empresa_item
                                                AND Obra_sai = ObraProc_item
                                                AND NumProc_sai = NumProc_item
                                                AND Ins_sai = CodInsProc_item
                                                AND MesPL_ireq = PlMes_itsi
                                                AND ControlaEst_sai = 1
                                     )
                                ELSE /*Se for verba então pega-se a quantidade em saida por mês e multiplica pelo valor do item do processo. 
                                     Desta forma-se se obtem o total que saiu*/ 
                                     (
                                         SELECT SUM(Qtde_sai) AS TotSaida
                                         FROM   Saida
                                                INNER JOIN ItensRequisicoes
                                                     ON  Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq
                                                     AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq
                                                     AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq
                                                     AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq
                                         WHERE  Empresa_sai = Empresa_item
                                                AND Obra_sai = ObraProc_item
                                                AND NumProc_sai = NumProc_item
                                                AND Ins_sai = CodInsProc_item
                                                AND MesPL_ireq = PlMes_itsi
                                                AND ControlaEst_sai = 1
                                     ) * ValUnitProc_Item
                           END  AS QtdeValorSaida
                    FROM   ItemProcSi
                           INNER JOIN Insumos WITH(NOLOCK)
                                ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                           INNER JOIN Itens_Proc
                                ON  Empresa_item = Empresa_itsi
                                AND ObraProc_item = Obra_itsi
                                AND NumProc_item = NumProc_itsi
                                AND CodInsProc_item = InsumoProc_itsi
                           LEFT JOIN ConversaoUnid
                                ON  Itens_Proc.UnidProc_item = ConversaoUnid.UnidPL_cu
                                AND Insumos.Unid_Ins = ConversaoUnid.UnidConvertida_cu
                    WHERE  Empresa_itsi = {empresa}
                           AND Obra_itsi = '{obra}'
                           AND NumProc_itsi = {numeroProc}
                           AND InsumoProc_itsi = '{insumoProc}'
                           AND PlMes_itsi {paramComparaMes} {Comp.MetodosGerais.FormatarDataBD(mesReq, False)}
                    GROUP BY
                           Itens_Proc.Empresa_item,
                           Itens_Proc.ObraProc_Item,
                           Itens_Proc.NumProc_Item,
                           Itens_Proc.CodInsProc_Item,
                           G1G2_ins,
                           QtdeProc_item,
                           Total_item,
                           ValUnitProc_Item,
                           PlMes_itsi "

        End Function

        ''' <summary>
        ''' Returns the ItemProcSI lines of one process input and month whose Qtde_itsi times
        ''' Preco_itsi is positive, with conversion factor, units and G1G2_ins. TotalQtdeValorSIMes
        ''' sums Preco*Qtde over every line of that process, input and month, and the optional
        ''' filters below do not apply to it. Unlike the other builders, contrato and produto use -1
        ''' as "no filter", so 0 is a real filter value.
        ''' </summary>
        Public Shared Function QueryRetornaCalculoSIsAprovada(empresa As Integer, obra As String, numeroProc As Integer, mesAplicacao As Date, insumoProc As String,
                                                         Optional item As String = "", Optional contrato As Integer = -1, Optional produto As Integer = -1,
                                                         Optional servico As String = "", Optional insumoPL As String = "") As String

            ' Declared as Object, so the & concatenations below are late-bound and the return
            ' converts the result back to String.
            Dim sql As Object
            Dim tmp As Object


            obra = TextoSql(obra)
            insumoProc = TextoSql(insumoProc)
            item = TextoSql(item)
            servico = TextoSql(servico)
            insumoPL = TextoSql(insumoPL)

            sql = $"
                SELECT  Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, COALESCE(Fator_cu,1) AS Fator_cu, Item_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi, PLMes_itsi, G1G2_ins, UnidProc_Item, Unid_ins, CASE WHEN G1G2_ins = 1 THEN 
                                     SUM(CASE WHEN UnidPL_cu = UnidProc_item THEN 
                                            Qtde_itsi 
                                        ELSE Qtde_itsi 
                                        END) 
                                     ELSE 
                                        CAST((SUM(CAST(Preco_itsi * Qtde_itsi AS NUMERIC(18,2))))  AS NUMERIC(30,18))
                                  END AS QtdeValorSI,SUM(Preco_itsi * Qtde_itsi ) AS ValorSIPorc, 
                   (SELECT  (SUM(SIAP.Preco_itsi * SIAP.Qtde_itsi))  
               
                         FROM ItemProcSi AS SIAP 
                         INNER JOIN Insumos AS INS ON INS.Empresa_ins = SIAP.Empresa_itsi AND INS.Obra_ins = SIAP.Obra_itsi AND INS.Cod_ins = SIAP.InsumoPL_itsi 
                         INNER JOIN Itens_Proc AS ITENS ON ITENS.Empresa_item = SIAP.Empresa_itsi AND ITENS.ObraProc_item = SIAP.Obra_itsi AND ITENS.NumProc_item = SIAP.NumProc_itsi AND ITENS.CodInsProc_item = SIAP.InsumoProc_itsi 
                         LEFT JOIN ConversaoUnid AS CUnid ON ITENS.UnidProc_item = CUnid.UnidPL_cu AND INS.Unid_Ins = CUnid.UnidConvertida_cu 
                         WHERE SIAP.Empresa_itsi =  ItemProcSi.Empresa_itsi 
                            AND SIAP.Obra_itsi = ItemProcSi.Obra_itsi 
                            AND SIAP.NumProc_itsi =  ItemProcSi.NumProc_itsi 
                            AND SIAP.InsumoProc_itsi = ItemProcSi.InsumoProc_itsi 
                            AND SIAP.PlMes_itsi = ItemProcSi.PlMes_itsi 
                         GROUP BY INS.G1G2_ins) AS TotalQtdeValorSIMes 
                  FROM ItemProcSi 
                  INNER JOIN Insumos ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi 
                   AND Insumos.Obra_ins = ItemProcSI.Obra_itsi AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi 
                  INNER JOIN Itens_Proc 
                  ON Empresa_item = Empresa_itsi 
                  AND ObraProc_item = Obra_itsi 
                  AND NumProc_item = NumProc_itsi 
                  AND CodInsProc_item = InsumoProc_itsi 
                  LEFT JOIN ConversaoUnid 
                  ON Itens_Proc.UnidProc_item = ConversaoUnid.UnidPL_cu 
                  AND Insumos.Unid_Ins = ConversaoUnid.UnidConvertida_cu 
                 WHERE Empresa_itsi = {empresa}
                   AND Obra_itsi = '{obra}'
                   AND NumProc_itsi = {numeroProc}
                   AND InsumoProc_itsi = '{insumoProc}'
                 AND PlMes_itsi = {Comp.MetodosGerais.FormatarDataBD(mesAplicacao, False)}"
            ' The base text ends inside the WHERE clause, so each optional filter below must start
            ' with AND and be appended before the GROUP BY.
            tmp = sql

            ' Trim means a value made only of spaces counts as blank and adds no filter; this rule
            ' also holds for servico and insumoPL, which filters Comp_itsi.
            If Trim(item) <> "" Then
                tmp = tmp & $" AND Item_itsi = '{item}'"
            End If

            ' Both numeric filters use the -1 sentinel to mean no filter.
            If contrato <> -1 Then
                tmp = tmp & " AND Contrato_itsi = " & contrato
            End If

            If produto <> -1 Then
                tmp = tmp & " AND Prod_itsi = " & produto
            End If

            If Trim(servico) <> "" Then
                tmp = tmp & $" AND Comp_itsi = '{servico}'"
            End If

            If Trim(insumoPL) <> "" Then
                tmp = tmp & $" AND InsumoPL_itsi = '{insumoPL}'"
            End If

            ' Qtde_itsi is part of the GROUP BY, so lines with the same keys but different
            ' quantities come back as separate rows.
            tmp = tmp & " 
                    AND (ItemProcSi.Qtde_itsi * preco_itsi) > 0
                    GROUP BY
                           Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Item_itsi, Prod_itsi, Contrato_itsi,
                           Comp_itsi, InsumoPL_itsi, PLMes_itsi, G1G2_ins, Qtde_itsi, UnidProc_Item, Unid_ins, Fator_cu "

            Return tmp
        End Function

        ''' <summary>
        ''' Forwards every argument unchanged and in the same order to UAUObras.ConsultarServicosPL
        ''' and returns its SQL text; none of these strings pass through TextoSql here.
        ''' </summary>
        Public Shared Function ConsultarServicosPL(intEmpresa As Integer, Optional strObra As String = "", Optional strItem As String = "", Optional strServico As String = "",
            Optional intProduto As Integer = 0, Optional intContrato As Integer = 0, Optional strMes As String = "", Optional strCamposRetorno As String = "*",
            Optional strCompWhere As String = "", Optional strAgrupar As String = "", Optional strOrdenar As String = "", Optional strEmpresasObras As String = "",
            Optional blnStatusComp As Boolean = False, Optional ByVal strMesPL As String = "") As String

            Return UAUObras.ConsultarServicosPL(intEmpresa, strObra, strItem, strServico, intProduto, intContrato, strMes, strCamposRetorno,
                strCompWhere, strAgrupar, strOrdenar, strEmpresasObras, blnStatusComp, strMesPL)
        End Function

    End Class
End Namespace
