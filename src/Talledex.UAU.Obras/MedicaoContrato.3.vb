' Loads data for a batch of contract measurements with one SQL query per kind of data instead of
' one query per measurement. Each method turns the given MedicoesInfo list into an inline VALUES
' table expression, joins it to the measurement tables, and reads the rows through a
' Talledex.UAU.Repositorio.Medicoes repository. Dictionary results are keyed by text built the
' same way in SQL and in Visual Basic, so callers can look each measurement up by company,
' contract and measurement code. After reading, missing keys are filled with an empty list, zero
' or False, so each input measurement gets an entry.
Imports Talledex.UAU.Repositorio

Partial Public Class MedicaoContrato
    Implements IDisposable


    ''' <summary>
    ''' Returns the contract items of every listed measurement, grouped by the key
    ''' "Empresa|Contrato|Medicao"; for company 1, contract 25, measurement 3 the key is "1|25|3".
    ''' strTbItensMedicao is placed directly in the FROM clause, so the caller chooses which
    ''' measurement-item table is read.
    ''' </summary>
    Private Function ObterItensContratoLote(listaMedicoes As List(Of MedicoesInfo), strTbItensMedicao As String) As Dictionary(Of String, List(Of ItemContrato))
        Dim objRepositoryMedicao As New Talledex.UAU.Repositorio.Medicoes()
        Dim sqlString As String
        Dim resultado As New Dictionary(Of String, List(Of ItemContrato))()

        Try
            ' A Nothing or empty list gives an empty dictionary and sends no query, which also
            ' avoids an empty VALUES clause.
            If listaMedicoes Is Nothing OrElse listaMedicoes.Count = 0 Then
                Return resultado
            End If

            ' Criar valores da CTE inline
            Dim valoresCTE = String.Join(", ",
                listaMedicoes.Select(Function(m) $"({m.Empresa_med}, {m.Contrato_med}, {m.Cod_med})"))

            ' The INNER JOINs drop measurements with no item rows, and items with no matching
            ' ItensContrato row on company, contract, service and item. SubTotal is rounded to 2
            ' decimals and the deductions to 6, with NULL read as 0. The ORDER BY makes each list
            ' come out sorted by input code.
            sqlString = $"
        WITH TempMedicoes AS (
            SELECT * FROM (VALUES {valoresCTE}) AS T(Empresa, Contrato, Medicao)
        )
        SELECT 
            tm.Empresa,
            tm.Contrato,
            tm.Medicao,
            CAST(CAST(tm.Empresa AS VARCHAR(10)) + '|' + CAST(tm.Contrato AS VARCHAR(10)) + '|' + CAST(tm.Medicao AS VARCHAR(10)) AS VARCHAR(50)) AS ChaveMedicao,
            im.Ins_Item,
            ic.Item_Itens,
            ic.Reaj_Itens,
            ic.TipoServMat_Itens,
            ISNULL(CAST(im.Total_Item AS NUMERIC(18, 2)), 0) AS SubTotal,
            ISNULL(CAST(im.ValDeducaoBaseISS_Item AS NUMERIC(18, 6)), 0) AS ValDeducaoBaseISS_Item,
            ISNULL(CAST(im.ValDeducaoBaseINSS_Item AS NUMERIC(18, 6)), 0) AS ValDeducaoBaseINSS_Item
        FROM TempMedicoes tm
        INNER JOIN {strTbItensMedicao} im 
            ON im.Empresa_Item = tm.Empresa
            AND im.Contrato_Item = tm.Contrato
            AND im.CodMed_Item = tm.Medicao
        INNER JOIN ItensContrato ic 
            ON ic.Empresa_itens = im.Empresa_Item
            AND ic.Contrato_itens = im.Contrato_Item
            AND ic.Serv_itens = im.Ins_Item
            AND ic.Item_itens = im.ItensCont_Item
        ORDER BY tm.Empresa, tm.Contrato, tm.Medicao, im.Ins_Item"

            ' The query result is held in the repository's DefaultView, which the loop below walks
            ' row by row until EOF.
            objRepositoryMedicao.loadDefaultView(sqlString)

            While Not objRepositoryMedicao.DefaultView.EOF
                ' The key comes from the SQL-built ChaveMedicao column. It must match the Visual
                ' Basic key format used in the fill-in loop below, or a measurement would get both
                ' an item list and an empty list under different keys.
                Dim chaveMedicao As String = objRepositoryMedicao.GetColumn("ChaveMedicao").ToString()

                Dim objItemContrato As New ItemContrato()
                objItemContrato.insumo = CStr(objRepositoryMedicao.GetColumn("Ins_Item"))
                objItemContrato.item = CInt(objRepositoryMedicao.GetColumn("Item_Itens"))
                objItemContrato.tipoServicoMaterial = CBool(objRepositoryMedicao.GetColumn("TipoServMat_Itens"))
                objItemContrato.reajuste = CDbl(objRepositoryMedicao.GetColumn("Reaj_Itens"))
                objItemContrato.subTotal = CDbl(objRepositoryMedicao.GetColumn("SubTotal"))
                objItemContrato.valorDeducaoBaseIss = CDbl(objRepositoryMedicao.GetColumn("ValDeducaoBaseISS_Item"))
                objItemContrato.valorDeducaoBaseInss = CDbl(objRepositoryMedicao.GetColumn("ValDeducaoBaseINSS_Item"))

                ' The list for a key is created on its first row. Later rows with the same key are
                ' appended, so a measurement listed twice in the input has its items added twice.
                If Not resultado.ContainsKey(chaveMedicao) Then
                    resultado(chaveMedicao) = New List(Of ItemContrato)()
                End If

                resultado(chaveMedicao).Add(objItemContrato)
                objRepositoryMedicao.DefaultView.MoveNext()
            End While

            ' Inicializar listas vazias para medições que não tiveram itens
            For Each medicao In listaMedicoes
                ' Any measurement without joined items gets an empty list here, so callers can
                ' index the dictionary without checking ContainsKey.
                Dim chaveMedicao As String = $"{medicao.Empresa_med}|{medicao.Contrato_med}|{medicao.Cod_med}"
                If Not resultado.ContainsKey(chaveMedicao) Then
                    resultado(chaveMedicao) = New List(Of ItemContrato)()
                End If
            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns, for each measurement key, the sum of its discounts whose CalcDesc_DescM flag is 1.
    ''' The discount table name comes from the class field _descMedicao.
    ''' </summary>
    Private Function BuscarDescCalcDescLote(listaMedicoes As List(Of MedicoesInfo)) As Dictionary(Of String, Double)
        Dim objRepositoryMedicao As New Talledex.UAU.Repositorio.Medicoes()
        Dim sqlString As String
        Dim resultado As New Dictionary(Of String, Double)()

        Try
            If listaMedicoes Is Nothing OrElse listaMedicoes.Count = 0 Then
                Return resultado
            End If

            ' Criar valores da CTE inline
            Dim valoresCTE = String.Join(", ",
                listaMedicoes.Select(Function(m) $"({m.Empresa_med}, {m.Contrato_med}, {m.Cod_med})"))

            ' The LEFT JOIN with GROUP BY yields one row per input measurement even when it has no
            ' discounts, and ISNULL turns that empty sum into 0. Discounts of type 2 are excluded,
            ' while a NULL type counts as 0 and is kept. For example, discounts of 100 (flag 1),
            ' 40 (flag 0) and 30 (type 2) give 100.
            sqlString = $"
        WITH TempMedicoes AS (
            SELECT * FROM (VALUES {valoresCTE}) AS T(Empresa, Contrato, Medicao)
        )
        SELECT 
            tm.Empresa,
            tm.Contrato,
            tm.Medicao,
            CAST(CAST(tm.Empresa AS VARCHAR(10)) + '|' + CAST(tm.Contrato AS VARCHAR(10)) + '|' + CAST(tm.Medicao AS VARCHAR(10)) AS VARCHAR(50)) AS ChaveMedicao,
            ISNULL(SUM(CASE WHEN dm.CalcDesc_DescM = 1 THEN dm.Valor_DescM ELSE 0 END), 0) AS DescMedCalcDesc
        FROM TempMedicoes tm
        LEFT JOIN {_descMedicao} dm 
            ON dm.Empresa_DescM = tm.Empresa
            AND dm.Contrato_DescM = tm.Contrato
            AND dm.CodMed_DescM = tm.Medicao
            AND ISNULL(dm.Tipo_DescM, 0) <> 2
        GROUP BY tm.Empresa, tm.Contrato, tm.Medicao
        ORDER BY tm.Empresa, tm.Contrato, tm.Medicao"

            objRepositoryMedicao.loadDefaultView(sqlString)

            While Not objRepositoryMedicao.DefaultView.EOF
                Dim chaveMedicao As String = objRepositoryMedicao.GetColumn("ChaveMedicao").ToString()
                ' The sum is read as Decimal and stored as Double, the dictionary's value type.
                Dim valorDesconto As Decimal = CDec(objRepositoryMedicao.GetColumn("DescMedCalcDesc"))

                resultado(chaveMedicao) = Convert.ToDouble(valorDesconto)
                objRepositoryMedicao.DefaultView.MoveNext()
            End While

            ' Inicializar zeros para medições que não tiveram descontos
            For Each medicao In listaMedicoes
                ' Adds 0.0 for any input measurement whose key did not come back from the query.
                Dim chaveMedicao As String = $"{medicao.Empresa_med}|{medicao.Contrato_med}|{medicao.Cod_med}"
                If Not resultado.ContainsKey(chaveMedicao) Then
                    resultado(chaveMedicao) = 0.0
                End If
            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns, for each measurement key, the total of its linked advances whose contract advance
    ''' has CalcDesc_AdCont = 1. The link table name comes from the class field _vincAdiantMedicao.
    ''' </summary>
    Private Function BuscarAdiantamentosDescontoLote(listaMedicoes As List(Of MedicoesInfo)) As Dictionary(Of String, Double)
        Dim objRepositoryMedicao As New Talledex.UAU.Repositorio.Medicoes()
        Dim sqlString As String
        Dim resultado As New Dictionary(Of String, Double)()

        Try
            If listaMedicoes Is Nothing OrElse listaMedicoes.Count = 0 Then
                Return resultado
            End If

            ' Criar valores da CTE inline
            Dim valoresCTE = String.Join(", ",
                listaMedicoes.Select(Function(m) $"({m.Empresa_med}, {m.Contrato_med}, {m.Cod_med})"))

            ' The second LEFT JOIN only matches advances flagged CalcDesc_AdCont = 1. The CASE
            ' adds Valor_AdMed only when that match exists, so links to unflagged advances add 0.
            ' The total is rounded to 2 decimals, and NULL becomes 0.
            sqlString = $"
        WITH TempMedicoes AS (
            SELECT * FROM (VALUES {valoresCTE}) AS T(Empresa, Contrato, Medicao)
        )
        SELECT 
            tm.Empresa,
            tm.Contrato,
            tm.Medicao,
            CAST(CAST(tm.Empresa AS VARCHAR(10)) + '|' + CAST(tm.Contrato AS VARCHAR(10)) + '|' + CAST(tm.Medicao AS VARCHAR(10)) AS VARCHAR(50)) AS ChaveMedicao,
            ISNULL(CAST(SUM(CASE WHEN ac.Num_AdCont IS NOT NULL THEN vam.Valor_AdMed ELSE 0 END) AS NUMERIC(18, 2)), 0) AS VincAdMed
        FROM TempMedicoes tm
        LEFT JOIN {_vincAdiantMedicao} vam 
            ON vam.Empresa_AdMed = tm.Empresa
            AND vam.Contrato_AdMed = tm.Contrato
            AND vam.CodMed_AdMed = tm.Medicao
        LEFT JOIN AdiantamentoContrato ac 
            ON ac.Empresa_AdCont = vam.Empresa_AdMed
            AND ac.Contrato_AdCont = vam.Contrato_AdMed
            AND ac.Num_AdCont = vam.NumAdiant_AdMed
            AND ac.CalcDesc_AdCont = 1
        GROUP BY tm.Empresa, tm.Contrato, tm.Medicao
        ORDER BY tm.Empresa, tm.Contrato, tm.Medicao"

            objRepositoryMedicao.loadDefaultView(sqlString)

            While Not objRepositoryMedicao.DefaultView.EOF
                Dim chaveMedicao As String = objRepositoryMedicao.GetColumn("ChaveMedicao").ToString()
                Dim valorDesconto As Decimal = CDec(objRepositoryMedicao.GetColumn("VincAdMed"))

                ' Assignment by index overwrites rather than throwing, so a repeated key keeps the
                ' last row read.
                resultado(chaveMedicao) = Convert.ToDouble(valorDesconto)
                objRepositoryMedicao.DefaultView.MoveNext()
            End While

            ' Inicializar zeros para medições que não tiveram adiantamentos
            For Each medicao In listaMedicoes
                ' Adds 0.0 for any measurement the query did not return.
                Dim chaveMedicao As String = $"{medicao.Empresa_med}|{medicao.Contrato_med}|{medicao.Cod_med}"
                If Not resultado.ContainsKey(chaveMedicao) Then
                    resultado(chaveMedicao) = 0.0
                End If
            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports whether each contract of the listed measurements has at least one row in
    ''' ItensContSI. The result is keyed by "Empresa|Contrato" only, for example "1|25", so all
    ''' measurements of one contract share one entry.
    ''' </summary>
    Private Function VerificarVinculoItemLote(listaMedicoes As List(Of MedicoesInfo)) As Dictionary(Of String, Boolean)
        Dim objRepositoryMedicao As New Talledex.UAU.Repositorio.Medicoes()
        Dim sqlString As String
        Dim resultado As New Dictionary(Of String, Boolean)()

        Try
            If listaMedicoes Is Nothing OrElse listaMedicoes.Count = 0 Then
                Return resultado
            End If

            ' Extrair contratos únicos
            Dim contratosUnicos = listaMedicoes _
.GroupBy(Function(m) $"{m.Empresa_med}-{m.Contrato_med}") _
.Select(Function(g) g.First()) _
.ToList()

            ' Criar valores da CTE inline
            Dim valoresCTE = String.Join(", ",
                contratosUnicos.Select(Function(c) $"({c.Empresa_med}, {c.Contrato_med})"))

            ' COUNT over an ItensContSI column counts only matched rows, so the LEFT JOIN gives 0
            ' for a contract with no rows instead of dropping it.
            sqlString = $"
        WITH TempContratos AS (
            SELECT * FROM (VALUES {valoresCTE}) AS T(Empresa, Contrato)
        )
        SELECT 
            tc.Empresa,
            tc.Contrato,
            CAST(CAST(tc.Empresa AS VARCHAR(10)) + '|' + CAST(tc.Contrato AS VARCHAR(10)) AS VARCHAR(50)) AS ChaveContrato,
            COUNT(itsi.Empresa_itsi) AS TotalReg
        FROM TempContratos tc
        LEFT JOIN ItensContSI itsi 
            ON itsi.Empresa_itsi = tc.Empresa 
            AND itsi.Contrato_itsi = tc.Contrato
        GROUP BY tc.Empresa, tc.Contrato
        ORDER BY tc.Empresa, tc.Contrato"

            objRepositoryMedicao.loadDefaultView(sqlString)

            Dim resultadoTemp As New Dictionary(Of String, Boolean)()

            While Not objRepositoryMedicao.DefaultView.EOF
                Dim chaveContrato As String = objRepositoryMedicao.GetColumn("ChaveContrato").ToString()
                Dim totalReg As Integer = CInt(objRepositoryMedicao.GetColumn("TotalReg"))

                ' TotalReg greater than 0 becomes True. For example, 3 linked rows give True and 0
                ' gives False.
                resultadoTemp(chaveContrato) = (totalReg > 0)
                objRepositoryMedicao.DefaultView.MoveNext()
            End While

            ' Mapear de contratos para medições
            For Each medicao In listaMedicoes
                ' The key is rebuilt with "|" to match ChaveContrato from the query. Contracts not
                ' found in the temporary results default to False.
                Dim chaveContrato As String = $"{medicao.Empresa_med}|{medicao.Contrato_med}"

                If resultadoTemp.ContainsKey(chaveContrato) Then
                    resultado(chaveContrato) = resultadoTemp(chaveContrato)
                Else
                    resultado(chaveContrato) = False
                End If
            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reloads the full Medicoes rows for the listed measurements and maps them into new
    ''' MedicoesInfo objects. Measurements not found in the table are left out, and the list comes
    ''' back sorted by company, contract and code rather than in input order.
    ''' </summary>
    Private Function ConsultarMedicoesPorLista(listaMedicoes As List(Of MedicoesInfo)) As List(Of MedicoesInfo)
        Dim objRepositoryMedicao As New Talledex.UAU.Repositorio.Medicoes()
        Dim rs As UAUADODB.Recordset
        Dim sqlString As String
        Dim resultado As New List(Of MedicoesInfo)()

        Try
            If listaMedicoes Is Nothing OrElse listaMedicoes.Count = 0 Then
                Return resultado
            End If

            ' Criar valores da CTE inline
            Dim valoresCTE = String.Join(", ",
                listaMedicoes.Select(Function(m) $"({m.Empresa_med}, {m.Contrato_med}, {m.Cod_med})"))

            sqlString = $"
        WITH TempMedicoes AS (
            SELECT * FROM (VALUES {valoresCTE}) AS T(Empresa, Contrato, Medicao)
        )
        SELECT 
            m.*
        FROM TempMedicoes tm
        INNER JOIN Medicoes m 
            ON m.Empresa_med = tm.Empresa
            AND m.Contrato_med = tm.Contrato
            AND m.Cod_med = tm.Medicao
        ORDER BY m.Empresa_med, m.Contrato_med, m.Cod_med"

            ' Unlike the other methods, this reads through a Recordset returned by
            ' LoadSqlRecordset, which is closed after the loop.
            rs = objRepositoryMedicao.LoadSqlRecordset(sqlString)

            While Not rs.EOF
                Dim objMedicao As New MedicoesInfo

                With objMedicao
                    ' The key columns and Status_med are converted directly with no DBNull check,
                    ' so they must hold values.
                    .Empresa_med = CShort(rs.Fields("Empresa_med").Value)
                    .Contrato_med = CInt(rs.Fields("Contrato_med").Value)
                    .Cod_med = CInt(rs.Fields("Cod_med").Value)
                    ' Nullable money and flag columns default to 0 or False when DBNull, so later
                    ' arithmetic needs no null checks.
                    .Valor_med = If(IsDBNull(rs.Fields("Valor_med").Value), 0, rs.Fields("Valor_med").Value)
                    .Desc_med = If(IsDBNull(rs.Fields("Desc_med").Value), 0, rs.Fields("Desc_med").Value)
                    .Acres_med = If(IsDBNull(rs.Fields("Acres_med").Value), 0, rs.Fields("Acres_med").Value)
                    .ValorExcedente_med = If(IsDBNull(rs.Fields("ValorExcedente_med").Value), 0, rs.Fields("ValorExcedente_med").Value)
                    .DescVinc_med = If(IsDBNull(rs.Fields("DescVinc_med").Value), 0, rs.Fields("DescVinc_med").Value)
                    .CalcAprov_med = If(IsDBNull(rs.Fields("CalcAprov_med").Value), False, rs.Fields("CalcAprov_med").Value)
                    .Status_med = CByte(rs.Fields("Status_med").Value)
                    ' A missing adjustment date is recorded through SetColumnNull instead of a
                    ' default date, so the object itself shows that the value was null.
                    If IsDBNull(rs.Fields("DataReajuste_med").Value) Then
                        .SetColumnNull("DataReajuste_med")
                    Else
                        .DataReajuste_med = CDate(rs.Fields("DataReajuste_med").Value)
                    End If
                End With

                resultado.Add(objMedicao)
                rs.MoveNext()
            End While

            rs.Close()
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
