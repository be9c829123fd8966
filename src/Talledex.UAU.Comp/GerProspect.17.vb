' Prepares prospect-interest data for a real-estate product module. One routine turns placeholder
' values in a ProspectInteresseInfo record into database nulls. Two query builders load a distinct
' list of products from PrdSrv, joined through units, unit details, address tables and works. They
' keep rows where the product is active, the work status is 1 or 3, and the unit's Vendido_unid is
' outside 0 and 2. The second builder returns the same filtered set with city, state, neighborhood
' and contract-type columns added, ordered by product description.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerProspect
#Region " Metodos de Orientacao a Objeto "

  ''' <summary>
  ''' Normalizes placeholder values in the record to null, in place, so "not informed" is stored as
  ''' a database null rather than as a sentinel. It returns False only when the record is Nothing
  ''' and True otherwise; exceptions from the column accessors propagate unchanged. Each field is
  ''' first checked with IsColumnNull, so columns that are already null are never read through their
  ''' typed property.
  ''' </summary>
  Public Function ValidaPreenchimentoProspInteresse(ByVal ProspInteresseInfo As Talledex.UAU.Repositorio.ProspectInteresseInfo) As Boolean
    Try
      If ProspInteresseInfo Is Nothing Then Return False
      With ProspInteresseInfo
        If Not .IsColumnNull(ProspInteresseInfo.ColumnNames.TipoImovel_ppi) Then
          ' 99 is the placeholder for property type; for example, 99 becomes null while 3 is kept
          ' as is.
          If ProspInteresseInfo.TipoImovel_ppi = 99 Then
            .SetColumnNull(ProspInteresseInfo.ColumnNames.TipoImovel_ppi)
          End If
        End If
        If Not .IsColumnNull(ProspInteresseInfo.ColumnNames.DataCad_ppi) Then
          ' A date counts as empty when it equals Date.MinValue or compares equal to midnight. The
          ' string literal is converted implicitly to a Date for the comparison.
          If ProspInteresseInfo.DataCad_ppi.Equals(Date.MinValue) OrElse DateTime.Compare(ProspInteresseInfo.DataCad_ppi, "#12:00:00 AM#") = 0 Then
            .SetColumnNull(ProspInteresseInfo.ColumnNames.DataCad_ppi)
          End If
        End If
        If Not .IsColumnNull(ProspInteresseInfo.ColumnNames.Anexos_ppi) Then
          ' Attachments use the same 99 placeholder as property type and status.
          If ProspInteresseInfo.Anexos_ppi = 99 Then
            .SetColumnNull(ProspInteresseInfo.ColumnNames.Anexos_ppi)
          End If
        End If
        If Not .IsColumnNull(ProspInteresseInfo.ColumnNames.Obs_ppi) Then
          ' Both Nothing and "" become null, so an empty observation is never stored as an empty
          ' string.
          If String.IsNullOrEmpty(ProspInteresseInfo.Obs_ppi) Then
            .SetColumnNull(ProspInteresseInfo.ColumnNames.Obs_ppi)
          End If
        End If
        If Not .IsColumnNull(ProspInteresseInfo.ColumnNames.UsrAltStatus_ppi) Then
          ' For the user and the counts below, zero is the placeholder. A real count of zero
          ' garages, rooms or suites is therefore stored as null and cannot be told apart from
          ' "not informed".
          If ProspInteresseInfo.UsrAltStatus_ppi = 0 Then
            .SetColumnNull(ProspInteresseInfo.ColumnNames.UsrAltStatus_ppi)
          End If
        End If
        If Not .IsColumnNull(ProspInteresseInfo.ColumnNames.QtdeGaragem_ppi) Then
          If ProspInteresseInfo.QtdeGaragem_ppi = 0 Then
            .SetColumnNull(ProspInteresseInfo.ColumnNames.QtdeGaragem_ppi)
          End If
        End If
        If Not .IsColumnNull(ProspInteresseInfo.ColumnNames.QtdeQuarto_ppi) Then
          If ProspInteresseInfo.QtdeQuarto_ppi = 0 Then
            .SetColumnNull(ProspInteresseInfo.ColumnNames.QtdeQuarto_ppi)
          End If
        End If
        If Not .IsColumnNull(ProspInteresseInfo.ColumnNames.QtdeSuite_ppi) Then
          If ProspInteresseInfo.QtdeSuite_ppi = 0 Then
            .SetColumnNull(ProspInteresseInfo.ColumnNames.QtdeSuite_ppi)
          End If
        End If
        If Not .IsColumnNull(ProspInteresseInfo.ColumnNames.DataAltStatus_ppi) Then
          ' The status-change date follows the same empty-date rule as the registration date.
          If ProspInteresseInfo.DataAltStatus_ppi.Equals(Date.MinValue) OrElse DateTime.Compare(ProspInteresseInfo.DataAltStatus_ppi, "#12:00:00 AM#") = 0 Then
            .SetColumnNull(ProspInteresseInfo.ColumnNames.DataAltStatus_ppi)
          End If
        End If
        If Not .IsColumnNull(ProspInteresseInfo.ColumnNames.Status_ppi) Then
          ' A status of 99 is cleared.
          If ProspInteresseInfo.Status_ppi = 99 Then
            .SetColumnNull(ProspInteresseInfo.ColumnNames.Status_ppi)
          End If
        End If

      End With
      Return True
    Catch ex As Exception
      ' Throw with no argument rethrows the caught exception and keeps its original stack trace.
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Builds and loads the product list used for prospect interest, one row per product number and
  ''' description.
  ''' </summary>
  Public Function ConsultarProspectInterresseProduto() As PrdSrv
    Dim oPrdSrv As PrdSrv = New PrdSrv
    Dim oObras As New Obras
    Try

      ' Distinct is required because each product joins to many units. Without it, a product with
      ' five qualifying units would appear five times.
      oPrdSrv.Query.Distinct = True
      oPrdSrv.Query.AddResultColumn(PrdSrv.ColumnNames.NumProd_psc)
      oPrdSrv.Query.AddResultColumn(PrdSrv.ColumnNames.Descricao_psc)

      ' The inner join drops products that have no unit, matching NumProd_psc to Prod_unid.
      oPrdSrv.Joins.Add("UnidadePer", DAL.JoinParameter.enumJoinType.INNER)
      oPrdSrv.Joins("UnidadePer").NumProd_psc.JoinColumn = UnidadePer.ColumnNames.Prod_unid

      oPrdSrv.Joins.Add("UnidadeDetalhe", JoinParameter.enumJoinType.INNER)
      ' Unit details are matched on a three-part key: product, company and period number.
      oPrdSrv.Joins("UnidadeDetalhe").AddJoinCondition(oPrdSrv.Joins("UnidadePer"), UnidadePer.ColumnNames.Prod_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalhe.ColumnNames.Prod_udt
      oPrdSrv.Joins("UnidadeDetalhe").AddJoinCondition(oPrdSrv.Joins("UnidadePer"), UnidadePer.ColumnNames.Empresa_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalhe.ColumnNames.Empresa_udt
      oPrdSrv.Joins("UnidadeDetalhe").AddJoinCondition(oPrdSrv.Joins("UnidadePer"), UnidadePer.ColumnNames.NumPer_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalhe.ColumnNames.NumPer_udt

      ' The address chain (LogBairro, Logradouro, Bairro) uses left joins so that missing address
      ' rows do not remove a unit at this stage.
      oPrdSrv.Joins.Add("LogBairro", DAL.JoinParameter.enumJoinType.LEFT)
      oPrdSrv.Joins("LogBairro").AddJoinCondition(oPrdSrv.Joins("UnidadeDetalhe"), UnidadeDetalhe.ColumnNames.NumBrrLogBrr_udt, DAL.WhereParameter.Operand.Equal).JoinColumn = LogBairro.ColumnNames.NumBrr_logbrr
      oPrdSrv.Joins("LogBairro").AddJoinCondition(oPrdSrv.Joins("UnidadeDetalhe"), UnidadeDetalhe.ColumnNames.NumLogrLogBrr_udt, DAL.WhereParameter.Operand.Equal).JoinColumn = LogBairro.ColumnNames.NumLogr_logbrr

      oPrdSrv.Joins.Add("Logradouro", JoinParameter.enumJoinType.LEFT)
      oPrdSrv.Joins("Logradouro").AddJoinCondition(oPrdSrv.Joins("LogBairro"), LogBairro.ColumnNames.NumLogr_logBrr, DAL.WhereParameter.Operand.Equal).JoinColumn = Logradouro.ColumnNames.Num_logr

      oPrdSrv.Joins.Add("Bairro", JoinParameter.enumJoinType.LEFT)
      oPrdSrv.Joins("Bairro").AddJoinCondition(oPrdSrv.Joins("LogBairro"), LogBairro.ColumnNames.NumBrr_logBrr, DAL.WhereParameter.Operand.Equal).JoinColumn = Bairro.ColumnNames.Num_brr

      ' Cities are inner-joined on the neighborhood's city number. When Bairro found no match, its
      ' columns are null, so that unit drops out of the result.
      oPrdSrv.Joins.Add("Cidades", JoinParameter.enumJoinType.INNER)
      oPrdSrv.Joins("Cidades").AddJoinCondition(oPrdSrv.Joins("Bairro"), Bairro.ColumnNames.NumCid_brr, DAL.WhereParameter.Operand.Equal).JoinColumn = Cidades.ColumnNames.Num_cid

      ' Works are matched on both work code and company, since a code alone may repeat across
      ' companies.
      oPrdSrv.Joins.Add("Obras", JoinParameter.enumJoinType.LEFT)
      oPrdSrv.Joins("Obras").AddJoinCondition(oPrdSrv.Joins("UnidadePer"), UnidadePer.ColumnNames.Obra_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = Obras.ColumnNames.Cod_obr
      oPrdSrv.Joins("Obras").AddJoinCondition(oPrdSrv.Joins("UnidadePer"), UnidadePer.ColumnNames.Empresa_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = Obras.ColumnNames.Empresa_obr

      ' ObrUsr is joined on the work's code and company but is neither selected nor filtered in
      ' this query.
      oPrdSrv.Joins.Add("ObrUsr", JoinParameter.enumJoinType.LEFT)
      oPrdSrv.Joins("ObrUsr").AddJoinCondition(oPrdSrv.Joins("Obras"), Obras.ColumnNames.Cod_obr, DAL.WhereParameter.Operand.Equal).JoinColumn = ObrUsr.ColumnNames.Obr_uo
      oPrdSrv.Joins("ObrUsr").AddJoinCondition(oPrdSrv.Joins("Obras"), Obras.ColumnNames.Empresa_obr, DAL.WhereParameter.Operand.Equal).JoinColumn = ObrUsr.ColumnNames.Emp_uo

      ' Only products whose AtInat_psc equals "0" are kept.
      oPrdSrv.Where.AtInat_psc.Value = "0"

      ' This adds "AND (Status_obr = 1 OR Status_obr = 3)". The OR conjunctions sit inside the
      ' parentheses, so they do not loosen the conditions outside. Because Obras is left-joined,
      ' units with no matching work have a null status and fail this test.
      oPrdSrv.Query.AddConjunction(DAL.WhereParameter.Conj.AND_)
      oPrdSrv.Query.OpenParenthesis()
      oPrdSrv.Query.AddWhereParemeter(DAL.WhereParameter.Conj.OR_, oObras.ColumnNames.Status_obr, Data.SqlDbType.VarChar, DAL.WhereParameter.Operand.Equal, 1)
      oPrdSrv.Query.AddWhereParemeter(DAL.WhereParameter.Conj.OR_, oObras.ColumnNames.Status_obr, Data.SqlDbType.VarChar, DAL.WhereParameter.Operand.Equal, 3)
      oPrdSrv.Query.CloseParenthesis()

      ' A separate UnidadePer instance is used only to build the Vendido_unid NOT IN (0,2)
      ' parameter. That parameter is then attached to the PrdSrv query.
      Dim oUnidadePer As New UnidadePer
      oUnidadePer.Query.OpenParenthesis()
      oUnidadePer.Where.Vendido_unid.Operator = WhereParameter.Operand.NotIn
      ' The value is a comma-separated list consumed by the NotIn operator. Units marked 0 or 2
      ' are excluded.
      oUnidadePer.Where.Vendido_unid.Value = "0,2"
      oUnidadePer.Query.CloseParenthesis()

      oPrdSrv.Query.AddWhereParemeter(oUnidadePer.Where.Vendido_unid)

      oPrdSrv.Query.AddOrderBy(PrdSrv.ColumnNames.Descricao_psc, WhereParameter.Dir.Asc)
      ' Load runs the query with all the joins, conditions and ordering accumulated above.
      oPrdSrv.Query.Load("AND")

      ' The loaded PrdSrv is the function's result.
      ConsultarProspectInterresseProduto = oPrdSrv


    Catch ex As Exception
      Throw ex
    Finally
      oPrdSrv.Dispose()
      oPrdSrv = Nothing
    End Try

  End Function


  ''' <summary>
  ''' Same joins and filters as ConsultarProspectInterresseProduto, but with location and contract
  ''' columns added to the selection.
  ''' </summary>
  Public Function ConsultarProspectInteresseProdutoUF() As PrdSrv
    Dim oPrdSrv As PrdSrv = New PrdSrv
    Dim oObras As New Obras
    Try
      oPrdSrv.Query.Distinct = True
      oPrdSrv.Query.AddResultColumn(PrdSrv.ColumnNames.NumProd_psc)
      oPrdSrv.Query.AddResultColumn(PrdSrv.ColumnNames.Descricao_psc)

      ' State, city number and city description come from the Cidades join.
      oPrdSrv.Query.AddResultColumn(Cidades.ColumnNames.DescUF_cid)
      oPrdSrv.Query.AddResultColumn(Cidades.ColumnNames.NumCid_brr)
      oPrdSrv.Query.AddResultColumn(Cidades.ColumnNames.Desc_cid)

      oPrdSrv.Query.AddResultColumn(Bairro.ColumnNames.Num_brr)
      oPrdSrv.Query.AddResultColumn(Bairro.ColumnNames.Desc_brr)

      ' Adding these columns widens what Distinct compares. For example, a product with units in
      ' two neighborhoods now yields two rows, one per neighborhood, city and contract type.
      oPrdSrv.Query.AddResultColumn(UnidadeDetalhe.ColumnNames.TipoContrato_udt)

      oPrdSrv.Joins.Add("UnidadePer", DAL.JoinParameter.enumJoinType.INNER)
      oPrdSrv.Joins("UnidadePer").NumProd_psc.JoinColumn = UnidadePer.ColumnNames.Prod_unid

      oPrdSrv.Joins.Add("UnidadeDetalhe", JoinParameter.enumJoinType.INNER)
      oPrdSrv.Joins("UnidadeDetalhe").AddJoinCondition(oPrdSrv.Joins("UnidadePer"), UnidadePer.ColumnNames.Prod_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalhe.ColumnNames.Prod_udt
      oPrdSrv.Joins("UnidadeDetalhe").AddJoinCondition(oPrdSrv.Joins("UnidadePer"), UnidadePer.ColumnNames.Empresa_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalhe.ColumnNames.Empresa_udt
      oPrdSrv.Joins("UnidadeDetalhe").AddJoinCondition(oPrdSrv.Joins("UnidadePer"), UnidadePer.ColumnNames.NumPer_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalhe.ColumnNames.NumPer_udt

      oPrdSrv.Joins.Add("LogBairro", DAL.JoinParameter.enumJoinType.LEFT)
      oPrdSrv.Joins("LogBairro").AddJoinCondition(oPrdSrv.Joins("UnidadeDetalhe"), UnidadeDetalhe.ColumnNames.NumBrrLogBrr_udt, DAL.WhereParameter.Operand.Equal).JoinColumn = LogBairro.ColumnNames.NumBrr_logbrr
      oPrdSrv.Joins("LogBairro").AddJoinCondition(oPrdSrv.Joins("UnidadeDetalhe"), UnidadeDetalhe.ColumnNames.NumLogrLogBrr_udt, DAL.WhereParameter.Operand.Equal).JoinColumn = LogBairro.ColumnNames.NumLogr_logbrr

      oPrdSrv.Joins.Add("Logradouro", JoinParameter.enumJoinType.LEFT)
      oPrdSrv.Joins("Logradouro").AddJoinCondition(oPrdSrv.Joins("LogBairro"), LogBairro.ColumnNames.NumLogr_logBrr, DAL.WhereParameter.Operand.Equal).JoinColumn = Logradouro.ColumnNames.Num_logr

      oPrdSrv.Joins.Add("Bairro", JoinParameter.enumJoinType.LEFT)
      oPrdSrv.Joins("Bairro").AddJoinCondition(oPrdSrv.Joins("LogBairro"), LogBairro.ColumnNames.NumBrr_logBrr, DAL.WhereParameter.Operand.Equal).JoinColumn = Bairro.ColumnNames.Num_brr

      oPrdSrv.Joins.Add("Cidades", JoinParameter.enumJoinType.INNER)
      oPrdSrv.Joins("Cidades").AddJoinCondition(oPrdSrv.Joins("Bairro"), Bairro.ColumnNames.NumCid_brr, DAL.WhereParameter.Operand.Equal).JoinColumn = Cidades.ColumnNames.Num_cid

      oPrdSrv.Joins.Add("Obras", JoinParameter.enumJoinType.LEFT)
      oPrdSrv.Joins("Obras").AddJoinCondition(oPrdSrv.Joins("UnidadePer"), UnidadePer.ColumnNames.Obra_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = Obras.ColumnNames.Cod_obr
      oPrdSrv.Joins("Obras").AddJoinCondition(oPrdSrv.Joins("UnidadePer"), UnidadePer.ColumnNames.Empresa_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = Obras.ColumnNames.Empresa_obr

      oPrdSrv.Joins.Add("ObrUsr", JoinParameter.enumJoinType.LEFT)
      oPrdSrv.Joins("ObrUsr").AddJoinCondition(oPrdSrv.Joins("Obras"), Obras.ColumnNames.Cod_obr, DAL.WhereParameter.Operand.Equal).JoinColumn = ObrUsr.ColumnNames.Obr_uo
      oPrdSrv.Joins("ObrUsr").AddJoinCondition(oPrdSrv.Joins("Obras"), Obras.ColumnNames.Empresa_obr, DAL.WhereParameter.Operand.Equal).JoinColumn = ObrUsr.ColumnNames.Emp_uo

      ' The active-product filter matches the first query, so the two lists stay consistent.
      oPrdSrv.Where.AtInat_psc.Value = "0"

      oPrdSrv.Query.AddConjunction(DAL.WhereParameter.Conj.AND_)
      oPrdSrv.Query.OpenParenthesis()
      ' Work status must be 1 or 3, grouped in parentheses as in the first query.
      oPrdSrv.Query.AddWhereParemeter(DAL.WhereParameter.Conj.OR_, oObras.ColumnNames.Status_obr, Data.SqlDbType.VarChar, DAL.WhereParameter.Operand.Equal, 1)
      oPrdSrv.Query.AddWhereParemeter(DAL.WhereParameter.Conj.OR_, oObras.ColumnNames.Status_obr, Data.SqlDbType.VarChar, DAL.WhereParameter.Operand.Equal, 3)
      oPrdSrv.Query.CloseParenthesis()

      Dim oUnidadePer As New UnidadePer

      oUnidadePer.Query.OpenParenthesis()
      oUnidadePer.Where.Vendido_unid.Operator = WhereParameter.Operand.NotIn
      ' Units with Vendido_unid 0 or 2 are excluded here as well.
      oUnidadePer.Where.Vendido_unid.Value = "0,2"
      oUnidadePer.Query.CloseParenthesis()

      oPrdSrv.Query.AddWhereParemeter(oUnidadePer.Where.Vendido_unid)

      ' Sorting is by product description only. Rows for the same product stay adjacent but are in
      ' no set order among themselves.
      oPrdSrv.Query.AddOrderBy(PrdSrv.ColumnNames.Descricao_psc, WhereParameter.Dir.Asc)

      oPrdSrv.Query.Load("AND")

      ' The loaded PrdSrv becomes the function's return value.
      ConsultarProspectInteresseProdutoUF = oPrdSrv

    Catch ex As Exception
      Throw ex
    Finally
      oPrdSrv.Dispose()
      oPrdSrv = Nothing
    End Try
  End Function
#End Region
End Class
