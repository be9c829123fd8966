' Reads and writes a contract measurement's surcharge, discount and zero-total figures through SQL
' text built from the empresa, contrato and medição keys. retornarAcrescimoMedicaoMedida takes the
' surcharge either from the Medicoes row or from summed AcresDescMedicao rows.
' AtualizarDescontosMedicao rewrites per-item discount totals and, for approved measurements, the
' type 2 DescMedicao rows, building each insert with RetornarComandoInsercaoDescMedicao.
' medicaoZerada and its batch counterpart MedicoesZeradas test whether a measurement's net total
' is exactly zero, first with the standard formula and then with the formula that includes the
' excess-generated discount. ValidarSePodeAlterarStatusMedicaoZerada uses that answer to set
' _statusAtualizado, and retornarValDescMedicao reads the type 2 and type 0 discount sums.
Imports System.Diagnostics.CodeAnalysis
Imports System.Net.WebRequestMethods
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.BooleanExtensions
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Obras.ContratosServicos.Classes
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json.Serialization

Partial Public Class MedicaoContrato

    ''' <summary>
    ''' Returns the surcharge for one measurement. When the Medicoes row exists and its net total is
    ''' exactly zero, the surcharge stored on the row itself is returned. Otherwise the sum of the
    ''' measurement's AcresDescMedicao rows with Tipo_Acd = 0 is returned. Example: Valor_med 100,
    ''' Acres_med 10, Desc_med 110 and no excess gives Total 0, so 10 is returned without running
    ''' the second query.
    ''' </summary>
    Public Function retornarAcrescimoMedicaoMedida(empresa As Short, contrato As Integer, medicao As Integer) As Double

        ' Starts at 0 and is returned unchanged only if the second recordset has no row.
        Dim oAcresc As Double

        Dim oRs As UAUADODB.Recordset
        Dim strComandoSql As String
        Dim ent As New Talledex.UAU.DAL.SqlClientEntity

        Try
            'Retornando a valor total da medicção
            strComandoSql = " SELECT (Valor_med + ISNULL(Acres_med,0) + ISNULL(ValorExcedente_med,0)) - ISNULL(Desc_med,0) AS Total, " & _
                            "ISNULL(Acres_med,0) AS Acres_med " & _
                            "   FROM Medicoes " & _
                            "  WHERE Empresa_med = " & empresa & _
                            "    AND Contrato_med = " & contrato & _
                            "    AND Cod_med = " & medicao

            oRs = ent.LoadSqlRecordset(strComandoSql, commandType:=UAUADODB.CommandTypeEnum.adCmdText)

            ' AndAlso stops the Total field from being read when no Medicoes row matches; in that
            ' case control falls through to the AcresDescMedicao sum, as it does for any non-zero
            ' total.
            If Not oRs.EOF AndAlso Double.Parse(oRs.Fields("Total").Value) = 0 Then
                oAcresc = Double.Parse(oRs.Fields("Acres_med").Value)
                Return oAcresc
            End If


            ' ISNULL around SUM turns the NULL of an empty aggregate into 0, so the single result
            ' row always parses, and a measurement with no surcharge rows yields 0.
            strComandoSql = "SELECT ISNULL(SUM(Valor_Acd), 0) AS AcresMed" & _
                             "   FROM AcresDescMedicao " & _
                             " WHERE Empresa_Acd = " & empresa & _
                             "   AND Contrato_Acd = " & contrato & _
                             "   AND CodMed_Acd = " & medicao & _
                             "   AND Tipo_Acd = 0 "

            oRs = ent.LoadSqlRecordset(strComandoSql, commandType:=UAUADODB.CommandTypeEnum.adCmdText)
            If Not oRs.EOF Then
                oAcresc = Double.Parse(oRs.Fields("AcresMed").Value)
            End If

            Return oAcresc
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Builds one ordered batch that writes each item's summed discount into the item table named
    ''' by _ItensMedicao. When the measurement is approved (_flagMedAprovada or statusMedicao 1), it
    ''' also replaces the measurement's type 2 DescMedicao rows with one row per discount of each
    ''' item. With retornarComandos True the batch is returned as formatted text and nothing runs.
    ''' Otherwise it is executed under the name DescMedicao and an empty string is returned.
    ''' </summary>
    Private Function AtualizarDescontosMedicao(itens As List(Of ItemContrato), _
                                               empresa As Short, _
                                               contrato As Integer, _
                                               medicao As Integer, _
                                               _ItensMedicao As String, _
                                               statusMedicao As Byte, _
                                               retornarComandos As Boolean) As String

        ' Statements only accumulate here; none reaches the database until ExecutarComandos, and
        ' they run in the order added: delete, then updates and inserts, then duplicate cleanup.
        Dim comandosql As ComandosSQLNoQuery = New ComandosSQLNoQuery()
        Try

            ' Or evaluates both sides. The type 2 rows are deleted before the loop adds new ones,
            ' so re-running for an approved measurement rebuilds the rows rather than adding to
            ' the old set.
            If _flagMedAprovada Or statusMedicao = 1 Then 'Aprovada
                comandosql.AdicionarComando(String.Format(" DELETE DescMedicao " & _
                                                          "WHERE Empresa_DescM = {0} " & _
                                                          "AND Contrato_DescM = {1} " & _
                                                          "AND CodMed_DescM = {2} " & _
                                                          "AND Tipo_DescM = 2 ", _
                                                          empresa, _
                                                          contrato, _
                                                          medicao))

            End If

            For Each itm As ItemContrato In itens

                ' Narrows listaDesc to this item's discounts for the measurement. The Sum and the
                ' inserts below see only the filtered Itens, and LimparFiltro at the end of the
                ' iteration restores the list before the next item is filtered.
                gerDescMed.listaDesc.Filtrar(empresa, contrato, medicao, WhereParameter.Operand.Equal, itm.item)

                ' The table name is substituted from _ItensMedicao, so one statement shape serves
                ' whichever item table the caller passes. An item with no discounts sums to 0, so
                ' its Desc_Item is set to 0. Str always writes a period as the decimal separator,
                ' keeping the SQL literal independent of the current culture.
                comandosql.AdicionarComando(String.Format("UPDATE {0} SET " & _
                                                          "Desc_Item = {1} " & vbCrLf & _
                                                          "                                  WHERE Empresa_Item = {2} " & _
                                                          "AND Contrato_Item = {3} " & _
                                                          "AND CodMed_Item = {4} " & _
                                                          "AND Ins_Item = '{5}' " & _
                                                          "AND ItensCont_Item = '{6}'", _
                                                          _ItensMedicao, _
                                                          Str(Comp.MetodosGerais.Round(gerDescMed.listaDesc.Itens.Sum(Function(x) x.valorimposto), 2, MidpointRounding.AwayFromZero)), _
                                                          empresa, _
                                                          contrato, _
                                                          medicao, _
                                                          itm.insumo, _
                                                          itm.item))

                ' Each filtered discount becomes a type 2 DescMedicao row tied to the item with
                ' CalcDesc 0. For a measurement that is not approved, only the Desc_Item update
                ' above is issued.
                If _flagMedAprovada Or statusMedicao = 1 Then 'Aprovada
                    For Each dM As DescontosMedicao In gerDescMed.listaDesc.Itens
                        comandosql.AdicionarComando(RetornarComandoInsercaoDescMedicao(empresa, contrato, medicao, dM.valorimposto, dM.codigodesconto, 0, 2, dM.taxa, itm.item, dM.descricaodesconto, dM.tipoorigem))
                    Next
                End If

                gerDescMed.listaDesc.LimparFiltro()

            Next
            ' Runs after all inserts. Groups DescMedicao rows that agree on every descriptive
            ' column, and for each group with more than one row deletes the row with the highest
            ' NumDescMed_DescM, restricted to type 2 rows of this measurement. COUNT on
            ' CodDescI_DescM ignores NULL codes. One row per group is removed each run, so three
            ' identical rows leave two.
            comandosql.AdicionarComando(String.Format("DELETE DescMedicao
                                     FROM DescMedicao
                                    INNER JOIN(SELECT Empresa_DescM,
                                                      Contrato_DescM,
                                                      CodMed_DescM,
                                                      Obs_DescM,
                                                      CalcDesc_DescM,
                                                      Tipo_DescM,
                                                      max(NumDescMed_DescM) AS NumDescMed_DescM
                                                 FROM DescMedicao
                                                GROUP BY Empresa_DescM, Contrato_DescM, CodMed_DescM, Valor_DescM, Obs_DescM, CalcDesc_DescM,
                                                         Tipo_DescM,CodMedOrigem_DescM,CodDescI_DescM,TaxaDescI_DescM,Item_descM,TipoOrigem_DescM
                                                HAVING COUNT(CodDescI_DescM) > 1) AS Tabela
                                     ON Tabela.Empresa_DescM = DescMedicao.Empresa_DescM
                                    AND Tabela.Contrato_DescM = DescMedicao.Contrato_DescM
                                    AND Tabela.CodMed_DescM = DescMedicao.CodMed_DescM
                                    AND Tabela.NumDescMed_DescM = DescMedicao.NumDescMed_DescM
                                    WHERE Tabela.Tipo_DescM = 2
                                      AND Tabela.Empresa_DescM = {0}
                                      AND Tabela.Contrato_DescM = {1}
                                      AND Tabela.CodMed_DescM = {2} ", _
                                     empresa, contrato, medicao))


            If retornarComandos Then
                Return comandosql.ObterComandosFormatados()
            Else
                comandosql.ExecutarComandos("DescMedicao")
            End If

            Return ""

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Returns the text of one INSERT ... SELECT for DescMedicao and executes nothing.
    ''' NumDescMed_DescM is computed inside the statement as the measurement's current maximum plus
    ''' 1, so statements must run one after another to get consecutive numbers; existing numbers 1
    ''' to 3 give 4. With no As clause the function's declared return type is Object, holding a
    ''' String.
    ''' </summary>
    Function RetornarComandoInsercaoDescMedicao(empresa As Short, contrato As Integer, medicao As Integer, valorDesconto As Double, codigoDesconto As String, tipoCalcDesc As Byte, tipoDesconto As Byte, taxa As Double, item As Integer, observacao As String, tipoorigem As Byte)
        Try
            ' Doubling single quotes lets a code containing an apostrophe sit inside the quoted
            ' '{10}' literal and the subquery; Nothing becomes an empty code.
            Dim codigoDescontoSql As String = If(codigoDesconto, "").Replace("'", "''")
            ' Quotes are added here rather than in the template because the observation may
            ' instead become a subquery below, which must not be quoted.
            observacao = String.Format("'{0}'", If(observacao, "").Replace("'", "''"))

            ' For a non-empty code with tipoorigem 0, the passed observation is replaced by the
            ' description read from DescontoContrato joined to this contract's DescItensContrato.
            ' MAX returns NULL when no row matches, so Obs_DescM is then stored as NULL.
            If (Not String.IsNullOrEmpty(codigoDesconto) AndAlso tipoorigem = 0) Then
                observacao = String.Format("(SELECT MAX(Descr_DescCon) Descr_DescCon FROM DescontoContrato 
                                INNER JOIN DescItensContrato ON DescItensContrato.Cod_DescI = DescontoContrato.Cod_DescCon
                                AND DescItensContrato.Empresa_DescI = {0} And DescItensContrato.Contrato_DescI = {1}
                                WHERE Cod_DescCon = '{2}')", empresa, contrato, codigoDescontoSql)
            End If

            ' The rate is stored multiplied by 100, so taxa 0.05 is written as 5. Str keeps a
            ' period separator for both value and rate whatever the culture.
            Return String.Format("INSERT INTO DescMedicao(Empresa_DescM, Contrato_DescM, CodMed_DescM, NumDescMed_DescM, Valor_DescM, Obs_DescM, CalcDesc_DescM, Tipo_DescM, CodDescI_DescM, TaxaDescI_DescM, Item_DescM, TipoOrigem_DescM) 
                        SELECT {0}, {1}, {2}, 
                            (SELECT ISNULL(MAX(NumDescMed_DescM), 0) + 1 numeroDesconto FROM DescMedicao WHERE Empresa_DescM = {3} And Contrato_DescM = {4} And CodMed_DescM = {5}),
                            {6}, 
                            {7}, {8}, {9}, '{10}', {11}, '{12}', {13}", empresa, contrato, medicao, empresa, contrato, medicao, Str(valorDesconto),
                                                                    observacao, tipoCalcDesc, tipoDesconto, codigoDescontoSql, Str(taxa * 100), item, tipoorigem)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the measurement has a positive Valor_med and its net total is exactly zero
    ''' under either formula. The second, excess formula is tried only when the standard one finds
    ''' nothing. The ByRef flag ends False unless it was passed True and the standard query found a
    ''' zero total with a type 0 discount sum above zero.
    ''' </summary>
    Public Function medicaoZerada(empresa As Short, contrato As Integer, medicao As Integer,
                                  Optional ByRef blnMedicaoZeradaComDescontoNormal As Boolean = False) As Boolean

        Dim objMed As New Repositorio.Medicoes
        Dim rs As UAUADODB.Recordset
        Dim strComandoSQL As String
        Dim blnZerada As Boolean

        Dim gerMedCom As New GerMedicaoCOM

        Try


            ' HAVING keeps the row only when the net is exactly 0, so RecordCount alone answers
            ' the question. The join already limits DescMedicao to type 0, so ValorDescNormal is
            ' the whole joined discount sum. Example: Valor_med 100, Desc_med 0 and type 0
            ' discounts of 60 and 40 give valor 0 and ValorDescNormal 100.
            strComandoSQL = String.Format("SELECT (Valor_med - ISNULL(SUM(Desc_med), 0) - ISNULL(SUM(Valor_DescM), 0) + ISNULL(Acres_med, 0) + ISNULL(ValorExcedente_med, 0)) valor,
                            ISNULL(SUM(CASE WHEN Tipo_DescM = 0 THEN Valor_DescM ELSE 0 END), 0) ValorDescNormal
                      FROM Medicoes  
                      LEFT JOIN DescMedicao  
                        ON CodMed_DescM = Cod_med  
                       AND Contrato_DescM = Contrato_med  
                       AND Empresa_DescM = Empresa_med  
                       AND Tipo_DescM = 0  
                     WHERE Empresa_med =  {0}
                       AND Contrato_med =  {1}
                       AND Cod_med =  {2} 
                       AND COALESCE(Valor_med,0) > 0  
                     GROUP BY Valor_med,  ISNULL(Desc_med - DescVinc_med, 0), ISNULL(Acres_med, 0), ISNULL(ValorExcedente_med, 0) 
                    HAVING (Valor_med - ISNULL(SUM(Desc_med), 0) - ISNULL(SUM(Valor_DescM), 0) + ISNULL(Acres_med, 0) + ISNULL(ValorExcedente_med, 0)) = 0",
                                          empresa,
                                          contrato,
                                          medicao)

            rs = objMed.LoadSqlRecordset(sql:=strComandoSQL, commandType:=UAUADODB.CommandTypeEnum.adCmdText)

            ' A returned row means the standard formula found a zero total; the flag is only
            ' computed when the caller passed it as True.
            If rs.RecordCount > 0 Then
                If blnMedicaoZeradaComDescontoNormal Then
                    blnMedicaoZeradaComDescontoNormal = False
                    If rs.Fields("ValorDescNormal").Value > 0 Then
                        blnMedicaoZeradaComDescontoNormal = True
                    End If
                End If
            Else
                blnMedicaoZeradaComDescontoNormal = False
            End If

            blnZerada = (rs.RecordCount > 0)

            ' Fallback formula. It subtracts Desc_med less DescVinc_med rather than Desc_med, and
            ' through the INNER JOIN it requires at least one type 1, CalcDesc 1 row whose
            ' observation contains ObsDescontoGeradoPorExcedente, matched by case-insensitive
            ' substring.
            If rs.RecordCount = 0 Then
                strComandoSQL = String.Format(" SELECT (Valor_med - ISNULL(Desc_med - DescVinc_med, 0) - ISNULL(SUM(dm.Valor_DescM), 0) - ISNULL(SUM(dm2.Valor_DescM), 0) + ISNULL(Acres_med, 0) + ISNULL(ValorExcedente_med, 0)) valor
                     FROM Medicoes 
                     LEFT JOIN DescMedicao dm 
                     ON dm.CodMed_DescM = Cod_med 
                     AND dm.Contrato_DescM = Contrato_med 
                     AND dm.Empresa_DescM = Empresa_med 
                     AND dm.Tipo_DescM = 0 
                     INNER JOIN DescMedicao dm2 
                     ON dm2.CodMed_DescM = Cod_med 
                     AND dm2.Contrato_DescM = Contrato_med 
                     AND dm2.Empresa_DescM = Empresa_med 
                     AND dm2.Tipo_DescM = 1 
                     AND dm2.CalcDesc_DescM = 1
                     AND UPPER(dm2.Obs_DescM) LIKE UPPER('%{0}%')
                     WHERE Empresa_med = {1}
                     AND Contrato_med = {2}
                     AND Cod_med = {3} 
                     AND ISNULL(Valor_med, 0) > 0 
                     GROUP BY Valor_med, ISNULL(Desc_med - DescVinc_med, 0), ISNULL(Acres_med, 0), ISNULL(ValorExcedente_med, 0) 
                     HAVING (Valor_med - ISNULL(Desc_med - DescVinc_med, 0) - ISNULL(SUM(dm.Valor_DescM), 0) - ISNULL(SUM(dm2.Valor_DescM), 0) + ISNULL(Acres_med, 0) + ISNULL(ValorExcedente_med, 0)) = 0",
                                                  gerMedCom.ObsDescontoGeradoPorExcedente,
                                                  empresa,
                                                  contrato,
                                                  medicao)

                rs = objMed.LoadSqlRecordset(sql:=strComandoSQL, commandType:=UAUADODB.CommandTypeEnum.adCmdText)
                blnZerada = (rs.RecordCount > 0)
            End If

            ' Recomputed from whichever recordset was read last, which gives the same value as the
            ' assignments above.
            blnZerada = (rs.RecordCount > 0)
            Return blnZerada
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Batch form of medicaoZerada. Returns a dictionary keyed empresa|contrato|medicao with True
    ''' for each measurement whose net total is zero and False for every other one in the list,
    ''' including those with no positive Valor_med. The ByRef dictionary gets, per key, whether a
    ''' zero came with a type 0 discount; entries for keys outside the list are left as they were.
    ''' </summary>
    Private Function MedicoesZeradas(listaMedicoes As List(Of MedicoesInfo),
                                 Optional ByRef dicMedicaoZeradaComDescontoNormal As Dictionary(Of String, Boolean) = Nothing) As Dictionary(Of String, Boolean)

        Dim objMed As New Repositorio.Medicoes
        Dim rs As UAUADODB.Recordset
        Dim strComandoSQL As String
        Dim dicMedicoesZeradas As New Dictionary(Of String, Boolean)
        Dim gerMedCom As New GerMedicaoCOM

        ' Created before the Try, so the caller receives a dictionary through ByRef even when the
        ' list is empty.
        If dicMedicaoZeradaComDescontoNormal Is Nothing Then
            dicMedicaoZeradaComDescontoNormal = New Dictionary(Of String, Boolean)
        End If

        Try
            ' Nothing or an empty list returns an empty result without querying; an empty VALUES
            ' list would not form valid SQL.
            If listaMedicoes Is Nothing OrElse listaMedicoes.Count = 0 Then
                Return dicMedicoesZeradas
            End If

            ' Each measurement becomes one row of a VALUES table constructor, e.g. (1, 25, 3), (1,
            ' 25, 4), so one query covers the whole list.
            Dim parametrosMedicoes = String.Join(", ", listaMedicoes.Select(Function(m) $"({m.Empresa_med}, {m.Contrato_med}, {m.Cod_med})"))

            ' Query para medições com fórmula PADRÃO (sem desconto por excedente)
            strComandoSQL = $"
        WITH TempMedicoes AS (
            SELECT * FROM (VALUES {parametrosMedicoes}) AS T(Empresa, Contrato, Medicao)
        ),
        MedicoesCalculadas AS (
            SELECT 
                tm.Empresa,
                tm.Contrato, 
                tm.Medicao,
                (m.Valor_med - ISNULL(SUM(m.Desc_med), 0) - ISNULL(SUM(dm.Valor_DescM), 0) + ISNULL(m.Acres_med, 0) + ISNULL(m.ValorExcedente_med, 0)) AS valor,
                ISNULL(SUM(CASE WHEN dm.Tipo_DescM = 0 THEN dm.Valor_DescM ELSE 0 END), 0) AS ValorDescNormal
            FROM TempMedicoes tm
            INNER JOIN Medicoes m 
                ON m.Empresa_med = tm.Empresa
                AND m.Contrato_med = tm.Contrato
                AND m.Cod_med = tm.Medicao
                AND COALESCE(m.Valor_med, 0) > 0
            LEFT JOIN DescMedicao dm 
                ON dm.CodMed_DescM = m.Cod_med  
                AND dm.Contrato_DescM = m.Contrato_med  
                AND dm.Empresa_DescM = m.Empresa_med  
                AND dm.Tipo_DescM = 0  
            GROUP BY 
                tm.Empresa, tm.Contrato, tm.Medicao,
                m.Valor_med, ISNULL(m.Desc_med - m.DescVinc_med, 0), 
                ISNULL(m.Acres_med, 0), ISNULL(m.ValorExcedente_med, 0)
            HAVING (m.Valor_med - ISNULL(SUM(m.Desc_med), 0) - ISNULL(SUM(dm.Valor_DescM), 0) + ISNULL(m.Acres_med, 0) + ISNULL(m.ValorExcedente_med, 0)) = 0
        )
        SELECT 
            Empresa, 
            Contrato, 
            Medicao,
            CAST(CAST(Empresa AS VARCHAR(5)) + '|' + CAST(Contrato AS VARCHAR(10)) + '|' + CAST(Medicao AS VARCHAR(10)) AS VARCHAR(50)) AS ChaveMedicao,
            ValorDescNormal,
            1 AS TipoConsulta
        FROM MedicoesCalculadas"

            ' The key column is built in SQL in the same a|b|c shape as the VB interpolation, so
            ' the lookups below match rows to list entries.
            rs = objMed.LoadSqlRecordset(sql:=strComandoSQL, commandType:=UAUADODB.CommandTypeEnum.adCmdText)

            ' Keys already found zero by the standard formula; they are excluded from the second
            ' query, as medicaoZerada only tries the excess formula when the first finds nothing.
            Dim listaTemp As New HashSet(Of String)

            ' Processar medições com fórmula PADRÃO
            While Not rs.EOF
                Dim chave = rs.Fields("ChaveMedicao").Value.ToString()
                dicMedicoesZeradas(chave) = True
                listaTemp.Add(chave)

                ' Unlike medicaoZerada, the normal-discount flag is filled for every zero
                ' measurement, not only on request.
                dicMedicaoZeradaComDescontoNormal(chave) = CDbl(rs.Fields("ValorDescNormal").Value) > 0
                rs.MoveNext()
            End While

            rs.Close()

            ' The key must be formatted exactly like ChaveMedicao, with no padding, e.g. 1|25|3,
            ' or a measurement would be queried twice.
            Dim listaMedicoesPottencialComExcedente = listaMedicoes.Where(Function(m) Not listaTemp.Contains($"{m.Empresa_med}|{m.Contrato_med}|{m.Cod_med}")).ToList()

            ' Query para medições com fórmula DESCONTO POR EXCEDENTE
            If listaMedicoesPottencialComExcedente.Count > 0 Then

                Dim parametrosMedicoes2 = String.Join(", ", listaMedicoesPottencialComExcedente.Select(Function(m) $"({m.Empresa_med}, {m.Contrato_med}, {m.Cod_med})"))


                ' Same excess formula as medicaoZerada, but the observation must equal
                ' ObsDescontoGeradoPorExcedente exactly, whereas medicaoZerada matches it as a
                ' case-insensitive substring.
                strComandoSQL = $"
            WITH TempMedicoes AS (
                SELECT * FROM (VALUES {parametrosMedicoes2}) AS T(Empresa, Contrato, Medicao)
            ),
            MedicoesCalculadas AS (
                SELECT 
                    tm.Empresa,
                    tm.Contrato, 
                    tm.Medicao,
                    (m.Valor_med - ISNULL(m.Desc_med - m.DescVinc_med, 0) - ISNULL(SUM(dm.Valor_DescM), 0) - ISNULL(SUM(dm2.Valor_DescM), 0) + ISNULL(m.Acres_med, 0) + ISNULL(m.ValorExcedente_med, 0)) AS valor
                FROM TempMedicoes tm
                INNER JOIN Medicoes m 
                    ON m.Empresa_med = tm.Empresa
                    AND m.Contrato_med = tm.Contrato
                    AND m.Cod_med = tm.Medicao
                    AND ISNULL(m.Valor_med, 0) > 0
                LEFT JOIN DescMedicao dm 
                    ON dm.CodMed_DescM = m.Cod_med 
                    AND dm.Contrato_DescM = m.Contrato_med 
                    AND dm.Empresa_DescM = m.Empresa_med 
                    AND dm.Tipo_DescM = 0 
                INNER JOIN DescMedicao dm2 
                    ON dm2.CodMed_DescM = m.Cod_med 
                    AND dm2.Contrato_DescM = m.Contrato_med 
                    AND dm2.Empresa_DescM = m.Empresa_med 
                    AND dm2.Tipo_DescM = 1 
                    AND dm2.CalcDesc_DescM = 1
                    AND dm2.Obs_DescM = '{gerMedCom.ObsDescontoGeradoPorExcedente}'
                GROUP BY 
                    tm.Empresa, tm.Contrato, tm.Medicao,
                    m.Valor_med, ISNULL(m.Desc_med - m.DescVinc_med, 0), 
                    ISNULL(m.Acres_med, 0), ISNULL(m.ValorExcedente_med, 0) 
                HAVING (m.Valor_med - ISNULL(m.Desc_med - m.DescVinc_med, 0) - ISNULL(SUM(dm.Valor_DescM), 0) - ISNULL(SUM(dm2.Valor_DescM), 0) + ISNULL(m.Acres_med, 0) + ISNULL(m.ValorExcedente_med, 0)) = 0
            )
            SELECT 
                Empresa, 
                Contrato, 
                Medicao,
                CAST(CAST(Empresa AS VARCHAR(10)) + '|' + CAST(Contrato AS VARCHAR(20)) + '|' + CAST(Medicao AS VARCHAR(20)) AS VARCHAR(50)) AS ChaveMedicao,
                2 AS TipoConsulta
            FROM MedicoesCalculadas"


                rs = objMed.LoadSqlRecordset(sql:=strComandoSQL, commandType:=UAUADODB.CommandTypeEnum.adCmdText)

                ' Processar medições com fórmula DESCONTO POR EXCEDENTE
                While Not rs.EOF
                    Dim chave = rs.Fields("ChaveMedicao").Value.ToString()
                    dicMedicoesZeradas(chave) = True

                    ' A zero found only by the excess formula is marked as having no normal
                    ' discount, matching medicaoZerada, where the flag is already False after the
                    ' standard query finds nothing.
                    dicMedicaoZeradaComDescontoNormal(chave) = False
                    rs.MoveNext()
                End While

                rs.Close()
            End If

            ' Garantir que todas as medições tenham uma entrada no dicionário principal
            For Each medicao In listaMedicoes
                ' Every input measurement ends with an entry in both dictionaries, so callers can
                ' index by key directly; repeated measurements in the list share one key.
                Dim chave = $"{medicao.Empresa_med}|{medicao.Contrato_med}|{medicao.Cod_med}"
                If Not dicMedicoesZeradas.ContainsKey(chave) Then
                    dicMedicoesZeradas(chave) = False
                    dicMedicaoZeradaComDescontoNormal(chave) = False
                End If
            Next
        Catch ex As Exception
            Throw
        End Try

        Return dicMedicoesZeradas

    End Function

    ''' <summary>
    ''' Decides the status the measurement may move to and stores it in _statusAtualizado. A
    ''' non-zero measurement returns a default result with status 1. A zero measurement with a
    ''' requested status other than 1 keeps that status. With status 1, it is refused with a message
    ''' when a normal discount caused the zero; otherwise the status becomes 1 or 2 depending on the
    ''' linked discount.
    ''' </summary>
    Public Function ValidarSePodeAlterarStatusMedicaoZerada(empresa As Short, contrato As Integer, medicao As Integer,
                                                      Optional ByRef blnMedicaoZeradaComDescontoNormal As Boolean = False,
                                                      Optional status As Integer = Nothing) As Comp.ResultadoExecucao

        Dim result As New Comp.ResultadoExecucao
        Dim descontoVinculado As Double
        Dim strComandosql As String
        Dim ent As New DAL.SqlClientEntity
        Dim rs As UAUADODB.Recordset

        Try
            ' The caller's flag is passed on ByRef, so the refusal branch below is reachable only
            ' when the caller passes True.
            If Not medicaoZerada(empresa, contrato, medicao, blnMedicaoZeradaComDescontoNormal) Then
                _statusAtualizado = 1 ' Não está zerada, então pode aprovar.
                Return result
            End If
            ' Sucesso stays True on the refusal path as well; only Mensagem tells a refusal apart,
            ' and _statusAtualizado is left unchanged there.
            result.Sucesso = True

            ' status defaults to Nothing, which for Integer is 0, so an omitted status takes the
            ' Else branch and sets _statusAtualizado to 0.
            If status = 1 Then
                If blnMedicaoZeradaComDescontoNormal Then
                    result.Mensagem = "A medição não pode ser aprovada/medida pois seu total está zerado. Por favor, revise os valores de descontos."
                    Return result
                End If
            Else
                _statusAtualizado = status
                Return result
            End If

            strComandosql = " Select DescVinc_med FROM Medicoes WHERE Empresa_med = " & empresa & " And Contrato_med = " & contrato & " And Cod_med = " & medicao
            rs = ent.LoadSqlRecordset(strComandosql, commandType:=UAUADODB.CommandTypeEnum.adCmdText)

            ' Read without an EOF check; medicaoZerada has just found this Medicoes row with a
            ' zero total, so the row exists.
            descontoVinculado = Double.Parse(rs.Fields("DescVinc_med").Value)

            ' A positive linked discount gives status 1; otherwise the zero measurement gets
            ' status 2.
            If descontoVinculado > 0 Then
                _statusAtualizado = 1
            Else
                _statusAtualizado = 2
            End If

            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' ComVisible(False) keeps this method off the COM interface, since a generic List(Of Double)
    ''' cannot be exposed to COM clients.
    ''' </summary>
    <ComVisible(False)>
    Public Function retornarValDescMedicao(empresa As Short, contrato As Integer, medicao As Integer) As List(Of Double)

        Dim objMed As New Repositorio.Medicoes
        Dim strComandoSQL As String
        Dim listaValDesc As List(Of Double) = New List(Of Double)

        Try
            ' Both sums come from one pass over the measurement's DescMedicao rows. An aggregate
            ' without GROUP BY always returns one row, so with no discounts the result is 0 and 0.
            strComandoSQL = String.Format("Select ISNULL(SUM(Case When Tipo_DescM = 2 Then Valor_DescM Else 0 End), 0) Valor_DescM,
	                       ISNULL(SUM(CASE WHEN Tipo_DescM = 0 THEN Valor_DescM ELSE 0 END), 0) ValorDescNormal
                      FROM DescMedicao 
                     WHERE Empresa_DescM = {0} AND Contrato_DescM = {1} AND CodMed_DescM = {2}",
                                          empresa, contrato, medicao)

            objMed.loadDefaultView(strComandoSQL)
            ' Order is fixed: index 0 holds the type 2 sum and index 1 the type 0 sum.
            listaValDesc.Add(objMed.GetColumn("Valor_DescM"))
            listaValDesc.Add(objMed.GetColumn("ValorDescNormal"))

            Return listaValDesc
        Catch ex As Exception
            Throw
        End Try

    End Function


End Class
