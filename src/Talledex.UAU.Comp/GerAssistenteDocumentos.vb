' Loads, for one proposal or one sale, the people linked to its units as depositaries or as
' owners, with their share columns, and separately the seller of a proposal or sale with the
' seller's person type. Each method builds a query on a data-access entity by declaring result
' columns, inner joins and filters, then calls Query.Load and returns that entity. The four
' Pessoas queries take their filter values from a second item entity, whose Where parameters are
' passed to the Pessoas query through AddWhereParemeter. The Prop methods read proposal items
' (PropostaItens), while the Ven methods read sale items (ItensVenda) and also filter by obra. No
' state is kept between calls: each method creates its own objects and disposes them in a Finally
' block.
Imports Talledex.UAU.Comp.Enumeracoes
Imports System.Xml.XPath
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Web

<ComClass()>
Partial Public Class GerAssistenteDocumentos
    Implements IDisposable

#Region "Disposed"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes   

#End Region

    ''' <summary>
    ''' Returns the depositary people of a proposal's units, with deposit percentage, the unit's
    ''' NumPer and transfer type. Because both joins are inner, a person appears only if they have a
    ''' UnidadeDepositario row whose NumPer, product and company match an item of the proposal. A
    ''' person linked to several matching items yields one row per item.
    ''' </summary>
    Public Function ConsultarClienteDepositarioProp(ByVal empresa As Integer, ByVal numProposta As Integer, ByVal codProduto As Integer, ByVal codPerson As Integer, ByVal tipoPes As TipoPes) As Pessoas

        Dim clsPessoas As New Pessoas
        ' Used only as a source of typed Where parameters for the PropostaItens columns. It never
        ' loads anything itself.
        Dim clsPropItens As New PropostaItens

        Try

            ' Cod_pes is aliased "Cliente_Ven", the same alias used by all four Pessoas queries
            ' here. Callers can therefore read the person code under one column name whether the
            ' source is a proposal or a sale.
            clsPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Cod_pes, "Cliente_Ven")
            clsPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Tipo_pes)
            clsPessoas.Query.AddResultColumn(UnidadeDepositario.ColumnNames.PorcDeposito_Und)
            clsPessoas.Query.AddResultColumn(UnidadeDepositario.ColumnNames.NumPer_und)
            clsPessoas.Query.AddResultColumn(UnidadeDepositario.ColumnNames.TipoRepasse_und)

            ' Links each person to their depositary unit rows on Cod_pes = CodPes_und.
            clsPessoas.Joins.Add(Pessoas.JoinClasses.UnidadeDepositario, JoinParameter.enumJoinType.Inner)
            clsPessoas.Joins(Pessoas.JoinClasses.UnidadeDepositario).Cod_pes.JoinColumn = UnidadeDepositario.ColumnNames.CodPes_und

            ' The proposal item must match the depositary unit on all three keys (NumPer, product,
            ' company). Dropping one key would pair a depositary with items of other units that
            ' share the remaining keys.
            clsPessoas.Joins.Add(Pessoas.JoinClasses.PropostaItens, JoinParameter.enumJoinType.Inner)
            clsPessoas.Joins(Pessoas.JoinClasses.PropostaItens).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeDepositario), UnidadeDepositario.Parameters.NumPer_und, WhereParameter.Operand.Igual).JoinColumn = PropostaItens.ColumnNames.NumPer_pit
            clsPessoas.Joins(Pessoas.JoinClasses.PropostaItens).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeDepositario), UnidadeDepositario.Parameters.Prod_und, WhereParameter.Operand.Igual).JoinColumn = PropostaItens.ColumnNames.Prod_pit
            clsPessoas.Joins(Pessoas.JoinClasses.PropostaItens).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeDepositario), UnidadeDepositario.Parameters.Empresa_und, WhereParameter.Operand.Igual).JoinColumn = PropostaItens.ColumnNames.Empresa_pit

            ' Company and proposal number are always applied, so the result never spans more than
            ' one proposal of one company.
            clsPropItens.Where.Empresa_pit.Value = empresa
            clsPessoas.Query.AddWhereParemeter(clsPropItens.Where.Empresa_pit)

            clsPropItens.Where.NumProp_pit.Value = numProposta
            clsPessoas.Query.AddWhereParemeter(clsPropItens.Where.NumProp_pit)

            ' A zero product code means "no product filter". For example, codProduto = 0 and
            ' codPerson = 5 returns the depositaries of unit 5 across every product of the
            ' proposal.
            If (codProduto <> 0) Then
                clsPropItens.Where.Prod_pit.Value = codProduto
                clsPessoas.Query.AddWhereParemeter(clsPropItens.Where.Prod_pit)
            End If

            ' Same rule as the product filter: zero leaves the unit's NumPer unrestricted.
            If (codPerson <> 0) Then
                clsPropItens.Where.NumPer_pit.Value = codPerson
                clsPessoas.Query.AddWhereParemeter(clsPropItens.Where.NumPer_pit)
            End If

            ' This filter is set on the Pessoas entity's own Where, unlike the item filters above,
            ' which are added through AddWhereParemeter.
            clsPessoas.Where.Tipo_pes.Value = tipoPes

            ' Every method in this class calls Load with "AND".
            clsPessoas.Query.Load("AND")

            Return clsPessoas

        Catch exc As Exception

            Throw exc

        Finally

            clsPessoas.Dispose()
            clsPessoas = Nothing

            clsPropItens.Dispose()
            clsPropItens = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Sale counterpart of ConsultarClienteDepositarioProp: same columns and the same inner join
    ''' through UnidadeDepositario. Here the unit is matched against ItensVenda (CodPerson, product,
    ''' company), and the sale is identified by company, obra and sale number.
    ''' </summary>
    Public Function ConsultarClienteDepositarioVen(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal codProduto As Integer, ByVal codPerson As Integer, ByVal tipoPes As TipoPes) As Pessoas

        Dim clsPessoas As New Pessoas
        Dim clsItensVenda As New ItensVenda

        Try

            clsPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Cod_pes, "Cliente_Ven")
            clsPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Tipo_pes)
            clsPessoas.Query.AddResultColumn(UnidadeDepositario.ColumnNames.PorcDeposito_Und)
            clsPessoas.Query.AddResultColumn(UnidadeDepositario.ColumnNames.NumPer_und)
            clsPessoas.Query.AddResultColumn(UnidadeDepositario.ColumnNames.TipoRepasse_und)

            clsPessoas.Joins.Add(Pessoas.JoinClasses.UnidadeDepositario, JoinParameter.enumJoinType.Inner)
            clsPessoas.Joins(Pessoas.JoinClasses.UnidadeDepositario).Cod_pes.JoinColumn = UnidadeDepositario.ColumnNames.CodPes_und

            ' On ItensVenda the unit's NumPer is matched against CodPerson_Itv, the column that
            ' the codPerson filter below also uses.
            clsPessoas.Joins.Add(Pessoas.JoinClasses.ItensVenda, JoinParameter.enumJoinType.Inner)
            clsPessoas.Joins(Pessoas.JoinClasses.ItensVenda).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeDepositario), UnidadeDepositario.Parameters.NumPer_und, WhereParameter.Operand.Igual).JoinColumn = ItensVenda.ColumnNames.CodPerson_Itv
            clsPessoas.Joins(Pessoas.JoinClasses.ItensVenda).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeDepositario), UnidadeDepositario.Parameters.Prod_und, WhereParameter.Operand.Igual).JoinColumn = ItensVenda.ColumnNames.Produto_Itv
            clsPessoas.Joins(Pessoas.JoinClasses.ItensVenda).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeDepositario), UnidadeDepositario.Parameters.Empresa_und, WhereParameter.Operand.Igual).JoinColumn = ItensVenda.ColumnNames.Empresa_itv

            clsItensVenda.Where.Empresa_itv.Value = empresa
            clsPessoas.Query.AddWhereParemeter(clsItensVenda.Where.Empresa_itv)

            ' A sale is keyed by obra as well as company and number, so obra is always filtered,
            ' unlike in the proposal variants.
            clsItensVenda.Where.Obra_Itv.Value = obra
            clsPessoas.Query.AddWhereParemeter(clsItensVenda.Where.Obra_Itv)

            clsItensVenda.Where.NumVend_Itv.Value = numVenda
            clsPessoas.Query.AddWhereParemeter(clsItensVenda.Where.NumVend_Itv)

            ' Zero skips the product filter, as in the proposal variant.
            If (codProduto <> 0) Then
                clsItensVenda.Where.Produto_Itv.Value = codProduto
                clsPessoas.Query.AddWhereParemeter(clsItensVenda.Where.Produto_Itv)
            End If

            ' Zero skips the unit filter.
            If (codPerson <> 0) Then
                clsItensVenda.Where.CodPerson_Itv.Value = codPerson
                clsPessoas.Query.AddWhereParemeter(clsItensVenda.Where.CodPerson_Itv)
            End If

            clsPessoas.Where.Tipo_pes.Value = tipoPes

            clsPessoas.Query.Load("AND")

            Return clsPessoas

        Catch exc As Exception

            Throw exc

        Finally

            clsPessoas.Dispose()
            clsPessoas = Nothing

            clsItensVenda.Dispose()
            clsItensVenda = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Owner counterpart of ConsultarClienteDepositarioProp. It joins UnidadeProprietario instead
    ''' and returns the property percentage in place of the deposit percentage and transfer type.
    ''' Filtering and the zero rules for product and unit are the same.
    ''' </summary>
    Public Function ConsultarClienteProprietarioProp(ByVal empresa As Integer, ByVal numProposta As Integer, ByVal codProduto As Integer, ByVal codPerson As Integer, ByVal tipoPes As TipoPes) As Pessoas

        Dim clsPessoas As New Pessoas
        Dim clsPropItens As New PropostaItens

        Try

            clsPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Cod_pes, "Cliente_Ven")
            clsPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Tipo_pes)
            ' There is no transfer-type column here, so callers that read TipoRepasse_und must use
            ' the depositary queries.
            clsPessoas.Query.AddResultColumn(UnidadeProprietario.ColumnNames.PorcImovel_unp)
            clsPessoas.Query.AddResultColumn(UnidadeProprietario.ColumnNames.NumPer_unp)

            ' Inner join: people without an owner row for the unit are excluded.
            clsPessoas.Joins.Add(Pessoas.JoinClasses.UnidadeProprietario, JoinParameter.enumJoinType.Inner)
            clsPessoas.Joins(Pessoas.JoinClasses.UnidadeProprietario).Cod_pes.JoinColumn = UnidadeProprietario.ColumnNames.CodPes_unp

            ' Proposal items must match the owner unit on NumPer, product and company together.
            clsPessoas.Joins.Add(Pessoas.JoinClasses.PropostaItens, JoinParameter.enumJoinType.Inner)
            clsPessoas.Joins(Pessoas.JoinClasses.PropostaItens).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeProprietario), UnidadeProprietario.Parameters.NumPer_unp, WhereParameter.Operand.Igual).JoinColumn = PropostaItens.ColumnNames.NumPer_pit
            clsPessoas.Joins(Pessoas.JoinClasses.PropostaItens).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeProprietario), UnidadeProprietario.Parameters.Prod_unp, WhereParameter.Operand.Igual).JoinColumn = PropostaItens.ColumnNames.Prod_pit
            clsPessoas.Joins(Pessoas.JoinClasses.PropostaItens).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeProprietario), UnidadeProprietario.Parameters.Empresa_unp, WhereParameter.Operand.Igual).JoinColumn = PropostaItens.ColumnNames.Empresa_pit

            clsPropItens.Where.Empresa_pit.Value = empresa
            clsPessoas.Query.AddWhereParemeter(clsPropItens.Where.Empresa_pit)

            clsPropItens.Where.NumProp_pit.Value = numProposta
            clsPessoas.Query.AddWhereParemeter(clsPropItens.Where.NumProp_pit)

            If (codProduto <> 0) Then
                clsPropItens.Where.Prod_pit.Value = codProduto
                clsPessoas.Query.AddWhereParemeter(clsPropItens.Where.Prod_pit)
            End If

            If (codPerson <> 0) Then
                clsPropItens.Where.NumPer_pit.Value = codPerson
                clsPessoas.Query.AddWhereParemeter(clsPropItens.Where.NumPer_pit)
            End If

            clsPessoas.Where.Tipo_pes.Value = tipoPes

            clsPessoas.Query.Load("AND")

            Return clsPessoas

        Catch exc As Exception

            Throw exc

        Finally

            clsPessoas.Dispose()
            clsPessoas = Nothing

            clsPropItens.Dispose()
            clsPropItens = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Owner counterpart for sales. It joins UnidadeProprietario to ItensVenda on CodPerson,
    ''' product and company, and filters by company, obra and sale number, plus product and unit
    ''' when they are non-zero.
    ''' </summary>
    Public Function ConsultarClienteProprietarioVen(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal codProduto As Integer, ByVal codPerson As Integer, ByVal tipoPes As TipoPes) As Pessoas

        Dim clsPessoas As New Pessoas
        Dim clsItensVenda As New ItensVenda

        Try

            clsPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Cod_pes, "Cliente_Ven")
            clsPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Tipo_pes)
            clsPessoas.Query.AddResultColumn(UnidadeProprietario.ColumnNames.PorcImovel_unp)
            clsPessoas.Query.AddResultColumn(UnidadeProprietario.ColumnNames.NumPer_unp)

            clsPessoas.Joins.Add(Pessoas.JoinClasses.UnidadeProprietario, JoinParameter.enumJoinType.Inner)
            clsPessoas.Joins(Pessoas.JoinClasses.UnidadeProprietario).Cod_pes.JoinColumn = UnidadeProprietario.ColumnNames.CodPes_unp

            clsPessoas.Joins.Add(Pessoas.JoinClasses.ItensVenda, JoinParameter.enumJoinType.Inner)
            ' The unit NumPer is matched against CodPerson_Itv, the same column used by the
            ' optional codPerson filter.
            clsPessoas.Joins(Pessoas.JoinClasses.ItensVenda).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeProprietario), UnidadeProprietario.Parameters.NumPer_unp, WhereParameter.Operand.Igual).JoinColumn = ItensVenda.ColumnNames.CodPerson_Itv
            clsPessoas.Joins(Pessoas.JoinClasses.ItensVenda).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeProprietario), UnidadeProprietario.Parameters.Prod_unp, WhereParameter.Operand.Igual).JoinColumn = ItensVenda.ColumnNames.Produto_Itv
            clsPessoas.Joins(Pessoas.JoinClasses.ItensVenda).AddJoinCondition(clsPessoas.Joins(Pessoas.JoinClasses.UnidadeProprietario), UnidadeProprietario.Parameters.Empresa_unp, WhereParameter.Operand.Igual).JoinColumn = ItensVenda.ColumnNames.Empresa_itv

            clsItensVenda.Where.Empresa_itv.Value = empresa
            clsPessoas.Query.AddWhereParemeter(clsItensVenda.Where.Empresa_itv)

            ' Obra is always applied, as in the depositary sale query.
            clsItensVenda.Where.Obra_Itv.Value = obra
            clsPessoas.Query.AddWhereParemeter(clsItensVenda.Where.Obra_Itv)

            clsItensVenda.Where.NumVend_Itv.Value = numVenda
            clsPessoas.Query.AddWhereParemeter(clsItensVenda.Where.NumVend_Itv)

            If (codProduto <> 0) Then
                clsItensVenda.Where.Produto_Itv.Value = codProduto
                clsPessoas.Query.AddWhereParemeter(clsItensVenda.Where.Produto_Itv)
            End If

            If (codPerson <> 0) Then
                clsItensVenda.Where.CodPerson_Itv.Value = codPerson
                clsPessoas.Query.AddWhereParemeter(clsItensVenda.Where.CodPerson_Itv)
            End If

            clsPessoas.Where.Tipo_pes.Value = tipoPes

            clsPessoas.Query.Load("AND")

            Return clsPessoas

        Catch exc As Exception

            Throw exc

        Finally

            clsPessoas.Dispose()
            clsPessoas = Nothing

            clsItensVenda.Dispose()
            clsItensVenda = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Returns the seller code of one sale with that seller's person type. The inner join to
    ''' Pessoas on Vendedor_Ven means a sale whose seller has no Pessoas row gives no result.
    ''' </summary>
    Public Function ConsultarCodVendedorVen(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer) As Vendas

        Dim clsVend As New Vendas

        Try

            clsVend.Query.AddResultColumn(Vendas.ColumnNames.Vendedor_Ven)
            ' Tipo_pes comes from the joined Pessoas row, not from the Vendas table.
            clsVend.Query.AddResultColumn(Pessoas.ColumnNames.Tipo_pes)

            clsVend.Joins.Add(Vendas.JoinClasses.Pessoas, JoinParameter.enumJoinType.Inner)
            clsVend.Joins(Vendas.JoinClasses.Pessoas).Vendedor_Ven.JoinColumn = Pessoas.ColumnNames.Cod_pes

            ' Here the filters are set directly on the Vendas entity's Where, without
            ' AddWhereParemeter, because every filtered column belongs to the loaded entity
            ' itself.
            clsVend.Where.Empresa_ven.Value = empresa
            clsVend.Where.Obra_Ven.Value = obra
            clsVend.Where.Num_Ven.Value = numVenda

            clsVend.Query.Load("AND")

            Return clsVend

        Catch exc As Exception

            Throw exc

        Finally

            clsVend.Dispose()
            clsVend = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Returns the seller of a proposal with the seller's person type. Only the proposal number is
    ''' filtered, with no company filter, unlike every other method in this class.
    ''' </summary>
    Public Function ConsultarCodVendedorProp(ByVal numProposta As Integer) As PropostaVenda

        Dim clsPropVend As New PropostaVenda

        Try

            ' Aliasing CodPesVendedor_pven as "Vendedor_Ven" gives this result the same column
            ' name as ConsultarCodVendedorVen, so one reader can handle both.
            clsPropVend.Query.AddResultColumn(PropostaVenda.ColumnNames.CodPesVendedor_pven, "Vendedor_Ven")
            clsPropVend.Query.AddResultColumn(Pessoas.ColumnNames.Tipo_pes)

            ' Inner join: a proposal whose seller code has no Pessoas row returns nothing.
            clsPropVend.Joins.Add(PropostaVenda.JoinAliases.Pessoas, JoinParameter.enumJoinType.Inner)
            clsPropVend.Joins(PropostaVenda.JoinAliases.Pessoas).CodPesVendedor_pven.JoinColumn = Pessoas.ColumnNames.Cod_pes

            clsPropVend.Where.NumProp_pven.Value = numProposta

            clsPropVend.Query.Load("AND")

            Return clsPropVend

        Catch exc As Exception

            Throw exc

        Finally
            ' Runs on both return and exception, after Load has completed or failed.
            clsPropVend.Dispose()
            clsPropVend = Nothing

        End Try

    End Function

End Class
