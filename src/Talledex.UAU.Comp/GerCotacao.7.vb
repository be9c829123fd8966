' Looks up, for quotations and their simulations, the payment conditions, the company/works pairs
' and the supplier codes involved, and also sums requested quantities and finds repeated purchase
' orders. Each method builds a SQL string with its arguments written straight into the text, loads
' it through a repository object or a SqlClientEntity, and then either returns the loaded rows or
' folds them into a number or a comma-separated string. Material and service data sit in parallel
' tables, so most queries UNION the two sides under the same filter. The methods share no state,
' since each call creates its own repository object, so they can be called in any order.
Imports System.Text
Imports UAUADODB

Partial Public Class GerCotacao

    ''' <summary>
    ''' Returns the payment condition chosen for one supplier in one simulation of a quotation,
    ''' looking in both the service and the material simulated items. The result is 0 when neither
    ''' table has a matching row.
    ''' </summary>
    Public Function RetornarCondicaoPgtoCotacaoSimulada(empresa As Integer, cotacao As Integer, fornecedor As Integer, simulacao As Integer) As Integer

        Dim mItensSimulados As New Repositorio.ItensSimuladosConfServ
        Dim dOrdem As Integer
        Dim sSQL As New StringBuilder

        Try

            ' The same four arguments fill both halves of the UNION ({0}-{3} and {4}-{7}), so the
            ' service and material sides are always filtered alike. UNION drops duplicate
            ' conditions, so a supplier that uses condition 2 on both sides yields a single row.
            ' The LEFT JOINs to ComentFornCot and Transporte add no selected column and cannot
            ' remove rows.
            sSQL.Append(String.Format("SELECT DISTINCT Condicao_SimServ AS Condicao
                           FROM ItensSimuladosServ 
                           LEFT JOIN ComentFornCot ON Empresa_cfc = Empresa_SimServ
                           AND NumCot_cfc = Cotacao_SimServ
                           AND CodForn_cfc = CodForn_SimServ 
                           AND NumCondPgto_cfc = Condicao_SimServ 
                           AND TipoComent_cfc = 0
                           LEFT JOIN Transporte ON Empresa_Trans = Empresa_cfc 
                           AND Numcot_trans = NumCot_cfc 
                           AND CondPag_trans = ComentFornCot.NumCondPgto_cfc 
                           AND CodForn_trans = CodForn_cfc
                         WHERE Empresa_SimServ = {0} 
                           AND Cotacao_SimServ = {1}
                           AND CodForn_SimServ = {2}
                           AND NumSimu_SimServ = {3}
                         UNION
                         SELECT DISTINCT Condicao_Sim As Condicao
                           FROM ItensSimulados
                           LEFT JOIN ComentFornCot ON Empresa_cfc = Empresa_Sim
                           AND NumCot_cfc = Cotacao_Sim
                           AND CodForn_cfc = CodForn_Sim
                           AND NumCondPgto_cfc = Condicao_Sim
                           AND TipoComent_cfc = 0
                           LEFT JOIN Transporte ON Empresa_Trans = Empresa_cfc 
                           AND Numcot_trans = NumCot_cfc 
                           AND CondPag_trans = ComentFornCot.NumCondPgto_cfc 
                           AND CodForn_trans = CodForn_cfc
                         WHERE Empresa_Sim = {4} 
                           AND Cotacao_Sim = {5}
                           AND CodForn_Sim = {6}
                           AND NumSimu_Sim = {7}", empresa, cotacao, fornecedor, simulacao, empresa, cotacao, fornecedor, simulacao))

            ' The result columns are named by the first SELECT of the UNION, which is why the row
            ' is read below as "Condicao".
            mItensSimulados.loadDefaultView(sSQL.ToString)

            ' When several distinct conditions exist, only the first row in the loaded order is
            ' used and the rest are ignored.
            If mItensSimulados.RowCount <> 0 Then
                dOrdem = Dbl(mItensSimulados.GetColumn("Condicao"))
            End If

            ' dOrdem keeps its default of 0 when no row was found.
            RetornarCondicaoPgtoCotacaoSimulada = dOrdem

        Catch ex As Exception
            ' Throw without an operand rethrows the same exception with its original stack trace.
            ' The same pattern is used in every method here.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the loaded repository itself rather than a single value, so the caller reads
    ''' whichever columns the chosen branch produced.
    ''' </summary>
    Public Function RetornarCondicaoPgtoCotacaoSimuladaConf(empresa As Integer, obra As String, cotacao As Integer, origemTela As Integer) As Repositorio.ItensSimuladosConfServ

        Dim mItensSimulados As New Repositorio.ItensSimuladosConfServ
        Dim sSQL As New StringBuilder

        Try

            ' Any screen origin other than 3 reads the material confirmation table and collapses
            ' it to one row holding the highest condition, in a column named Condicao_Simc.
            If origemTela <> 3 Then
                sSQL.Append($"SELECT MAX(Condicao_Simc) AS Condicao_Simc 
                             FROM ItensSimuladosConf WHERE Empresa_Simc = {empresa} 
                             AND Obra_Simc = '{Replace(obra, "'", "''")}'
                             AND Cotacao_simc = {cotacao}")
            Else
                ' Origin 3 reads the service confirmation table without aggregation, so the caller
                ' gets one row per stored item, with columns Condicao_SimcServ and
                ' CodForn_SimcServ. Callers must pick the column names to match the origin they
                ' passed.
                sSQL.Append($"SELECT Condicao_SimcServ, CodForn_SimcServ 
                             FROM ItensSimuladosConfServ  
                             WHERE Empresa_SimcServ = {empresa} 
                             AND Obra_SimcServ = '{Replace(obra, "'", "''")}'
                             AND Cotacao_SimcServ = {cotacao}")

            End If

            mItensSimulados.loadDefaultView(sSQL.ToString)

            ' The repository is returned even when it holds no rows. With origin 3 that is an
            ' empty set; otherwise MAX over no rows gives a single row with a null value.
            RetornarCondicaoPgtoCotacaoSimuladaConf = mItensSimulados

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the "company|works" pairs that appear in a quotation's temporary material and service
    ''' items. Pairs are joined with commas, e.g. rows (1, "A1") and (1, "B2") give "1|A1,1|B2", and
    ''' an empty string is returned when there are none.
    ''' </summary>
    Public Function ObterEmpresasObrasCotacaoAnalise(cotacaoGeral As Boolean, cotacao As Integer, empresa As Integer, Optional simulacao As Integer = -1) As String
        Try
            ' #################### Variáveis auxiliares #################### '
            Dim sSQL As New Text.StringBuilder
            Dim sWhere As New Text.StringBuilder
            Dim rsCotacaoAprov As New Repositorio.Cotacao
            Dim sEmpresasObras As String = ""

            ' A general quotation is matched only by NumCotG_cot, so the empresa argument is
            ' ignored in that case and pairs from several companies can come back.
            If cotacaoGeral Then
                sWhere.Append($" WHERE NumCotG_cot = {cotacao}")
            Else
                sWhere.Append($" WHERE Empresa_cot = {empresa} 
                                   AND Num_cot = {cotacao} ")
            End If

            ' The default of -1, and any value up to 0, adds no simulation filter. A positive
            ' value keeps only quotations that have that simulation number in Simulacoes.
            If simulacao > 0 Then
                sWhere.AppendLine($"  AND Numero_Sml = {simulacao} ")
            End If

            ' Simulacoes is LEFT JOINed, so without the simulation filter it does not remove
            ' quotations that have no simulations. It can repeat rows, but DISTINCT and UNION
            ' collapse those repeats.
            sSQL.Append("Select DISTINCT Cotacao.Empresa_cot,
                                ItensCot_temp.Obra_temp
                        FROM   Cotacao
                                INNER JOIN Empresas
                                    ON  Empresas.Codigo_emp = Cotacao.Empresa_cot
                                LEFT JOIN Simulacoes
                                    ON  Cotacao.Empresa_cot = Simulacoes.Empresa_Sml
                                    AND Cotacao.Num_cot = Simulacoes.Numcot_Sml
                                INNER JOIN ItensCot_temp
                                    ON  ItensCot_temp.Empresa_temp = Empresas.Codigo_emp
                                    AND ItensCot_temp.Cotacao_temp = Cotacao.Num_cot ")
            ' The same WHERE text is appended after each half of the UNION, so both halves use
            ' identical filters.
            sSQL.AppendLine(sWhere.ToString)
            sSQL.AppendLine(" UNION    
                        SELECT DISTINCT Cotacao.Empresa_cot,
                                icst.Obra_ServTemp
                        FROM   Cotacao
                                INNER JOIN Empresas
                                    ON  Empresas.Codigo_emp = Cotacao.Empresa_cot
                                LEFT JOIN Simulacoes
                                    ON  Cotacao.Empresa_cot = Simulacoes.Empresa_Sml
                                    AND Cotacao.Num_cot = Simulacoes.Numcot_Sml
                                INNER JOIN ItensCotServ_temp AS icst
                                    ON  icst.Empresa_ServTemp = Empresas.Codigo_emp
                                    AND icst.Cotacao_ServTemp = Cotacao.Num_cot  ")
            sSQL.AppendLine(sWhere.ToString)

            rsCotacaoAprov.loadDefaultView(sSQL.ToString)
            Do While Not rsCotacaoAprov.DefaultView.EOF
                ' The works column is read as "Obra_temp" even for service rows, because a UNION
                ' takes its column names from the first SELECT.
                sEmpresasObras = sEmpresasObras & rsCotacaoAprov.GetColumn("Empresa_cot") & "|" & rsCotacaoAprov.GetColumn("Obra_temp") & ","
                rsCotacaoAprov.MoveNext()
            Loop

            ' This removes the trailing comma left by the loop. The check keeps Left from getting
            ' a negative length when no rows came back.
            If Len(sEmpresasObras) > 0 Then
                sEmpresasObras = Left(sEmpresasObras, Len(sEmpresasObras) - 1)
            End If

            ObterEmpresasObrasCotacaoAnalise = sEmpresasObras
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the distinct supplier codes quoted in a quotation's material and service items,
    ''' joined with commas in sorted order, or an empty string when there are none.
    ''' </summary>
    Public Function ObterFornecedoresCotacaoAnalise(cotacaoGeral As Boolean, cotacao As Integer, empresa As Integer) As String
        Try
            ' #################### Variáveis auxiliares #################### '
            Dim sSQL As New Text.StringBuilder
            Dim sWhere As New Text.StringBuilder
            Dim rsCotacaoAprov As New Repositorio.Cotacao
            Dim sCodForn As String = ""

            ' As in ObterEmpresasObrasCotacaoAnalise, a general quotation is filtered only by
            ' NumCotG_cot and ignores empresa.
            If cotacaoGeral Then
                sWhere.Append($" WHERE NumCotG_cot = {cotacao}")
            Else
                sWhere.Append($" WHERE Empresa_cot = {empresa} 
                                   AND Num_cot = {cotacao} ")
            End If

            ' The INNER JOIN to Pessoas keeps only suppliers with a matching person record.
            ' Because nome_pes is part of the DISTINCT, the UNION deduplicates on the pair of code
            ' and name.
            sSQL.Append(" SELECT DISTINCT CodForn_item AS CodForn,
                                 nome_pes
                            FROM ItensCotacao
                        INNER JOIN Cotacao
                              ON Cotacao.Empresa_cot = ItensCotacao.Empresa_item
                             AND Cotacao.Num_cot = ItensCotacao.NumCot_item
                      INNER JOIN Pessoas
                              ON cod_pes = CodForn_item ")
            sSQL.AppendLine(sWhere.ToString)
            sSQL.AppendLine(" UNION    
                         SELECT DISTINCT CodForn_ItemServ AS CodForn,
                                nome_pes
                           FROM ItensCotacaoServ AS ics
                    INNER  JOIN Cotacao
                            ON  Cotacao.Empresa_cot = ics.Empresa_ItemServ
                            AND Cotacao.Num_cot = ics.NumCot_ItemServ
                     INNER JOIN Pessoas
                            ON  cod_pes = CodForn_ItemServ ")
            sSQL.AppendLine(sWhere.ToString)

            rsCotacaoAprov.loadDefaultView(sSQL.ToString)

            ' Sorting by CodForn fixes the order in which codes are concatenated, so the same set
            ' of suppliers always produces the same string.
            If rsCotacaoAprov.RowCount > 0 Then
                rsCotacaoAprov.Sort = "CodForn"
            End If

            ' Each row adds its code and a comma. For example, codes 5 and 12 give "5,12," before
            ' the trim below.
            Do While Not rsCotacaoAprov.DefaultView.EOF
                sCodForn = sCodForn & rsCotacaoAprov.GetColumn("CodForn") & ","
                rsCotacaoAprov.MoveNext()
            Loop

            If Len(sCodForn) > 0 Then
                sCodForn = Left(sCodForn, Len(sCodForn) - 1)
            End If

            ObterFornecedoresCotacaoAnalise = sCodForn
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the suppliers that appear in the simulations of a quotation, from both the material
    ''' and the service simulated items, as a sorted, comma-separated list of codes.
    ''' </summary>
    Public Function ObterFornecedoresSimulacaoAnalise(cotacaoGeral As Boolean, cotacao As Integer, empresa As Integer, simulacao As Integer) As String
        Try
            ' #################### Variáveis auxiliares #################### '
            Dim sSQL As New Text.StringBuilder
            Dim sWhere As New Text.StringBuilder
            Dim rsCotacaoAprov As New Repositorio.Cotacao
            Dim sCodForn As String = ""

            ' CROSS APPLY runs the inner UNION once per simulation row and drops simulations with
            ' no simulated items. Its union of material and service supplier codes is exposed as
            ' ItensSimulados.CodForn_Sim, which the Pessoas join and the outer SELECT then use.
            sSQL.Append("SELECT DISTINCT ItensSimulados.CodForn_Sim AS CodForn,
                                nome_pes
                           FROM Cotacao
                     INNER JOIN Simulacoes
                             ON Simulacoes.NumCot_sml = Cotacao.Num_cot
                            AND Simulacoes.Empresa_sml = Cotacao.Empresa_cot
                    CROSS APPLY(SELECT ItensSimulados.CodForn_Sim 
                                  FROM ItensSimulados
                                 WHERE ItensSimulados.NumSimu_sim = Simulacoes.Numero_Sml
                                   AND ItensSimulados.Empresa_sim = Simulacoes.Empresa_sml
                                   AND ItensSimulados.cotacao_sim = Simulacoes.NumCot_sml
                                 UNION 
                                SELECT ItensSimuladosServ.CodForn_SimServ
                                  FROM ItensSimuladosServ
                                 WHERE ItensSimuladosServ.NumSimu_SimServ = Simulacoes.Numero_Sml
                                   AND ItensSimuladosServ.Empresa_SimServ = Simulacoes.Empresa_sml
                                   AND ItensSimuladosServ.Cotacao_SimServ = Simulacoes.NumCot_sml) AS ItensSimulados
                                INNER JOIN Pessoas
                                   ON  cod_pes = CodForn_Sim ")

            ' Unlike the quotation-level lookups, the non-general branch filters on the
            ' simulation's own company and quotation columns rather than on Cotacao.
            If cotacaoGeral Then
                sSQL.AppendLine($" WHERE NumCotG_cot = {cotacao}")
            Else
                sSQL.AppendLine($" WHERE Simulacoes.Empresa_sml = {empresa} 
                                    AND Simulacoes.NumCot_sml = {cotacao} ")
            End If

            ' A simulation number of 0 or less adds no filter, so the suppliers of every
            ' simulation of the quotation are merged into one list.
            If simulacao > 0 Then
                sSQL.AppendLine($"  AND Numero_Sml = {simulacao} ")
            End If

            rsCotacaoAprov.loadDefaultView(sSQL.ToString)

            ' Sorting before the loop keeps the output order stable, as in
            ' ObterFornecedoresCotacaoAnalise.
            If rsCotacaoAprov.RowCount > 0 Then
                rsCotacaoAprov.Sort = "CodForn"
            End If

            Do While Not rsCotacaoAprov.DefaultView.EOF
                sCodForn = sCodForn & rsCotacaoAprov.GetColumn("CodForn") & ","
                rsCotacaoAprov.MoveNext()
            Loop

            If Len(sCodForn) > 0 Then
                sCodForn = Left(sCodForn, Len(sCodForn) - 1)
            End If

            Return sCodForn
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the supplier codes from the confirmed simulations (SimulacoesConf) of a quotation,
    ''' optionally narrowed to one works and one simulation, as a sorted, comma-separated string.
    ''' </summary>
    Public Function ObterFornecedoresSimulacaoConfAnalise(cotacaoGeral As Boolean, cotacao As Integer, empresa As Integer, obra As String, simulacao As Integer) As String
        Try
            ' #################### Variáveis auxiliares #################### '
            Dim sSQL As New Text.StringBuilder
            Dim rsCotacaoAprov As New Repositorio.Cotacao
            Dim sCodForn As String = ""

            ' The INNER JOINs to Empresas and Obras require the confirmed simulation's company and
            ' works to exist. CROSS APPLY gathers material and service supplier codes for the same
            ' simulation, works and company, and drops simulations that have neither.
            sSQL.Append("SELECT DISTINCT ItensSimuladosConf.CodForn_Simc
                           FROM SimulacoesConf
                     INNER JOIN Empresas
                            ON  Empresas.Codigo_emp = SimulacoesConf.Empresa_Smlc
                     INNER JOIN Obras
                            ON  Obras.Empresa_obr = SimulacoesConf.Empresa_smlc
                            AND Obras.cod_obr = SimulacoesConf.ObraCot_Smlc
                     INNER JOIN Cotacao
                             ON Cotacao.Empresa_cot = SimulacoesConf.Empresa_smlc
                            AND Cotacao.Num_cot = SimulacoesConf.Numcot_Smlc
                    CROSS APPLY(SELECT ItensSimuladosConf.CodForn_Simc FROM ItensSimuladosConf
                                 WHERE ItensSimuladosConf.NumSimu_Simc = SimulacoesConf.Numero_Smlc
	  		 		               AND ItensSimuladosConf.Cotacao_simc = SimulacoesConf.Numcot_Smlc
		 			               AND ItensSimuladosConf.Obra_Simc = SimulacoesConf.ObraCot_Smlc
					               AND ItensSimuladosConf.Empresa_Simc = SimulacoesConf.Empresa_Smlc
                                UNION 
                                SELECT ItensSimuladosConfServ.CodForn_SimcServ 
                                  FROM ItensSimuladosConfServ
		      	                 WHERE ItensSimuladosConfServ.NumSimu_SimcServ = SimulacoesConf.Numero_Smlc
					               AND ItensSimuladosConfServ.Cotacao_SimcServ = SimulacoesConf.Numcot_Smlc
					               AND ItensSimuladosConfServ.Obra_SimcServ = SimulacoesConf.ObraCot_Smlc
					               AND ItensSimuladosConfServ.Empresa_SimcServ = SimulacoesConf.Empresa_Smlc) AS ItensSimuladosConf ")

            ' For a general quotation only NumCotG_cot is checked and empresa is ignored, but obra
            ' and simulacao can still narrow the result below.
            If cotacaoGeral Then
                sSQL.AppendLine($" WHERE NumCotG_cot = {cotacao}")
            Else
                sSQL.AppendLine($" WHERE Empresa_smlc = {empresa} 
                                   AND Numcot_Smlc = {cotacao} ")
            End If

            ' A null or empty obra means all works of the quotation. Otherwise single quotes are
            ' doubled so the value stays inside the SQL literal.
            If Not String.IsNullOrEmpty(obra) Then
                sSQL.AppendLine($"  AND ObraCot_Smlc = '{Replace(obra, "'", "''")}' ")
            End If

            If simulacao > 0 Then
                sSQL.AppendLine($"  AND Numero_Smlc = {simulacao} ")
            End If

            rsCotacaoAprov.loadDefaultView(sSQL.ToString)

            If rsCotacaoAprov.RowCount > 0 Then
                ' The column keeps the name CodForn_Simc from the first SELECT in the CROSS APPLY,
                ' and that name is also used for sorting and reading.
                rsCotacaoAprov.Sort = "CodForn_Simc"
            End If

            Do While Not rsCotacaoAprov.DefaultView.EOF
                sCodForn = sCodForn & rsCotacaoAprov.GetColumn("CodForn_Simc") & ","
                rsCotacaoAprov.MoveNext()
            Loop

            If Len(sCodForn) > 0 Then
                sCodForn = Left(sCodForn, Len(sCodForn) - 1)
            End If

            Return sCodForn
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the quantity already requested in quotation items for one input and planning month,
    ''' restricted to the given service, item, contract and product. Each quantity is converted to
    ''' the planning unit when a conversion exists, and the result is 0 when nothing matches.
    ''' </summary>
    Public Function BuscarQtEmCotacaoPorInsumoPL(Empresa_temp As Short, Obra_temp As String, PlMes_temp As String, Servico_temp As String,
                                                 InsVinc_temp As String, Item_temp As String, Contrato_temp As Integer,
                                                 Produto_temp As Integer, Optional cOperadorMes As DAL.WhereParameter.Operand = 1,
                                                 Optional blnApenasTipoMedicao As Boolean = False) As Double

        Try
            ' COALESCE gives missing conversions a factor of 1 and empty units, so a row with no
            ' ConversionUnid match still sums its raw quantity.
            Dim sSQL As String = "Select COALESCE(Qtde_pedsi, 0) As Qtde_pedsi, COALESCE(Fator_cu,1) As Fator_cu, COALESCE(Unid_temp, '') AS Unid_temp, " & _
                                 " COALESCE(UnidPL_cu, '') AS UnidPL_cu " & _
                                 " FROM ItemPedSI "

            sSQL &= " INNER JOIN ItensCot_Temp " & _
                    "   ON ItemPedSI.Empresa_pedsi = ItensCot_temp.Empresa_temp " & _
                    "   AND ItemPedSI.Obra_pedsi = ItensCot_temp.Obra_temp " & _
                    "   AND ItemPedSI.Insumo_pedsi = ItensCot_temp.Insumo_temp " & _
                    "   AND ItemPedSI.NumPedido_pedsi = ItensCot_temp.NumPedido_temp " & _
                    "   AND ItemPedSI.ItemPed_pedsi = ItensCot_temp.ItemPed_temp"

            sSQL &= " INNER JOIN Insumos " & _
                    "   ON ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins " & _
                    "   AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins " & _
                    "   AND ItemPedSI.InsVinc_pedsi = Insumos.Cod_ins"

            ' This LEFT JOIN finds a factor only when the input's unit converts to the quotation
            ' item's unit. When there is no match, UnidPL_cu comes back as '' through the COALESCE
            ' above.
            sSQL &= " LEFT JOIN ConversaoUnid " & _
                    "   ON ConversaoUnid.UnidConvertida_cu = Insumos.Unid_ins " & _
                    "   AND ConversaoUnid.UnidPL_cu = ItensCot_temp.Unid_temp"

            ' The InsumoMes join is needed only for the Tpagto_insm filter added further down.
            ' Both are controlled by the same flag, so they must stay paired.
            If blnApenasTipoMedicao Then
                sSQL &= " INNER JOIN InsumoMes  " & _
                        "   ON ItemPedSI.Empresa_pedsi = InsumoMes.Empresa_insm  " & _
                        "   AND ItemPedSI.Obra_pedsi = InsumoMes.Obra_insm  " & _
                        "   AND ItemPedSI.InsVinc_pedsi = InsumoMes.CodIns_insm  " & _
                        "   AND ItemPedSI.PLMes_pedsi = InsumoMes.Mes_insm"
            End If

            ' Deleted items and items in stage 5 are left out, and string arguments have their
            ' single quotes doubled before being placed in the literals.
            Dim sWhere As String = " WHERE Empresa_temp     = " & Empresa_temp & _
                                   "    AND Obra_temp       = '" & Replace(Obra_temp, "'", "''") & "'" & _
                                   "    AND Excluido_temp   = 0" & _
                                   "    AND Estagio_temp    <> 5" & _
                                   "    AND InsVinc_pedsi   = '" & Replace(InsVinc_temp, "'", "''") & "'" & _
                                   "    AND Servico_pedsi   = '" & Replace(Servico_temp, "'", "''") & "'" & _
                                   "    AND Item_pedsi      = '" & Replace(Item_temp, "'", "''") & "'" & _
                                   "    AND Contrato_pedsi  = " & Contrato_temp & _
                                   "    AND Produto_pedsi   = " & Produto_temp & _
                                   "    AND G1G2_ins        = 1" 'apenas insumos da familia G1/G2

            'Adiciona o filtro apenas para Tipos de Medição
            If blnApenasTipoMedicao Then
                sWhere &= " AND Tpagto_insm = 1"
            End If

            ' The month is parsed with the current culture and rewritten as MM/dd/yyyy for the SQL
            ' literal, so an unparseable value throws here before any query runs.
            PlMes_temp = Date.Parse(PlMes_temp).ToString("MM/dd/yyyy")

            ' An operand that is not one of these six adds no month condition, and every month is
            ' then summed.
            Select Case cOperadorMes
                Case DAL.WhereParameter.Operand.Igual
                    sWhere &= " AND PlMes_pedsi = '" & PlMes_temp & "'"
                Case DAL.WhereParameter.Operand.Diferente
                    sWhere &= " AND PlMes_pedsi <> '" & PlMes_temp & "'"
                Case DAL.WhereParameter.Operand.Maior
                    sWhere &= " AND PlMes_pedsi > '" & PlMes_temp & "'"
                Case DAL.WhereParameter.Operand.MaiorIgual
                    sWhere &= " AND PlMes_pedsi >= '" & PlMes_temp & "'"
                Case DAL.WhereParameter.Operand.Menor
                    sWhere &= " AND PlMes_pedsi < '" & PlMes_temp & "'"
                Case DAL.WhereParameter.Operand.MenorIgual
                    sWhere &= " AND PlMes_pedsi <= '" & PlMes_temp & "'"
            End Select

            Dim rsMasterDefault As New Repositorio.ItensCot_temp

            sSQL = sSQL & sWhere

            ' The GROUP BY has no aggregate and acts like a DISTINCT on the order item keys. This
            ' way, when the joins repeat an order item (for example through several InsumoMes
            ' rows), its quantity is still counted once.
            sSQL &= " GROUP BY ItemPedSI.Empresa_pedsi, ItemPedSI.Obra_pedsi, ItemPedSI.Insumo_pedsi, ItemPedSI.NumPedido_pedsi, ItemPedSI.ItemPed_pedsi, UnidPL_cu "
            sSQL &= ", Unid_temp, Qtde_pedsi, COALESCE(Fator_cu,1) "

            Dim rsPedidoSC As New Recordset
            Dim decQtdeSolicitadaGeral As Decimal = 0.0

            With rsMasterDefault
                rsPedidoSC = .LoadSqlRecordset(sSQL, Nothing, CommandTypeEnum.adCmdText)
            End With

            Do While Not rsPedidoSC.EOF()
                ' Equal units mean a conversion row was found, so the factor is applied: quantity
                ' 10 with factor 2.5 adds 25. When there is no conversion, '' is compared with a
                ' unit such as "M", and the raw 10 is added. If Unid_temp is itself empty, both
                ' sides are '', and the factor defaults to 1, so the result is the same 10.
                If rsPedidoSC.Fields.Item("UnidPL_cu").Value = rsPedidoSC.Fields.Item("Unid_temp").Value Then
                    decQtdeSolicitadaGeral += (CType(rsPedidoSC.Fields.Item("Qtde_pedsi").Value, Decimal) * CType(rsPedidoSC.Fields.Item("Fator_cu").Value, Decimal))
                Else
                    decQtdeSolicitadaGeral += CType(rsPedidoSC.Fields.Item("Qtde_pedsi").Value, Decimal)
                End If
                rsPedidoSC.MoveNext()
            Loop

            ' The total is built up as Decimal and passed through ValC only when the recordset
            ' reported rows. Otherwise 0.0 is returned directly.
            If rsPedidoSC.RecordCount > 0 Then
                BuscarQtEmCotacaoPorInsumoPL = ValC(decQtdeSolicitadaGeral)
            Else
                BuscarQtEmCotacaoPorInsumoPL = 0.0
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the supplier and origin groups of one quotation and works that have more than one
    ''' purchase order, counting only orders that already appear in Dados_Proc or ContasPagas. An
    ''' empty recordset means no supplier has multiple such orders.
    ''' </summary>
    Public Function ConsultarCotacaoComVariasOrdensCompraMesmaObraEFornecedor(empresa As Integer, obra As String, cotacao As Integer) As Recordset

        Dim strSQL As New StringBuilder
        Dim rsDAc As New Talledex.UAU.DAL.SqlClientEntity

        Try

            ' CROSS APPLY with TOP 1 works as an existence test: an order with no process or
            ' payment row is dropped, and an order with many of them still adds exactly 1 to QTDE.
            ' Orders with origin 6 are excluded. Because Origem_Ocp is part of the grouping, two
            ' orders for the same supplier with different origins are counted separately.
            strSQL.Append($" SELECT *
                            FROM (SELECT
		                            Empresa_Ocp
	                               ,Obra_Ocp
	                               ,CodForn_Ocp
	                               ,NumCot_Ocp
	                               ,Origem_Ocp
	                               ,COUNT(1) QTDE
	                            FROM OrdemCompra
	                            CROSS APPLY (SELECT TOP 1  *
		                            FROM (SELECT
				                            Empresa_proc
			                            FROM Dados_Proc
			                            WHERE Empresa_proc = Empresa_Ocp
			                            AND Obra_Proc = Obra_Ocp
			                            AND OrdemCompra_Proc = NumeroOC_Ocp
			                            AND NumCot_Proc = NumCot_Ocp
			                            UNION
			                            SELECT
				                            Empresa_pag
			                            FROM ContasPagas
			                            WHERE Empresa_pag = Empresa_Ocp
			                            AND ObraProc_Pag = Obra_Ocp
			                            AND OrdemCompra_Pag = NumeroOC_Ocp
			                            AND NumCot_Pag = NumCot_Ocp) AS TabProc) AS TabProc
	                            WHERE Empresa_Ocp = {empresa}
                                  AND Obra_Ocp = '{Replace(obra, "'", "''")}'
                                  AND NumCot_Ocp = {cotacao}
                                  AND Origem_Ocp <> 6
	                            GROUP BY Empresa_Ocp
			                            ,Obra_Ocp
			                            ,CodForn_Ocp
			                            ,NumCot_Ocp
			                            ,Origem_Ocp) AS TAB
                            WHERE QTDE > 1 ")

            ' The recordset from the SqlClientEntity is returned as is, with all columns of the
            ' grouped subquery, including QTDE.
            ConsultarCotacaoComVariasOrdensCompraMesmaObraEFornecedor = rsDAc.LoadSqlRecordset(strSQL.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
