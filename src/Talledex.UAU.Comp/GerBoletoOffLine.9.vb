' Returns every personalized unit row that belongs to a sale whose company, project and sale
' number also appear in the view VwRecebAutoTempNovo, as a list of UnidadePerXML objects. The
' method builds one SQL text, runs it once through SqlClientEntity as a recordset, and walks that
' recordset forward until EOF. Each row becomes a new object. Nullable columns get an empty string
' or a zero, and a few columns are copied as they are. Any exception goes back to the caller
' unchanged.
#Region "Imports"
Imports System.Text
Imports System.DirectoryServices.AccountManagement

Imports Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
#End Region

Partial Public Class GerBoletoOffLine
#Region "Métodos Privados"
    ''' <summary>
    ''' Returns an empty list when no unit matches. There is no ORDER BY, so the order of the list
    ''' is whatever order the database returns.
    ''' </summary>
    Private Function ConsultarUnidadePerExportar() As List(Of UnidadePerXML)
        Dim lUnidadePerXml As New UnidadePerXML
        Dim lColUnidadePerXML As New List(Of UnidadePerXML)
        Dim lSQL As New StringBuilder
        Dim lRsPer As New UAUADODB.Recordset
        Dim lBus As New Talledex.UAU.DAL.SqlClientEntity
        Try
            With lSQL
                ' DISTINCT is needed because the joins below can match one unit many times. For
                ' example, if the view has three rows for the same sale, the unit would come back
                ' three times; DISTINCT turns them into one row. This works only because the
                ' SELECT is limited to UnidadePer columns.
                .Append("SELECT DISTINCT UnidadePer.* ")
                .Append("FROM UnidadePer ")
                ' A unit is tied to a sale item through four keys: company, project, product and
                ' personalization number. If any of these is removed, units from other products or
                ' projects could match.
                .Append("INNER JOIN ItensVenda ")
                .Append("ON UnidadePer.Empresa_unid = ItensVenda.Empresa_itv ")
                .Append("AND UnidadePer.Obra_unid = ItensVenda.Obra_Itv ")
                .Append("AND UnidadePer.Prod_unid = ItensVenda.Produto_Itv ")
                .Append("AND UnidadePer.NumPer_unid = ItensVenda.CodPerson_Itv ")
                .Append("INNER JOIN Vendas ")
                .Append("ON Vendas.Empresa_ven = ItensVenda.Empresa_itv ")
                .Append("AND Vendas.Num_Ven = ItensVenda.NumVend_Itv ")
                .Append("AND Vendas.Obra_Ven = ItensVenda.Obra_Itv ")
                ' The view's columns are used without a table prefix. If another joined table gets
                ' a column with the same name, the query fails as ambiguous.
                .Append("INNER JOIN dbo.VwRecebAutoTempNovo ")
                .Append("ON Vendas.Empresa_ven = Empresa_rea ")
                .Append("AND Vendas.Obra_Ven = ObraPrc_Rea ")
                ' The text ends without a trailing space. Any clause appended after this line must
                ' start with a space.
                .Append("AND Vendas.Num_Ven = NumVendPrc_Rea")
            End With
            lBus.QuerySource = lSQL.ToString
            ' The query has no parameters and is sent as plain command text.
            lRsPer = lBus.LoadSqlRecordset(lSQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            ' The recordset is read forward only. If the query returns nothing, EOF is true at
            ' once and the loop does not run.
            Do While Not lRsPer.EOF
                ' A new instance is created for every row. Reusing one object would fill the list
                ' with the same reference, and every entry would show the last row's values.
                lUnidadePerXml = New UnidadePerXML
                ' Empresa, Produto and NumeroPersonalizacao are copied without a DBNull check.
                ' They are join columns, and an inner join on equality cannot match a NULL, so
                ' they always have a value here.
                lUnidadePerXml.Empresa = lRsPer.Fields("Empresa_unid").Value
                lUnidadePerXml.Produto = lRsPer.Fields("Prod_unid").Value
                lUnidadePerXml.NumeroPersonalizacao = lRsPer.Fields("NumPer_unid").Value
                ' IIf evaluates both branches and returns Object. The conversion to the property's
                ' type happens on assignment. A NULL project becomes an empty string.
                lUnidadePerXml.Obra = IIf(IsDBNull(lRsPer.Fields("Obra_unid").Value), String.Empty, lRsPer.Fields("Obra_unid").Value)
                ' A NULL quantity becomes 0.0 as a Double, so later arithmetic on Quantidade does
                ' not have to handle DBNull.
                lUnidadePerXml.Quantidade = IIf(IsDBNull(lRsPer.Fields("Qtde_unid").Value), CDbl(0), lRsPer.Fields("Qtde_unid").Value)
                ' Vendido is copied as read, with no substitute value for NULL.
                lUnidadePerXml.Vendido = lRsPer.Fields("Vendido_unid").Value
                lUnidadePerXml.Codigo = IIf(IsDBNull(lRsPer.Fields("Codigo_unid").Value), String.Empty, lRsPer.Fields("Codigo_unid").Value)
                lUnidadePerXml.PorcentPr = IIf(IsDBNull(lRsPer.Fields("PorcentPr_Unid").Value), CDbl(0), lRsPer.Fields("PorcentPr_Unid").Value)
                ' Each of C1 through C45 follows the same rule: a NULL column becomes an empty
                ' string. If a column is added to or removed from this run, its name must match
                ' the C<n>_unid pattern exactly, or Fields raises an error at run time.
                lUnidadePerXml.C1 = IIf(IsDBNull(lRsPer.Fields("C1_unid").Value), String.Empty, lRsPer.Fields("C1_unid").Value)
                lUnidadePerXml.C2 = IIf(IsDBNull(lRsPer.Fields("C2_unid").Value), String.Empty, lRsPer.Fields("C2_unid").Value)
                lUnidadePerXml.C3 = IIf(IsDBNull(lRsPer.Fields("C3_unid").Value), String.Empty, lRsPer.Fields("C3_unid").Value)
                lUnidadePerXml.C4 = IIf(IsDBNull(lRsPer.Fields("C4_unid").Value), String.Empty, lRsPer.Fields("C4_unid").Value)
                lUnidadePerXml.C5 = IIf(IsDBNull(lRsPer.Fields("C5_unid").Value), String.Empty, lRsPer.Fields("C5_unid").Value)
                lUnidadePerXml.C6 = IIf(IsDBNull(lRsPer.Fields("C6_unid").Value), String.Empty, lRsPer.Fields("C6_unid").Value)
                lUnidadePerXml.C7 = IIf(IsDBNull(lRsPer.Fields("C7_unid").Value), String.Empty, lRsPer.Fields("C7_unid").Value)
                lUnidadePerXml.C8 = IIf(IsDBNull(lRsPer.Fields("C8_unid").Value), String.Empty, lRsPer.Fields("C8_unid").Value)
                lUnidadePerXml.C9 = IIf(IsDBNull(lRsPer.Fields("C9_unid").Value), String.Empty, lRsPer.Fields("C9_unid").Value)
                lUnidadePerXml.C10 = IIf(IsDBNull(lRsPer.Fields("C10_unid").Value), String.Empty, lRsPer.Fields("C10_unid").Value)
                lUnidadePerXml.C11 = IIf(IsDBNull(lRsPer.Fields("C11_unid").Value), String.Empty, lRsPer.Fields("C11_unid").Value)
                lUnidadePerXml.C12 = IIf(IsDBNull(lRsPer.Fields("C12_unid").Value), String.Empty, lRsPer.Fields("C12_unid").Value)
                lUnidadePerXml.C13 = IIf(IsDBNull(lRsPer.Fields("C13_unid").Value), String.Empty, lRsPer.Fields("C13_unid").Value)
                lUnidadePerXml.C14 = IIf(IsDBNull(lRsPer.Fields("C14_unid").Value), String.Empty, lRsPer.Fields("C14_unid").Value)
                lUnidadePerXml.C15 = IIf(IsDBNull(lRsPer.Fields("C15_unid").Value), String.Empty, lRsPer.Fields("C15_unid").Value)
                lUnidadePerXml.C16 = IIf(IsDBNull(lRsPer.Fields("C16_unid").Value), String.Empty, lRsPer.Fields("C16_unid").Value)
                lUnidadePerXml.C17 = IIf(IsDBNull(lRsPer.Fields("C17_unid").Value), String.Empty, lRsPer.Fields("C17_unid").Value)
                lUnidadePerXml.C18 = IIf(IsDBNull(lRsPer.Fields("C18_unid").Value), String.Empty, lRsPer.Fields("C18_unid").Value)
                lUnidadePerXml.C19 = IIf(IsDBNull(lRsPer.Fields("C19_unid").Value), String.Empty, lRsPer.Fields("C19_unid").Value)
                lUnidadePerXml.C20 = IIf(IsDBNull(lRsPer.Fields("C20_unid").Value), String.Empty, lRsPer.Fields("C20_unid").Value)
                lUnidadePerXml.C21 = IIf(IsDBNull(lRsPer.Fields("C21_unid").Value), String.Empty, lRsPer.Fields("C21_unid").Value)
                lUnidadePerXml.C22 = IIf(IsDBNull(lRsPer.Fields("C22_unid").Value), String.Empty, lRsPer.Fields("C22_unid").Value)
                lUnidadePerXml.C23 = IIf(IsDBNull(lRsPer.Fields("C23_unid").Value), String.Empty, lRsPer.Fields("C23_unid").Value)
                lUnidadePerXml.C24 = IIf(IsDBNull(lRsPer.Fields("C24_unid").Value), String.Empty, lRsPer.Fields("C24_unid").Value)
                lUnidadePerXml.C25 = IIf(IsDBNull(lRsPer.Fields("C25_unid").Value), String.Empty, lRsPer.Fields("C25_unid").Value)
                lUnidadePerXml.C26 = IIf(IsDBNull(lRsPer.Fields("C26_unid").Value), String.Empty, lRsPer.Fields("C26_unid").Value)
                lUnidadePerXml.C27 = IIf(IsDBNull(lRsPer.Fields("C27_unid").Value), String.Empty, lRsPer.Fields("C27_unid").Value)
                lUnidadePerXml.C28 = IIf(IsDBNull(lRsPer.Fields("C28_unid").Value), String.Empty, lRsPer.Fields("C28_unid").Value)
                lUnidadePerXml.C29 = IIf(IsDBNull(lRsPer.Fields("C29_unid").Value), String.Empty, lRsPer.Fields("C29_unid").Value)
                lUnidadePerXml.C30 = IIf(IsDBNull(lRsPer.Fields("C30_unid").Value), String.Empty, lRsPer.Fields("C30_unid").Value)
                lUnidadePerXml.C31 = IIf(IsDBNull(lRsPer.Fields("C31_unid").Value), String.Empty, lRsPer.Fields("C31_unid").Value)
                lUnidadePerXml.C32 = IIf(IsDBNull(lRsPer.Fields("C32_unid").Value), String.Empty, lRsPer.Fields("C32_unid").Value)
                lUnidadePerXml.C33 = IIf(IsDBNull(lRsPer.Fields("C33_unid").Value), String.Empty, lRsPer.Fields("C33_unid").Value)
                lUnidadePerXml.C34 = IIf(IsDBNull(lRsPer.Fields("C34_unid").Value), String.Empty, lRsPer.Fields("C34_unid").Value)
                lUnidadePerXml.C35 = IIf(IsDBNull(lRsPer.Fields("C35_unid").Value), String.Empty, lRsPer.Fields("C35_unid").Value)
                lUnidadePerXml.C36 = IIf(IsDBNull(lRsPer.Fields("C36_unid").Value), String.Empty, lRsPer.Fields("C36_unid").Value)
                lUnidadePerXml.C37 = IIf(IsDBNull(lRsPer.Fields("C37_unid").Value), String.Empty, lRsPer.Fields("C37_unid").Value)
                lUnidadePerXml.C38 = IIf(IsDBNull(lRsPer.Fields("C38_unid").Value), String.Empty, lRsPer.Fields("C38_unid").Value)
                lUnidadePerXml.C39 = IIf(IsDBNull(lRsPer.Fields("C39_unid").Value), String.Empty, lRsPer.Fields("C39_unid").Value)
                lUnidadePerXml.C40 = IIf(IsDBNull(lRsPer.Fields("C40_unid").Value), String.Empty, lRsPer.Fields("C40_unid").Value)
                lUnidadePerXml.C41 = IIf(IsDBNull(lRsPer.Fields("C41_unid").Value), String.Empty, lRsPer.Fields("C41_unid").Value)
                lUnidadePerXml.C42 = IIf(IsDBNull(lRsPer.Fields("C42_unid").Value), String.Empty, lRsPer.Fields("C42_unid").Value)
                lUnidadePerXml.C43 = IIf(IsDBNull(lRsPer.Fields("C43_unid").Value), String.Empty, lRsPer.Fields("C43_unid").Value)
                lUnidadePerXml.C44 = IIf(IsDBNull(lRsPer.Fields("C44_unid").Value), String.Empty, lRsPer.Fields("C44_unid").Value)
                lUnidadePerXml.C45 = IIf(IsDBNull(lRsPer.Fields("C45_unid").Value), String.Empty, lRsPer.Fields("C45_unid").Value)
                ' A NULL attachment value becomes a Byte 0, which matches the byte type of this
                ' value.
                lUnidadePerXml.Anexos = IIf(IsDBNull(lRsPer.Fields("anexos_unid").Value), CByte(0), lRsPer.Fields("anexos_unid").Value)
                lUnidadePerXml.Identificador = IIf(IsDBNull(lRsPer.Fields("Identificador_unid").Value), String.Empty, lRsPer.Fields("Identificador_unid").Value)
                ' UsrCad and DataCad are copied as read, with no substitute value for NULL.
                lUnidadePerXml.UsrCad = lRsPer.Fields("UsrCad_unid").Value
                lUnidadePerXml.DataCad = lRsPer.Fields("DataCad_unid").Value
                ' The price, ideal fraction and commission percentage default to 0 as Double. The
                ' numeric codes and the mirror top and left positions default to 0 as Integer.
                lUnidadePerXml.ValPreco = IIf(IsDBNull(lRsPer.Fields("ValPreco_unid").Value), CDbl(0.0), lRsPer.Fields("ValPreco_unid").Value)
                lUnidadePerXml.FracaoIdeal = IIf(IsDBNull(lRsPer.Fields("FracaoIdeal_unid").Value), CDbl(0), lRsPer.Fields("FracaoIdeal_unid").Value)
                lUnidadePerXml.NumeroObe = IIf(IsDBNull(lRsPer.Fields("NumObe_unid").Value), CInt(0), lRsPer.Fields("NumObe_unid").Value)
                lUnidadePerXml.ObjEspelhoTop = IIf(IsDBNull(lRsPer.Fields("ObjEspelhoTop_unid").Value), CInt(0), lRsPer.Fields("ObjEspelhoTop_unid").Value)
                lUnidadePerXml.ObjEspelhoLeft = IIf(IsDBNull(lRsPer.Fields("ObjEspelhoLeft_unid").Value), CInt(0), lRsPer.Fields("ObjEspelhoLeft_unid").Value)
                lUnidadePerXml.PorcentComissao = IIf(IsDBNull(lRsPer.Fields("PorcentComissao_unid").Value), CDbl(0), lRsPer.Fields("PorcentComissao_unid").Value)
                lUnidadePerXml.CodigoTipoProduto = IIf(IsDBNull(lRsPer.Fields("CodTipProd_unid").Value), String.Empty, lRsPer.Fields("CodTipProd_unid").Value)
                ' The object is added before the cursor moves. If MoveNext is removed, EOF never
                ' becomes true and the loop runs forever, adding the same row again and again.
                lColUnidadePerXML.Add(lUnidadePerXml)
                lRsPer.MoveNext()
            Loop
            ' The caller receives a list that is never Nothing, even when it is empty.
            Return lColUnidadePerXML
        Catch ex As Exception
            ' A bare Throw rethrows the same exception and keeps its original stack trace, so the
            ' failing field or query can be found from the caller.
            Throw
        End Try
    End Function
#End Region
End Class
