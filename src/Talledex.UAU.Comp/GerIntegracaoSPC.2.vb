' Builds the installment lists used for SPC/Serasa remessas. One method assembles a dynamic query
' over SPCSerasa. It joins unions of sale clients and sales, then either receipts or receivables,
' then works, companies and people. It filters by status, destination, holder, holder type and
' company/work, and loads the sorted rows into a SPCSerasa collection. The other two methods use
' an inadimplência service created through the injector. They collect installments for every
' active exclusion or inclusion rule, add those pending dispatch, and drop duplicates, keeping the
' first occurrence. The methods share no state, so they can be called in any order.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports Talledex.UAU.Dal.Interfaces.Entity
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Repositorio
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp.Bases
Partial Public Class GerIntegracaoSPC

#Region "Listar Titulos"

    ''' <summary>
    ''' Returns the loaded SPCSerasa collection. status and enviadoPara go straight into In
    ''' conditions, and the default enviadoPara is "0". listaTitular is applied only when non-empty,
    ''' and listaEmpObr adds a join only when non-empty.
    ''' </summary>
    Public Function ConsultarParcelasTitularRemessaExcluirSPC(status As String, filtrarPorTitularPrincipal As Boolean,
                                                  filtrarPorAvalista As Boolean, listaTitular As String, listaEmpObr As String,
                                                 filtrarSoRecebidas As Boolean, naoFiltrarRecebidasParcial As Boolean,
                                                 Optional enviadoPara As String = "0") As SPCSerasa
        Try

            Dim concatenaChaves As New Text.StringBuilder

            Dim collClasse As New SPCSerasa()

            ' Two-argument columns pair an SPCSerasa column with its ContasReceber name, so the
            ' rows carry receivable-style column names.
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.Empresa_spc, ContasReceber.ColumnNames.Empresa_prc)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.Obra_spc, ContasReceber.ColumnNames.Obra_Prc)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.NumVen_spc, ContasReceber.ColumnNames.NumVend_prc)
            collClasse.Query.AddResultColumn(VendaClientes.ColumnNames.Cliente_CVen)
            collClasse.Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.DataVenc_spc, ContasReceber.ColumnNames.Data_Prc)
            ' DATEDIFF(day, due, today) counts day boundaries. A due date ten days ago gives 10,
            ' and a due date still in the future gives a negative number.
            collClasse.Query.AddResultExpression("DATEDIFF(day, " & SPCSerasa.ColumnNames.DataVenc_spc & ", GETDATE())", "DiasDeAtraso")
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.ValParc_spc, ContasReceber.ColumnNames.Valor_Prc)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.TipoPar_spc, ContasReceber.ColumnNames.Tipo_Prc)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.NumParc_spc, ContasReceber.ColumnNames.NumParc_Prc)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.NumParcGer_spc, ContasReceber.ColumnNames.NumParcGer_Prc)
            collClasse.Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)
            collClasse.Query.AddResultColumn(Obras.ColumnNames.Descr_obr)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.DataCad_spc)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.UsrCad_spc)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.DataBaixa_spc)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.UsrBaixa_spc)
            collClasse.Query.AddResultColumn(Vendas.ColumnNames.Data_Ven)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.Num_spc)
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.Status_spc)
            collClasse.Query.AddResultColumn(Vendas.ColumnNames.StatusCobranca_Ven)
            collClasse.Query.AddResultColumn("Tipo_Cven", "Tipo_CVen")
            collClasse.Query.AddResultColumn(SPCSerasa.ColumnNames.NovoIdContrato_spc)
            ' ChaveOrdenar joins the installment key with hyphens, for example
            ' "1-OB01-25-NOME-P-3-7". Numeric columns are cast to VARCHAR because SQL Server's +
            ' would otherwise try to add numbers rather than join text. If any part is NULL, such
            ' as a missing name, the whole key is NULL under default settings.
            concatenaChaves.AppendFormat("CAST({0} AS VARCHAR)", SPCSerasa.ColumnNames.Empresa_spc)
            concatenaChaves.Append(" + '-' + ")
            concatenaChaves.Append(SPCSerasa.ColumnNames.Obra_spc)
            concatenaChaves.Append(" + '-' + ")
            concatenaChaves.AppendFormat("CAST({0} AS VARCHAR)", SPCSerasa.ColumnNames.NumVen_spc)
            concatenaChaves.Append(" + '-' + ")
            concatenaChaves.Append(Pessoas.ColumnNames.Nome_pes)
            concatenaChaves.Append(" + '-' + ")
            concatenaChaves.Append(SPCSerasa.ColumnNames.TipoPar_spc)
            concatenaChaves.Append(" + '-' + ")
            concatenaChaves.AppendFormat("CAST({0} AS VARCHAR)", SPCSerasa.ColumnNames.NumParc_spc)
            concatenaChaves.Append(" + '-' + ")
            concatenaChaves.AppendFormat("CAST({0} AS VARCHAR)", SPCSerasa.ColumnNames.NumParcGer_spc)
            concatenaChaves.Append(" AS ChaveOrdenar")
            collClasse.Query.AddResultExpression(concatenaChaves.ToString)

            'JOIN com Contas a Receber baixadas
            collClasse.Joins.Add(MontaSqlUnionVendaClientesVendaRecClientes(), "VendaClienteUnionVendaRecClientes", JoinParameter.enumJoinType.Inner, True)
            ' The sale-client union is joined on company, work, sale and person, so each SPC row
            ' is matched only to the client record of the person it names. The inner join drops
            ' SPC rows with no such client.
            collClasse.Joins("VendaClienteUnionVendaRecClientes").Empresa_spc.JoinColumn = _VendaClientes.ColumnNames.Empresa_cven
            collClasse.Joins("VendaClienteUnionVendaRecClientes").Obra_spc.JoinColumn = _VendaClientes.ColumnNames.Obra_CVen
            collClasse.Joins("VendaClienteUnionVendaRecClientes").NumVen_spc.JoinColumn = _VendaClientes.ColumnNames.Num_CVen
            collClasse.Joins("VendaClienteUnionVendaRecClientes").CodPes_spc.JoinColumn = _VendaClientes.ColumnNames.Cliente_CVen

            ' The sales union is joined to the sale-client union's alias rather than to SPCSerasa,
            ' reusing that join's company/work/sale columns. Data_Ven and StatusCobranca_Ven come
            ' from here.
            collClasse.Joins.Add(MontaSqlUnionVendasVendasRecebidas(), "VendasUnionVendasRecebidas", JoinParameter.enumJoinType.Inner, True)
            collClasse.Joins("VendasUnionVendasRecebidas").AddJoinCondition(collClasse.Joins("VendaClienteUnionVendaRecClientes"), _VendaClientes.Parameters.Empresa_cven, WhereParameter.Operand.Equal).JoinColumn = _Vendas.ColumnNames.Empresa_ven
            collClasse.Joins("VendasUnionVendasRecebidas").AddJoinCondition(collClasse.Joins("VendaClienteUnionVendaRecClientes"), _VendaClientes.Parameters.Obra_CVen, WhereParameter.Operand.Equal).JoinColumn = _Vendas.ColumnNames.Obra_Ven
            collClasse.Joins("VendasUnionVendasRecebidas").AddJoinCondition(collClasse.Joins("VendaClienteUnionVendaRecClientes"), _VendaClientes.Parameters.Num_CVen, WhereParameter.Operand.Equal).JoinColumn = _Vendas.ColumnNames.Num_Ven



            ' When only received installments are wanted, an inner join on the six-part
            ' installment key keeps just rows present in Recebidas.
            If filtrarSoRecebidas = True Then
                collClasse.Joins.Add("Recebidas", JoinParameter.enumJoinType.Inner)
                collClasse.Joins("Recebidas").Empresa_spc.JoinColumn = _Recebidas.ColumnNames.Empresa_rec
                collClasse.Joins("Recebidas").Obra_spc.JoinColumn = _Recebidas.ColumnNames.Obra_Rec
                collClasse.Joins("Recebidas").NumVen_spc.JoinColumn = _Recebidas.ColumnNames.NumVend_Rec
                collClasse.Joins("Recebidas").TipoPar_spc.JoinColumn = _Recebidas.ColumnNames.Tipo_Rec
                collClasse.Joins("Recebidas").NumParc_spc.JoinColumn = _Recebidas.ColumnNames.NumParc_Rec
                collClasse.Joins("Recebidas").NumParcGer_spc.JoinColumn = _Recebidas.ColumnNames.NumParcGer_Rec
            Else
                ' Without the receipts filter, ContasReceber is left-joined, so rows survive even
                ' when the installment is not there. In that case StatusCbr_Prc comes back NULL.
                collClasse.Query.AddResultColumn(ContasReceber.ColumnNames.StatusCbr_Prc)

                collClasse.Joins.Add("ContasReceber", JoinParameter.enumJoinType.LeftOuter)
                collClasse.Joins("ContasReceber").Empresa_spc.JoinColumn = _ContasReceber.ColumnNames.Empresa_prc
                collClasse.Joins("ContasReceber").Obra_spc.JoinColumn = _ContasReceber.ColumnNames.Obra_Prc
                collClasse.Joins("ContasReceber").NumVen_spc.JoinColumn = _ContasReceber.ColumnNames.NumVend_prc
                collClasse.Joins("ContasReceber").TipoPar_spc.JoinColumn = _ContasReceber.ColumnNames.Tipo_Prc
                collClasse.Joins("ContasReceber").NumParc_spc.JoinColumn = _ContasReceber.ColumnNames.NumParc_Prc
                collClasse.Joins("ContasReceber").NumParcGer_spc.JoinColumn = _ContasReceber.ColumnNames.NumParcGer_Prc
            End If


            ' Obras, Empresas and Pessoas are inner joins that supply descriptions and names. A
            ' missing work, company or person removes the row.
            collClasse.Joins.Add("Obras", JoinParameter.enumJoinType.Inner)
            collClasse.Joins("Obras").Empresa_spc.JoinColumn = _Obras.ColumnNames.Empresa_obr
            collClasse.Joins("Obras").Obra_spc.JoinColumn = _Obras.ColumnNames.Cod_obr


            collClasse.Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
            collClasse.Joins("Empresas").Empresa_spc.JoinColumn = _Empresas.ColumnNames.Codigo_emp


            collClasse.Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
            collClasse.Joins("Pessoas").CodPes_spc.JoinColumn = _Pessoas.ColumnNames.Cod_pes


            ' Both filters use In, so comma-separated values in enviadoPara and status select
            ' several destinations or statuses at once.
            collClasse.Where.EnviadoPara_spc.Operator = WhereParameter.Operand.In
            collClasse.Where.EnviadoPara_spc.Value = enviadoPara

            collClasse.Where.Status_spc.Operator = WhereParameter.Operand.In
            collClasse.Where.Status_spc.Value = status

            ' An empty or Nothing holder list leaves the client unrestricted.
            If Not String.IsNullOrEmpty(listaTitular) Then
                collClasse.Query.AddWhereParemeter(Conj.AndC, _VendaClientes.ColumnNames.Cliente_CVen, SqlDbType.Int, Operand.In, listaTitular)
            End If

            ' Both holder flags false, or both true, accept Tipo_Cven 0 and 2. The
            ' principal-holder flag alone keeps 0, and the guarantor flag alone keeps 2.
            If (filtrarPorTitularPrincipal = False And filtrarPorAvalista = False) _
                Or (filtrarPorTitularPrincipal = True And filtrarPorAvalista = True) Then

                collClasse.Query.AddWhereParemeter(Conj.AndC, "Tipo_Cven", SqlDbType.Int, Operand.In, "0,2")
            ElseIf filtrarPorTitularPrincipal = True Then
                collClasse.Query.AddWhereParemeter(Conj.AndC, "Tipo_Cven", SqlDbType.Int, Operand.Equal, "0")
            Else
                collClasse.Query.AddWhereParemeter(Conj.AndC, "Tipo_Cven", SqlDbType.Int, Operand.Equal, "2")
            End If

            If Not String.IsNullOrEmpty(listaEmpObr) Then
                ' The company/work list is embedded in the SQL text of a derived table. Its single
                ' quotes are doubled so the whole list stays inside one literal. fn_ListEmpObr
                ' splits it on commas into the Empresa and Obra columns used as join keys.
                collClasse.Joins.Add("SELECT * FROM fn_ListEmpObr('" & listaEmpObr.Replace("'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                collClasse.Joins("EmpObras").Empresa_spc.JoinColumn = "Empresa"
                collClasse.Joins("EmpObras").Obra_spc.JoinColumn = "Obra"
            End If

            ' The EParte_Rec column only exists through the Recebidas join added above, so this
            ' condition requires filtrarSoRecebidas. With both flags set, only rows with
            ' EParte_Rec = 0 remain.
            If filtrarSoRecebidas = True And naoFiltrarRecebidasParcial = True Then
                collClasse.Query.AddWhereParemeter(Conj.AndC, Recebidas.ColumnNames.EParte_Rec, SqlDbType.Int, WhereParameter.Operand.Equal, 0)
            End If

            ' Rows are grouped by sale and client. Within each group the latest due date comes
            ' first, then the order follows parcel type, number and general number.
            collClasse.Query.AddOrderBy(SPCSerasa.ColumnNames.Empresa_spc, WhereParameter.Dir.ASC)
            collClasse.Query.AddOrderBy(SPCSerasa.ColumnNames.Obra_spc, WhereParameter.Dir.ASC)
            collClasse.Query.AddOrderBy(SPCSerasa.ColumnNames.NumVen_spc, WhereParameter.Dir.ASC)
            collClasse.Query.AddOrderBy(VendaClientes.ColumnNames.Cliente_CVen, WhereParameter.Dir.ASC)
            collClasse.Query.AddOrderBy(SPCSerasa.ColumnNames.DataVenc_spc, WhereParameter.Dir.DESC)
            collClasse.Query.AddOrderBy(SPCSerasa.ColumnNames.TipoPar_spc, WhereParameter.Dir.ASC)
            collClasse.Query.AddOrderBy(SPCSerasa.ColumnNames.NumParc_spc, WhereParameter.Dir.ASC)
            collClasse.Query.AddOrderBy(SPCSerasa.ColumnNames.NumParcGer_spc, WhereParameter.Dir.ASC)

            ' Load runs the built query, joining the Where conditions with AND, and fills
            ' collClasse with the results.
            collClasse.Query.Load("AND")
            Return collClasse
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Gathers installments for every exclusion rule returned by the service. When no rule comes
    ''' back, it returns an empty list at once, so pending exclusions are not fetched either.
    ''' </summary>
    Public Function BuscarParcelasTitularRemessaExcluirSPCProUau() As List(Of IParcelaEmAtrasoDTO)
        Dim service = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of ConfigInadimplencia.GestaoNegativacao.Interfaces.IInadimplenciaService)()
        Dim filtro As ConfigInadimplencia.Interfaces.Regras.IFiltroNegativacaoDTO
        Dim listaParcTemp As List(Of IParcelaEmAtrasoDTO)
        Dim listaParc As New List(Of IParcelaEmAtrasoDTO)
        Dim listaDeRegras As New List(Of IRegrasInadimplencia)

        Try
            listaDeRegras = service.ConsultarRegrasInadimplencia((IncluirOuExcluirSPC.excluir), -1, 1)

            ' A Nothing or empty rule list ends the method early with a new empty list rather than
            ' Nothing.
            If listaDeRegras Is Nothing OrElse listaDeRegras.Count = 0 Then
                Return New List(Of IParcelaEmAtrasoDTO)
            End If

            For Each regra In listaDeRegras
                ' A fresh filter and rule DTO are created for each rule, and only Id_rin and
                ' NumInt_rin are copied. Any other criteria must come from the service's own
                ' lookup of the rule.
                filtro = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of ConfigInadimplencia.Interfaces.Regras.IFiltroNegativacaoDTO)()
                filtro.Regra = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of ConfigInadimplencia.Interfaces.Regras.IRegrasInadimplenciaDTO)()
                filtro.Regra.Id_rin = regra.Id_rin
                filtro.Regra.NumInt_rin = regra.NumInt_rin
                listaParcTemp = service.BuscarParcelasSPCSerasa(filtro)

                ' Results are appended in rule order. When two rules return the same installment,
                ' the copy from the earlier rule is the one the grouping below keeps.
                If listaParcTemp.Any Then
                    listaParc.AddRange(listaParcTemp)
                End If
            Next

            ' Pending exclusions are appended after all rule results. A duplicate already found by
            ' a rule therefore wins over the pending copy.
            listaParc.AddRange(service.BuscarParcelasPendentesDeEnvio(IncluirOuExcluirSPC.excluir, False))

            ' Anonymous-type Key fields make grouping compare by value, and First keeps the
            ' earliest element of each group. Num_spc is part of the key, so the same installment
            ' and client with two different SPC numbers stays as two entries.
            Return listaParc.GroupBy(Function(x) New With {Key .empresa = x.Empresa_prc, Key .obra = x.Obra_Prc, Key .numVend = x.NumVend_prc,
                                                            Key .tipoParc = x.Tipo_Prc, Key .numParc = x.NumParc_Prc, Key .numParcGer = x.NumParcGer_Prc,
                                                            Key .cliente = x.Cliente_CVen, Key .numSpc = x.Num_spc}) _
                            .Select(Function(y) y.First).ToList()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Mirrors the exclusion method for inclusion rules. The difference is that each rule's
    ''' installments come from BuscaECalculaParcelasAReceber instead of BuscarParcelasSPCSerasa.
    ''' </summary>
    Public Function BuscarParcelasTitularRemessaIncluirSPCProUau() As List(Of IParcelaEmAtrasoDTO)
        Dim service = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of ConfigInadimplencia.GestaoNegativacao.Interfaces.IInadimplenciaService)()
        Dim filtro As ConfigInadimplencia.Interfaces.Regras.IFiltroNegativacaoDTO
        Dim listaParcTemp As List(Of IParcelaEmAtrasoDTO)
        Dim listaParc As New List(Of IParcelaEmAtrasoDTO)
        Dim listaDeRegras As New List(Of IRegrasInadimplencia)

        Try
            listaDeRegras = service.ConsultarRegrasInadimplencia((IncluirOuExcluirSPC.incluir), -1, 1)

            ' With no inclusion rules the method returns an empty list, and pending inclusions are
            ' skipped.
            If listaDeRegras Is Nothing OrElse listaDeRegras.Count = 0 Then
                Return New List(Of IParcelaEmAtrasoDTO)
            End If

            For Each regra In listaDeRegras
                filtro = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of ConfigInadimplencia.Interfaces.Regras.IFiltroNegativacaoDTO)()
                filtro.Regra = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of ConfigInadimplencia.Interfaces.Regras.IRegrasInadimplenciaDTO)()
                filtro.Regra.Id_rin = regra.Id_rin
                filtro.Regra.NumInt_rin = regra.NumInt_rin
                listaParcTemp = service.BuscaECalculaParcelasAReceber(filtro)

                If listaParcTemp.Any Then
                    listaParc.AddRange(listaParcTemp)
                End If
            Next

            ' Pending inclusions are added last, so rule results take precedence during
            ' deduplication.
            listaParc.AddRange(service.BuscarParcelasPendentesDeEnvio(IncluirOuExcluirSPC.incluir, False))

            ' The key here has no Num_spc, so each installment appears once per client. Entries
            ' that differ only in SPC number collapse to the first one found.
            Return listaParc.GroupBy(Function(x) New With {Key .empresa = x.Empresa_prc, Key .obra = x.Obra_Prc, Key .numVend = x.NumVend_prc,
                                                            Key .numParc = x.NumParc_Prc, Key .numParcGer = x.NumParcGer_Prc, Key .tipoParc = x.Tipo_Prc,
                                                            Key .cliente = x.Cliente_CVen}) _
                            .Select(Function(y) y.First).ToList()

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
