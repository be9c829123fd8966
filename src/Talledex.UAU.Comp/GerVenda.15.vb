' Works out the status of a sale and of its units, and returns them through the ByRef outputs. A
' UNION ALL over the sale and received-sale tables first checks that the sale exists; if it does
' not, defaults taken from blnQuitada are returned. Otherwise the sale's units are loaded from
' both item tables joined to UnidadePer. The code then branches on whether the sale is paid off
' and whether it has type-2 installment rows. Each branch walks the unit rows and calls
' ExisteVendaAposDataCadastro, and can stop early with blnAltStatusUnid set to False.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports DALQueryComparison = Talledex.UAU.DAL.WhereParameter.Operand

Partial Public Class GerVenda
    ''' <summary>
    ''' Outputs are assigned only on the paths that reach them. If no unit rows come back, the
    ''' caller's own values of bytStatusVen, bytStatusUnid and blnAltStatusUnid are left as they
    ''' were.
    ''' </summary>
    Public Sub BuscaStatusVenPerson(ByVal Empresa As Short, ByVal Obra As String, ByVal NumVenda As Integer, ByVal blnQuitada As Boolean, ByVal blnQuitarAluguel As Boolean, ByRef bytStatusVen As Byte, ByRef bytStatusUnid As Byte, ByRef blnAltStatusUnid As Boolean)
        ' This starting instance is replaced by the recordset loaded later, and every loop below
        ' reads that one recordset.
        Dim rstItensVenda As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim rstItensRecebidas As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim rstRecebidas As UAUADODB.Recordset = New UAUADODB.Recordset

        Dim objVenda As Vendas = New Vendas 'UAU302
        Dim objVendasRecebidas As VendasRecebidas = New VendasRecebidas 'UAU302
        Dim objItensVenda As ItensVenda = New ItensVenda 'UAU302
        Dim objItensRecebidas As ItensRecebidas = New ItensRecebidas 'UAU302
        Dim objRecebidas As Recebidas = New Recebidas 'UAU302
        Dim objContasReceber As ContasReceber = New ContasReceber 'UAU302

        'Se não existir no contas receber quitada então está ok!
        With objVenda
            ' Only whether any row exists is tested later; the Status_Ven value itself is never
            ' read.
            .Query.AddResultColumn("Status_Ven")
            .Where.Empresa_ven.Value = Empresa
            .Where.Empresa_ven.UseParameter = False
            ' Single quotes are doubled and the value is wrapped in quotes, so A'B becomes 'A''B',
            ' because with UseParameter False the value is written into the SQL text.
            .Where.Obra_Ven.Value = CStr("'" & Replace(Obra, "'", "''") & "'")
            .Where.Obra_Ven.UseParameter = False
            .Where.Num_Ven.Value = NumVenda
            .Where.Num_Ven.UseParameter = False
            ' With the In operator the whole list goes in as one string, giving a filter on sale
            ' types 1, 2 and 5.
            .Where.TipoVenda_Ven.Operator = DALQueryComparison.In
            .Where.TipoVenda_Ven.Value = CStr("1,2,5")
            .Where.TipoVenda_Ven.UseParameter = False
        End With

        With objVendasRecebidas
            .Query.AddResultColumn("Status_VRec")
            .Where.Empresa_vrec.Value = Empresa
            .Where.Empresa_vrec.UseParameter = False
            .Where.Obra_VRec.Value = CStr("'" & Replace(Obra, "'", "''") & "'")
            .Where.Obra_VRec.UseParameter = False
            .Where.Num_VRec.Value = NumVenda
            .Where.Num_VRec.UseParameter = False
            .Where.TipoVenda_VRec.Operator = DALQueryComparison.In
            .Where.TipoVenda_VRec.Value = CStr("1,2,5")
            .Where.TipoVenda_VRec.UseParameter = False
        End With

        ' UNION ALL needs both SELECTs to return the same number of columns, and here each returns
        ' a single status column.
        Dim sqlSB As System.Text.StringBuilder = New System.Text.StringBuilder
        sqlSB.Append(objVenda.Query.GenerateSQL("AND"))
        sqlSB.Append(" UNION ALL ")
        sqlSB.Append(objVendasRecebidas.Query.GenerateSQL("AND"))

        ' EOF on the combined result means the sale is in neither table, so the status comes from
        ' blnQuitada alone.
        If objVenda.LoadSqlRecordset(sqlSB.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc).EOF Then
            ' For example, blnQuitada True gives unit 4 and sale 3, while False gives unit 1 and
            ' sale 0.
            bytStatusUnid = IIf(blnQuitada, 4, 1)
            bytStatusVen = IIf(blnQuitada, 3, 0)
            blnAltStatusUnid = True
            Exit Sub
        End If

        ' Both item queries list the same four unit columns in the same order so that their UNION
        ' ALL lines up.
        With objItensVenda
            .Query.AddResultColumn("Prod_unid")
            .Query.AddResultColumn("NumPer_unid")
            .Query.AddResultColumn("Empresa_unid")
            .Query.AddResultColumn("Vendido_unid")
            ' The inner join on company, project, CodPerson and product drops any item that has no
            ' matching UnidadePer row.
            .Joins.Add("UnidadePer", JoinParameter.enumJoinType.InnerJoin)
            .Joins("UnidadePer").AddJoinCondition(.Joins("ItensVenda"), _ItensVenda.Parameters.Empresa_itv, DALQueryComparison.Equal).JoinColumn = "Empresa_unid"
            .Joins("UnidadePer").AddJoinCondition(.Joins("ItensVenda"), _ItensVenda.Parameters.Obra_Itv, DALQueryComparison.Equal).JoinColumn = "Obra_unid"
            .Joins("UnidadePer").AddJoinCondition(.Joins("ItensVenda"), _ItensVenda.Parameters.CodPerson_Itv, DALQueryComparison.Equal).JoinColumn = "NumPer_unid"
            .Joins("UnidadePer").AddJoinCondition(.Joins("ItensVenda"), _ItensVenda.Parameters.Produto_Itv, DALQueryComparison.Equal).JoinColumn = "Prod_unid"
            .Where.Empresa_itv.Value = Empresa
            .Where.Empresa_itv.UseParameter = False
            .Where.Obra_Itv.Value = CStr("'" & Replace(Obra, "'", "''") & "'")
            .Where.Obra_Itv.UseParameter = False
            .Where.NumVend_Itv.Value = NumVenda
            .Where.NumVend_Itv.UseParameter = False
        End With

        With objItensRecebidas
            .Query.AddResultColumn("Prod_unid")
            .Query.AddResultColumn("NumPer_unid")
            .Query.AddResultColumn("Empresa_unid")
            .Query.AddResultColumn("Vendido_unid")
            .Joins.Add("UnidadePer", JoinParameter.enumJoinType.InnerJoin)
            .Joins("UnidadePer").AddJoinCondition(.Joins("ItensRecebidas"), _ItensRecebidas.Parameters.Empresa_itr, DALQueryComparison.Equal).JoinColumn = "Empresa_unid"
            .Joins("UnidadePer").AddJoinCondition(.Joins("ItensRecebidas"), _ItensRecebidas.Parameters.Obra_Itr, DALQueryComparison.Equal).JoinColumn = "Obra_unid"
            .Joins("UnidadePer").AddJoinCondition(.Joins("ItensRecebidas"), _ItensRecebidas.Parameters.CodPerson_Itr, DALQueryComparison.Equal).JoinColumn = "NumPer_unid"
            .Joins("UnidadePer").AddJoinCondition(.Joins("ItensRecebidas"), _ItensRecebidas.Parameters.Produto_Itr, DALQueryComparison.Equal).JoinColumn = "Prod_unid"
            .Where.Empresa_itr.Value = Empresa
            .Where.Empresa_itr.UseParameter = False
            .Where.Obra_Itr.Value = CStr("'" & Replace(Obra, "'", "''") & "'")
            .Where.Obra_Itr.UseParameter = False
            .Where.NumVend_Itr.Value = NumVenda
            .Where.NumVend_Itr.UseParameter = False
        End With

        ' The builder is cleared so the item SQL does not get appended to the sale-existence SQL.
        sqlSB.Clear()
        sqlSB.Append(objItensVenda.Query.GenerateSQL("AND"))
        sqlSB.Append(" UNION ALL ")
        sqlSB.Append(objItensRecebidas.Query.GenerateSQL("AND"))
        ' Holds the units from both item tables. At most one of the loops below walks it, because
        ' every branch ends with Exit Sub before the next one.
        rstItensVenda = objItensVenda.LoadSqlRecordset(sqlSB.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

        'Se está totalmente quitada então o status será demonstrativo OU quitada ação social
        If blnQuitada Then

            ' This query keeps the component's default parameter handling, so Obra is passed
            ' unquoted and Load runs it directly.
            With objRecebidas
                .Query.AddResultColumn("Empresa_rec")

                .Where.Empresa_rec.Value = Empresa
                .Where.Obra_Rec.Value = Obra
                .Where.NumVend_Rec.Value = NumVenda
                .Where.Tipo_Rec.Value = CStr("2")

                .Query.Load("AND")
            End With

            ' A paid sale with no type-2 received rows, and not flagged to settle rent, is marked
            ' 4. Each unit is set to 9 unless a later sale exists. If that happens after some
            ' units, bytStatusUnid keeps 9 but blnAltStatusUnid ends False.
            If objRecebidas.DefaultView.EOF And Not blnQuitarAluguel Then
                bytStatusVen = 4

                Do While Not rstItensVenda.EOF
                    If Not Me.ExisteVendaAposDataCadastro(Empresa, Obra, NumVenda, rstItensVenda.Fields("Prod_unid").Value, rstItensVenda.Fields("NumPer_unid").Value) Then
                        bytStatusUnid = 9
                        blnAltStatusUnid = True
                    Else
                        blnAltStatusUnid = False
                        Exit Sub
                    End If

                    rstItensVenda.MoveNext()
                Loop
            Else
                ' Any unit already in states 0 to 8 stops the update. A unit in state 9 with no
                ' later sale is set back to 0. A Vendido_unid outside 0 to 9 matches no case and
                ' is skipped.
                bytStatusVen = 3

                Do While Not rstItensVenda.EOF
                    Select Case rstItensVenda.Fields("Vendido_unid").Value
                        Case 0, 1, 2, 3, 4, 5, 6, 7, 8
                            blnAltStatusUnid = False
                            Exit Sub
                        Case 9
                            If Not Me.ExisteVendaAposDataCadastro(Empresa, Obra, NumVenda, rstItensVenda.Fields("Prod_unid").Value, rstItensVenda.Fields("NumPer_unid").Value) Then
                                bytStatusUnid = 0
                                blnAltStatusUnid = True
                            Else
                                blnAltStatusUnid = False
                                Exit Sub
                            End If
                    End Select

                    rstItensVenda.MoveNext()
                Loop
            End If
            ' Paid sales never reach the final loop.
            Exit Sub
        Else
            ' For an unpaid sale, type-2 installments are looked for in both open receivables and
            ' received rows.
            With objContasReceber
                .Query.AddResultColumn("Empresa_prc")
                .Where.Empresa_prc.Value = Empresa
                .Where.Empresa_prc.UseParameter = False
                .Where.Obra_Prc.Value = CStr("'" & Replace(Obra, "'", "''") & "'")
                .Where.Obra_Prc.UseParameter = False
                .Where.NumVend_prc.Value = NumVenda
                .Where.NumVend_prc.UseParameter = False
                ' This value is quoted here, unlike the '2' passed to Tipo_Rec in the paid branch,
                ' because it is inlined into the SQL text.
                .Where.Tipo_Prc.Value = CStr("'2'")
                .Where.Tipo_Prc.UseParameter = False
            End With

            With objRecebidas
                .Query.AddResultColumn("Empresa_rec")
                .Where.Empresa_rec.Value = Empresa
                .Where.Empresa_rec.UseParameter = False
                .Where.Obra_Rec.Value = CStr("'" & Replace(Obra, "'", "''") & "'")
                .Where.Obra_Rec.UseParameter = False
                .Where.NumVend_Rec.Value = NumVenda
                .Where.NumVend_Rec.UseParameter = False
                .Where.Tipo_Rec.Value = CStr("'2'")
                .Where.Tipo_Rec.UseParameter = False
            End With

            sqlSB.Clear()
            sqlSB.Append(objContasReceber.Query.GenerateSQL("AND"))
            sqlSB.Append(" UNION ALL ")
            sqlSB.Append(objRecebidas.Query.GenerateSQL("AND"))

            ' Any type-2 row marks the sale as 4. Unit 0 is then set to 9. Unit 1 is set to 9 only
            ' if no later sale exists. Units 2 to 9 stop the update.
            If Not objRecebidas.LoadSqlRecordset(sqlSB.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc).EOF Then
                bytStatusVen = 4

                Do While Not rstItensVenda.EOF
                    Select Case rstItensVenda.Fields("Vendido_unid").Value
                        Case 0
                            bytStatusUnid = 9
                            blnAltStatusUnid = True
                        Case 1
                            If Not Me.ExisteVendaAposDataCadastro(Empresa, Obra, NumVenda, rstItensVenda.Fields("Prod_unid").Value, rstItensVenda.Fields("NumPer_unid").Value) Then
                                bytStatusUnid = 9
                                blnAltStatusUnid = True
                            Else
                                blnAltStatusUnid = False
                                Exit Sub
                            End If
                        Case 2, 3, 4, 5, 6, 7, 8
                            blnAltStatusUnid = False
                            Exit Sub
                        Case 9
                            blnAltStatusUnid = False
                            Exit Sub
                    End Select
                    rstItensVenda.MoveNext()
                Loop
                ' Leaving here keeps the final loop from overwriting status 4.
                Exit Sub
            End If
        End If

        'Se nenhuma das situações acima foi satisfeita então o status será disponível OU quitada ação social ou exibido negociando ainda.
        Do While Not rstItensVenda.EOF
            ' Reached only for unpaid sales with no type-2 rows. Unit 0 yields sale 0 and unit 1,
            ' and so do units 1 or 9 when no later sale exists. Otherwise the sale becomes 4 and
            ' the update stops.
            Select Case rstItensVenda.Fields("Vendido_unid").Value
                Case 0
                    bytStatusVen = 0
                    bytStatusUnid = 1
                    blnAltStatusUnid = True
                Case 1, 9
                    If Not Me.ExisteVendaAposDataCadastro(Empresa, Obra, NumVenda, rstItensVenda.Fields("Prod_unid").Value, rstItensVenda.Fields("NumPer_unid").Value) Then
                        bytStatusVen = 0
                        bytStatusUnid = 1
                        blnAltStatusUnid = True
                    Else
                        bytStatusVen = 4
                        blnAltStatusUnid = False
                        Exit Sub
                    End If
                ' A unit in states 2 to 8 means it is still tied up elsewhere, so the sale is
                ' shown as 4 and the unit is left unchanged.
                Case 2, 3, 4, 5, 6, 7, 8
                    bytStatusVen = 4
                    blnAltStatusUnid = False
                    Exit Sub
            End Select

            rstItensVenda.MoveNext()
        Loop
    End Sub

End Class
