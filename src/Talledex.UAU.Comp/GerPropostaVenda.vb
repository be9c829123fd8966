' Builds and runs database queries that load sales proposals, filtered by status, approval status,
' proposal date, company and works, seller and parcel type. MontaQueryConsultaProposta creates the
' shared base query, with its joins, extra result columns and a computed net total.
' ConsultarProposta and ConsultarPropostaPorVendedor each start from that base and add Where
' conditions or derived-table joins. They then call Query.Load("AND") and return the loaded
' PropostaVenda, so every condition added before Load must hold together for a row to be returned.
Imports DocumentFormat.OpenXml.Drawing.Charts
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<ComClass()>
Partial Public Class GerPropostaVenda
    Implements IDisposable

#If False Then
    ''' <summary>
    ''' Sits inside #If False, so this enum is not compiled.
    ''' </summary>
    Public Enum EnumOpcaoConsultaProposta
        Empresa
        EmpObra
        EmpNumProp
    End Enum
#End If
    Dim _AtualizaPlanoIdx As Dictionary(Of Int32, Boolean)
    Dim _ValorComissaoItem As Dictionary(Of Int32, Double)

    ''' <summary>
    ''' Shared, so one dictionary is seen by every instance of the class.
    ''' </summary>
    Public Shared DatasAtualizadas As Dictionary(Of String, String)

    ''' <summary>
    ''' Flag for the IDisposable pattern that the class implements.
    ''' </summary>
    Private disposedValue As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Public Function ConsultarProposta(EnumOpcao As EnumOpcaoConsultaProposta, strStatus As String, strStatusAprov As String, Optional intEmpresa As Integer = 0, Optional strEmpObra As String = "",
                                  Optional numPven As String = "", Optional tiposProposta As String = "",
                                  Optional strCodPessoa As String = "", Optional blnTrataTodasPropostas As Boolean = False,
                                      Optional dataInicial As String = "", Optional dataFinal As String = "", Optional tipoParcela As String = "", Optional parcelaRecebida As Boolean = False) As PropostaVenda
        Try
            Dim strSql As String
            Dim oProposta As New PropostaVenda
            ' Replaces the fresh instance with the prebuilt base query, so the filters below add
            ' to those joins and columns.
            oProposta = Me.MontaQueryConsultaProposta

            ' Each proposal's received parcels are numbered from 1 by ROW_NUMBER, and only RowNum
            ' 1 is kept, so a proposal with several received parcels still appears once. Because
            ' RowNum is tested in the WHERE, proposals with no received parcel are dropped even
            ' though the join is LEFT.
            If parcelaRecebida Then
                Dim sql As String =
                    "SELECT [NumProp_ppr] AS NumProp, [Tipo_ppr] AS Tipo, ROW_NUMBER() OVER (PARTITION BY [NumProp_ppr] ORDER BY [NumProp_ppr], [Tipo_ppr]) AS RowNum
                              FROM [PropostaParcelaRecebida]"
                oProposta.Joins.Add(sql, "PropostaParcelaRecebida", JoinParameter.enumJoinType.LEFT, True)
                oProposta.Joins("PropostaParcelaRecebida").NumProp_pven.JoinColumn = "NumProp"
                oProposta.Query.AddWhereParemeter(WhereParameter.Conj.And_, "[PropostaParcelaRecebida].RowNum", SqlDbType.VarChar, WhereParameter.Operand.Equal, 1)

            End If

            ' tipoParcela must not be Nothing, since Trim is called on it; the default "" skips
            ' this block. Rows are numbered per proposal and type, so a proposal with three
            ' parcels of the requested type yields RowNum 1, 2 and 3. Only 1 is kept, which gives
            ' one row per proposal that has a parcel of that type.
            If Not tipoParcela.Trim.Equals("") Then
                Dim sql As String =
                    "SELECT [NumProp_ppar] AS NumProp, [Tipo_pPar] AS Tipo, ROW_NUMBER() OVER (PARTITION BY [NumProp_ppar], [Tipo_pPar] ORDER BY [NumProp_ppar]) AS RowNum
                               FROM [PropostaParcela]"
                oProposta.Joins.Add(sql, "PropostaParcela", JoinParameter.enumJoinType.LEFT, True)
                oProposta.Joins("PropostaParcela").NumProp_pven.JoinColumn = "NumProp"
                oProposta.Query.AddWhereParemeter(WhereParameter.Conj.And_, "[PropostaParcela].Tipo", SqlDbType.VarChar, WhereParameter.Operand.Equal, tipoParcela)
                oProposta.Query.AddWhereParemeter(WhereParameter.Conj.And_, "[PropostaParcela].RowNum", SqlDbType.VarChar, WhereParameter.Operand.Equal, 1)
            End If

            Dim d1 As DateTime
            Dim d2 As DateTime

            ' And (not AndAlso) runs both TryParse calls, so d1 and d2 are both filled before the
            ' test. Both parsing gives Between, only the start date gives >=, and only the end
            ' date gives <=.
            If (DateTime.TryParse(dataInicial, d1) And DateTime.TryParse(dataFinal, d2)) Then
                ' If both strings parse but either gives Date.MinValue, no date filter is set, and
                ' the ElseIf branches are not tried.
                If d1 > Date.MinValue And d2 > Date.MinValue Then
                    oProposta.Where.DataProposta_pven.BetweenBeginValue = d1
                    oProposta.Where.DataProposta_pven.BetweenEndValue = d2
                    oProposta.Where.DataProposta_pven.Operator = WhereParameter.Operand.Between
                End If
            ElseIf DateTime.TryParse(dataInicial, d1) Then
                If d1 > Date.MinValue Then
                    oProposta.Where.DataProposta_pven.Value = d1
                    oProposta.Where.DataProposta_pven.Operator = WhereParameter.Operand.GreaterThanOrEqual
                End If
            ElseIf DateTime.TryParse(dataFinal, d2) Then
                If d2 > Date.MinValue Then
                    oProposta.Where.DataProposta_pven.Value = d2
                    oProposta.Where.DataProposta_pven.Operator = WhereParameter.Operand.LessThanOrEqual
                End If
            End If


            ' Appending "" turns a Nothing argument into "", so the Trim calls below cannot throw.
            strStatus &= ""
            strStatusAprov &= ""

            If Not strStatus.Trim.Equals("") Then
                oProposta.Where.Status_pven.Operator = WhereParameter.Operand.In2
                oProposta.Where.Status_pven.Value = strStatus.Trim
            End If

            If Not strStatusAprov.Trim.Equals("") Then
                oProposta.Where.StatusAprov_pven.Operator = WhereParameter.Operand.In2
                oProposta.Where.StatusAprov_pven.Value = strStatusAprov.Trim
            End If

            ' With neither status given, the query matches only proposal number -1 instead of
            ' leaving status unfiltered.
            If strStatus.Trim.Equals("") And strStatusAprov.Trim.Equals("") Then
                oProposta.Where.NumProp_pven.Operator = WhereParameter.Operand.Equal
                oProposta.Where.NumProp_pven.Value = -1
            End If

            ' An option other than these three adds no company or works filter.
            Select Case EnumOpcao
                Case EnumOpcaoConsultaProposta.Empresa
                    oProposta.Where.Empresa_pven.Operator = WhereParameter.Operand.Equal
                    oProposta.Where.Empresa_pven.Value = intEmpresa
                Case EnumOpcaoConsultaProposta.EmpObra
                    ' Single quotes are doubled so the list stays inside the SQL string literal.
                    ' The INNER join on Empresa and Obra keeps only proposals whose company and
                    ' works pair is returned by fn_ListEmpObr.
                    strSql = "SELECT * FROM fn_ListEmpObr('" & strEmpObra.Trim.Replace("'", "''") & "',',')"

                    oProposta.Joins.Add(strSql, "EmpObras", JoinParameter.enumJoinType.Inner, True)
                    oProposta.Joins("EmpObras").Empresa_pven.JoinColumn = "Empresa"
                    oProposta.Joins("EmpObras").Obra_pven.JoinColumn = "Obra"
                Case EnumOpcaoConsultaProposta.EmpNumProp
                    strSql = "SELECT * FROM fn_ListEmpObr('" & strEmpObra.Trim.Replace("'", "''") & "',',')"

                    oProposta.Joins.Add(strSql, "EmpObras", JoinParameter.enumJoinType.Inner, True)
                    oProposta.Joins("EmpObras").Empresa_pven.JoinColumn = "Empresa"
                    oProposta.Joins("EmpObras").Obra_pven.JoinColumn = "Obra"
                    ' This runs after the -1 fallback above. So when both statuses are empty, the
                    ' EmpNumProp option overwrites -1 with numPven and the proposal can still be
                    ' found.
                    oProposta.Where.NumProp_pven.Operator = WhereParameter.Operand.Equal
                    oProposta.Where.NumProp_pven.Value = numPven
            End Select

            ' The seller filter is skipped when blnTrataTodasPropostas is True or strCodPessoa is
            ' exactly "".
            If Not blnTrataTodasPropostas AndAlso Not String.Empty.Equals(strCodPessoa) Then
                oProposta.Where.CodPesVendedor_pven.Operator = WhereParameter.Operand.In2
                oProposta.Where.CodPesVendedor_pven.Value = strCodPessoa
            End If

            oProposta.Query.AddOrderBy(PropostaVenda.ColumnNames.NumProp_pven, WhereParameter.Dir.ASC)
            ' Passes "AND" so every condition set above is combined with AND when the query runs.
            oProposta.Query.Load("AND")

            Return oProposta
        Catch ex As Exception
            ' Rethrows the same exception with its stack trace intact; the Try adds no handling.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a new, unfiltered PropostaVenda whose joins and result columns are shared by both
    ''' public queries. Callers then add their own Where conditions.
    ''' </summary>
    Private Function MontaQueryConsultaProposta() As PropostaVenda
        Try
            Dim oProposta As New PropostaVenda

            ' Adds a computed column named ValTotLiquido. For example, a total of 1000 with a
            ' discount of 50 and a surcharge of 20 gives 970.
            oProposta.Query.AddResultExpression("ValorTot_pven - Desconto_pven + Acrescimo_pven", "ValTotLiquido")

            ' LEFT joins (prospect and seller) keep proposals that have no matching row, with the
            ' joined columns null. The INNER joins further down drop any proposal lacking a
            ' matching purpose, disclosure, company or fiscal service code row.
            oProposta.Joins.Add(PropostaVenda.__Prospect, JoinParameter.enumJoinType.LEFT)
            oProposta.Joins(PropostaVenda.JoinAliases.Prospect).NumPptCliente_pven.JoinColumn = Prospect.ColumnNames.Num_ppt
            oProposta.Query.Joins(PropostaVenda.JoinAliases.Prospect).AddResultColumnFromJoinedTable(Prospect.ColumnNames.Nome_ppt)
            oProposta.Query.Joins(PropostaVenda.JoinAliases.Prospect).AddResultColumnFromJoinedTable(Prospect.ColumnNames.CodPes_ppt)

            oProposta.Joins.Add(PropostaVenda.__Pessoas, JoinParameter.enumJoinType.LEFT)
            oProposta.Joins(PropostaVenda.JoinAliases.Pessoas).CodPesVendedor_pven.JoinColumn = Pessoas.ColumnNames.Cod_pes
            oProposta.Query.Joins(PropostaVenda.JoinAliases.Pessoas).AddResultColumnFromJoinedTable(Pessoas.ColumnNames.Nome_pes)

            oProposta.Joins.Add(PropostaVenda.__Finalidade, JoinParameter.enumJoinType.INNER)
            oProposta.Joins(PropostaVenda.JoinAliases.Finalidade).NumFin_pven.JoinColumn = Finalidade.ColumnNames.Num_fin
            oProposta.Query.Joins(PropostaVenda.JoinAliases.Finalidade).AddResultColumnFromJoinedTable(Finalidade.ColumnNames.Descr_fin)

            oProposta.Joins.Add(PropostaVenda.__Divulgacao, JoinParameter.enumJoinType.INNER)
            oProposta.Joins(PropostaVenda.JoinAliases.Divulgacao).CodDvg_pven.JoinColumn = Divulgacao.ColumnNames.Cod_dvg
            oProposta.Query.Joins(PropostaVenda.JoinAliases.Divulgacao).AddResultColumnFromJoinedTable(Divulgacao.ColumnNames.Descr_dvg)

            oProposta.Joins.Add(PropostaVenda.__Empresas, JoinParameter.enumJoinType.INNER)
            oProposta.Joins(PropostaVenda.JoinAliases.Empresas).Empresa_pven.JoinColumn = Empresas.ColumnNames.Codigo_emp
            oProposta.Query.Joins(PropostaVenda.JoinAliases.Empresas).AddResultColumnFromJoinedTable(Empresas.ColumnNames.Desc_emp)

            oProposta.Joins.Add(PropostaVenda.__CodigoServicoFiscal, JoinParameter.enumJoinType.INNER)
            oProposta.Joins(PropostaVenda.JoinAliases.CodigoServicoFiscal).NumCsf_pven.JoinColumn = CodigoServicoFiscal.ColumnNames.Num_csf
            oProposta.Query.Joins(PropostaVenda.JoinAliases.CodigoServicoFiscal).AddResultColumnFromJoinedTable(CodigoServicoFiscal.ColumnNames.Descr_csf)
            oProposta.Query.Joins(PropostaVenda.JoinAliases.CodigoServicoFiscal).AddResultColumnFromJoinedTable(CodigoServicoFiscal.ColumnNames.CodigoCsrf_csf)
            oProposta.Query.Joins(PropostaVenda.JoinAliases.CodigoServicoFiscal).AddResultColumnFromJoinedTable(CodigoServicoFiscal.ColumnNames.CodigoNbs_csf)

            oProposta.Joins.Add(PropostaVenda.__TabNBS, JoinParameter.enumJoinType.INNER)
            ' TabNBS is joined through the fiscal service code's NBS column, not through a
            ' proposal column. It must therefore be added after the CodigoServicoFiscal join, and
            ' proposals whose code has no NBS match are dropped.
            oProposta.Joins(PropostaVenda.JoinAliases.TabNBS).AddJoinCondition(oProposta.Joins(PropostaVenda.JoinAliases.CodigoServicoFiscal), _CodigoServicoFiscal.Parameters.CodigoNbs_csf,
             WhereParameter.Operand.Equal).JoinColumn = TabNBS.ColumnNames.Codigo_nbs

            oProposta.Query.Joins(PropostaVenda.JoinAliases.TabNBS).AddResultColumnFromJoinedTable(TabNBS.ColumnNames.Descr_nbs)

            Return oProposta
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same base query and status rules as ConsultarProposta, but always filtered by a single
    ''' seller and without an ORDER BY, so the row order is left to the database.
    ''' </summary>
    Public Function ConsultarPropostaPorVendedor(strStatus As String, strStatusAprov As String, intVendedor As Integer) As PropostaVenda
        Try
            Dim oProposta As New PropostaVenda
            oProposta = Me.MontaQueryConsultaProposta

            strStatus &= ""
            strStatusAprov &= ""

            If Not strStatus.Trim.Equals("") Then
                oProposta.Where.Status_pven.Operator = WhereParameter.Operand.In2
                oProposta.Where.Status_pven.Value = strStatus.Trim
            End If
            If Not strStatusAprov.Trim.Equals("") Then
                oProposta.Where.StatusAprov_pven.Operator = WhereParameter.Operand.In2
                oProposta.Where.StatusAprov_pven.Value = strStatusAprov.Trim
            End If

            If strStatus.Trim.Equals("") And strStatusAprov.Trim.Equals("") Then
                oProposta.Where.NumProp_pven.Operator = WhereParameter.Operand.Equal
                oProposta.Where.NumProp_pven.Value = -1
            End If

            ' In2 is given a single integer here, while ConsultarProposta passes a string.
            oProposta.Where.CodPesVendedor_pven.Operator = WhereParameter.Operand.In2
            oProposta.Where.CodPesVendedor_pven.Value = intVendedor

            ' Loads with AND, so the status conditions and the seller condition must all match.
            oProposta.Query.Load("AND")

            Return oProposta
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
