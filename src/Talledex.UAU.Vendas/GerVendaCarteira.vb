' Fills one shared nine-column DataTable from several lookup sources (companies, works,
' categories, products, people, sale models, parcel types, collection patterns and inputs),
' forwards portfolio-sale maintenance operations to a receivables service, and checks whether
' staged parcels may be renegotiated. Most lookup methods follow the same path:
' CriarDataTableConsultar builds the schema, CriarDataTableRow supplies a row with defaults, the
' method copies a few recordset fields into it, and the loop adds the row and advances until EOF.
' The maintenance methods keep no state; each one resolves a fresh IVendaCarteiraRecebimento from
' the factory and passes its arguments on. Before PodeRenegociarParcela or
' ValidarParcelaRenegociacaoVendaCarteira is called, the caller must create and fill the temp
' table named by TabTempRenegociacao, using the columns from CamposTabTempRenegociacao.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.ContratosVendas
Imports UAUADODB

Partial Public Class GerVendaCarteira
    Implements ContratosVendas.Proxy.IRenegVendaCarteiraProxy

#Region "Funções Comuns"
    ''' <summary>
    ''' Every lookup method in this class part builds its result from this one schema, so callers
    ''' can bind any list by the same column names: a text code, a numeric code, company number and
    ''' name, and product, contract, item and service columns.
    ''' </summary>
    Public Function CriarDataTableConsultar() As DataTable
        Dim dt As DataTable = New DataTable

        dt.Columns.Add("Codigo_str", GetType(String))
        dt.Columns.Add("Codigo_int", GetType(Integer))
        dt.Columns.Add("Empresa", GetType(Integer))
        dt.Columns.Add("Descricao", GetType(String))
        dt.Columns.Add("DescEmpresa", GetType(String))
        dt.Columns.Add("Produto", GetType(Integer))
        dt.Columns.Add("Contrato", GetType(Integer))
        dt.Columns.Add("ItemIns", GetType(String))
        dt.Columns.Add("Servico", GetType(String))
        Return dt
    End Function

    ''' <summary>
    ''' The table is taken as Object, so NewRow is resolved late at run time; the argument must
    ''' expose NewRow and have the CriarDataTableConsultar columns. Otherwise the call or the
    ''' assignments fail. Every column gets an empty string or zero so callers set only the fields
    ''' they know. The row is not added here; the caller must call Rows.Add.
    ''' </summary>
    Public Function CriarDataTableRow(ByVal tabela As Object) As DataRow
        Dim dr As DataRow

        dr = tabela.NewRow
        dr("Codigo_str") = ""
        dr("Codigo_int") = 0
        dr("Empresa") = 0
        dr("Descricao") = ""
        dr("DescEmpresa") = ""
        dr("Produto") = 0
        dr("Contrato") = 0
        dr("ItemIns") = ""
        dr("Servico") = ""

        Return dr
    End Function
#End Region

#Region "Buscar Dados GerEmpresas"
    ''' <summary>
    ''' Companies visible to the user: the code goes to Codigo_int and the name to Descricao. An
    ''' empty recordset yields an empty table with the schema intact.
    ''' </summary>
    Public Function BuscarEmpresas(ByVal usr As String) As DataTable
        Dim gerEmpresa As GerEmpresas = New GerEmpresas
        Dim rst As Recordset
        Dim dtErro As DataTable
        Dim drErro As DataRow

        dtErro = CriarDataTableConsultar()
        rst = gerEmpresa.ConsultarEmpresasPorUsuario(usr)
        While Not rst.EOF
            drErro = CriarDataTableRow(dtErro)
            drErro("Codigo_int") = rst.Fields("Codigo_emp").Value
            drErro("Descricao") = rst.Fields("Desc_emp").Value

            dtErro.Rows.Add(drErro)
            rst.MoveNext()
        End While

        Return dtErro
    End Function
#End Region

#Region "Buscar Dados GerObras"
    ''' <summary>
    ''' Works are keyed by a text code, so it goes to Codigo_str. Each row also carries its owning
    ''' company number and name, because the query is filtered by both the user and the company.
    ''' </summary>
    Public Function BuscarObras(ByVal emp As Integer, ByVal usr As String) As DataTable
        Dim gerObras As GerObras = New GerObras
        Dim rst As Recordset
        Dim dtErro As DataTable
        Dim drErro As DataRow

        dtErro = CriarDataTableConsultar()
        ' The manager returns a wrapper; UAURecordset exposes the recordset that the loop walks.
        rst = gerObras.ConsultarObrasEmpresasPorUsuario(usr, emp).UAURecordset
        While Not rst.EOF
            drErro = CriarDataTableRow(dtErro)
            drErro("Codigo_str") = rst.Fields("Cod_obr").Value
            drErro("Descricao") = rst.Fields("Descr_obr").Value
            drErro("Empresa") = rst.Fields("Codigo_emp").Value
            drErro("DescEmpresa") = rst.Fields("Desc_emp").Value

            dtErro.Rows.Add(drErro)
            rst.MoveNext()
        End While

        Return dtErro
    End Function
#End Region

#Region "Buscar Dados GerCategoria."
    ''' <summary>
    ''' Categories are read with EnumStatus.Ambos, so both statuses come back. The category code is
    ''' text and goes to Codigo_str.
    ''' </summary>
    Public Function BuscarCaps() As DataTable
        Dim gerCap As GerCategorias = New GerCategorias
        Dim rst As Recordset
        Dim dtErro As DataTable
        Dim drErro As DataRow

        dtErro = CriarDataTableConsultar()
        rst = gerCap.ConsultarCAP("", 0, EnumStatus.Ambos).UAURecordset
        While Not rst.EOF
            drErro = CriarDataTableRow(dtErro)
            drErro("Codigo_str") = rst.Fields("Codigo_cger").Value
            drErro("Descricao") = rst.Fields("Desc_cger").Value

            dtErro.Rows.Add(drErro)
            rst.MoveNext()
        End While

        Return dtErro
    End Function
#End Region

#Region "Buscar Produto"
    ''' <summary>
    ''' The SQL text comes from GerVenda and runs through the Vendas repository. The obr and produto
    ''' defaults ("" and 0) are passed on unchanged, and the query builder decides what they filter.
    ''' Prod_ppl is written both to Codigo_int, which serves as the list key, and to Produto, next
    ''' to the contract and item, so that a selected row identifies its product line.
    ''' </summary>
    Public Function BuscarProdutos(ByVal emp As Integer, Optional ByVal obr As String = "", Optional ByVal produto As Integer = 0) As DataTable
        Dim rst As Recordset
        Dim ger As UAU.Vendas.Gerenciadores.GerVenda = New Vendas.Gerenciadores.GerVenda
        Dim dtErro As DataTable
        Dim drErro As DataRow
        Dim rep As UAU.Repositorio.Vendas = New UAU.Repositorio.Vendas
        Dim sql = ger.MontarConsultaBuscarProdutosParaAssistenteVendas(emp, obr, produto)

        dtErro = CriarDataTableConsultar()

        rst = rep.ExecuteSql(sql)

        While Not rst.EOF
            drErro = CriarDataTableRow(dtErro)
            drErro("Codigo_int") = rst.Fields("Prod_ppl").Value
            drErro("Descricao") = rst.Fields("descricao_ppl").Value


            drErro("Produto") = rst.Fields("Prod_ppl").Value
            drErro("Contrato") = rst.Fields("Contrato_ppl").Value
            drErro("ItemIns") = rst.Fields("Item_ppl").Value

            dtErro.Rows.Add(drErro)
            rst.MoveNext()
        End While

        Return dtErro
    End Function

#End Region

#Region "Buscar Dados GerPessoas"

    ''' <summary>
    ''' Only active people are listed, with their code and name.
    ''' </summary>
    Public Function BuscarPessoas() As DataTable
        Dim gerPessoas As GerPessoas = New GerPessoas
        Dim rst As Recordset
        Dim dtErro As DataTable
        Dim drErro As DataRow

        dtErro = CriarDataTableConsultar()
        rst = gerPessoas.ConsultarPessoasAtivas()
        While Not rst.EOF
            drErro = CriarDataTableRow(dtErro)
            drErro("Codigo_int") = rst.Fields("Cod_pes").Value
            drErro("Descricao") = rst.Fields("Nome_pes").Value

            dtErro.Rows.Add(drErro)
            rst.MoveNext()
        End While

        Return dtErro
    End Function

#End Region

#Region "Buscar Dados GerModeloVenda, Tabela ModeloVenda"

    ''' <summary>
    ''' Sale models of the company and work are filtered to Aprovado, while active and inactive
    ''' models are both included (EnumStatusAtivoInativoFiltro.Ambos).
    ''' </summary>
    Public Function BuscarModeloVenda(ByVal empresa As Short, ByVal obra As String) As DataTable
        Dim gerModeloVenda As GerModeloVenda = New GerModeloVenda
        Dim rst As Recordset
        Dim dtErro As DataTable
        Dim drErro As DataRow
        Dim empr As Short = empresa
        Dim obrLoc As String = obra


        dtErro = CriarDataTableConsultar()
        rst = gerModeloVenda.ConsultarModeloVenda(obrLoc, empr, 0, EnumStatusAtivoInativoFiltro.Ambos, Nothing, True, "", 0, EnumStatusPendenteAprovadoFiltro.Aprovado)
        While Not rst.EOF
            drErro = CriarDataTableRow(dtErro)
            drErro("Codigo_int") = rst.Fields("Num_Mven").Value
            drErro("Descricao") = rst.Fields("Descricao_Mven").Value

            dtErro.Rows.Add(drErro)
            rst.MoveNext()
        End While

        Return dtErro
    End Function

#End Region

#Region "Buscar Dados GerParcelas, Tabela TipoParcelas"
    ''' <summary>
    ''' Only active parcel types are listed; their code is text and goes to Codigo_str.
    ''' </summary>
    Public Function BuscarTipoParcela() As DataTable
        Dim gerTpPcl As GerParcelas = New GerParcelas
        Dim rst As Recordset
        Dim dtErro As DataTable
        Dim drErro As DataRow

        dtErro = CriarDataTableConsultar()
        rst = gerTpPcl.ConsultaParcelasAtivas().UAURecordset
        While Not rst.EOF
            drErro = CriarDataTableRow(dtErro)
            drErro("Codigo_str") = rst.Fields("Tipo_par").Value
            drErro("Descricao") = rst.Fields("Descricao_par").Value

            dtErro.Rows.Add(drErro)
            rst.MoveNext()
        End While

        Return dtErro
    End Function
#End Region

#Region "Buscar Dados GerParametroCobranca"
    Public Function BuscarPadraoCobranca(ByVal empresa As Integer) As DataTable
        Dim gerPdrCob As GerParametroCobranca = New GerParametroCobranca
        Dim rst As Recordset
        Dim dtErro As DataTable
        Dim drErro As DataRow
        ' The Integer parameter is narrowed to Short for the manager call, so the company number
        ' must fit in -32768..32767.
        Dim empr As Short = empresa

        dtErro = CriarDataTableConsultar()
        rst = gerPdrCob.ConsultarPadroesCobranca(0, empr, 0).UAURecordset
        While Not rst.EOF
            drErro = CriarDataTableRow(dtErro)
            drErro("Codigo_int") = rst.Fields("NumeroPadrao").Value
            drErro("Descricao") = rst.Fields("DescricaoPadrao").Value
            ' The company and its name are read back from each pattern row, not copied from the
            ' parameter.
            drErro("Empresa") = rst.Fields("Empresa").Value
            drErro("DescEmpresa") = rst.Fields("DescricaoEmpresa").Value

            dtErro.Rows.Add(drErro)
            rst.MoveNext()
        End While

        Return dtErro
    End Function
#End Region

#Region "Buscar Dados GerInsumosGeral"
    Public Function BuscarInsumoGeral(ByVal empresa As Integer, ByVal obra As String) As DataTable
        Dim gerInsGeral As GerInsumosGeral = New GerInsumosGeral
        Dim dtErro As DataTable = CriarDataTableConsultar()
        Dim drErro As DataRow
        ' The query returns a typed wrapper instead of a bare recordset.
        Dim rstInsGeral = gerInsGeral.ConsultarInsumosGeral("", "", "Cod_ins, Descr_ins| Cod_ins, Descr_ins", 0, -1, False, False, "", False, empresa, obra, obra)


        ' EOF is tested on the wrapped recordset, but the loop advances with the wrapper's own
        ' MoveNext and reads its Cod_ins and Descr_ins properties. Both must therefore move the
        ' same cursor, or the loop would not end.
        While Not rstInsGeral.UAURecordset.EOF
            drErro = CriarDataTableRow(dtErro)
            drErro("Codigo_str") = rstInsGeral.Cod_ins
            drErro("Descricao") = rstInsGeral.Descr_ins

            dtErro.Rows.Add(drErro)
            rstInsGeral.MoveNext()
        End While

        Return dtErro
    End Function
#End Region

#Region "Buscar Dados GerInsumosPlanejados"
    ''' <summary>
    ''' The SQL is built by GerPlanejamento from the company, the work and the contract date, which
    ''' may be Nothing; the query builder decides how a missing date is treated.
    ''' </summary>
    Public Function BuscarInsumoPlanejado(ByVal empresa As Integer, ByVal obra As String, ByVal dtContrato As Nullable(Of Date)) As DataTable
        Dim gerPlanej As New GerPlanejamento
        Dim ins As Repositorio.InsumosGeral = New Repositorio.InsumosGeral
        Dim rst As Recordset
        Dim dtErro As DataTable = CriarDataTableConsultar()
        Dim drErro As DataRow
        Dim sql As String

        sql = gerPlanej.QueryConsultarInsumosPlanejadosPorObraMesPl(empresa, obra, dtContrato)

        rst = ins.ExecuteSql(sql)
        While Not rst.EOF
            drErro = CriarDataTableRow(dtErro)
            ' The input code alone does not identify a planned line, so each row also keeps
            ' product, contract, item and Comp_cins (stored in Servico).
            drErro("Codigo_str") = rst.Fields("Ins_cins").Value
            drErro("Descricao") = rst.Fields("Descr_ins").Value
            drErro("Produto") = rst.Fields("Prod_cins").Value
            drErro("Contrato") = rst.Fields("Contrato_cins").Value
            drErro("ItemIns") = rst.Fields("Item_cins").Value
            drErro("Servico") = rst.Fields("Comp_cins").Value

            dtErro.Rows.Add(drErro)
            rst.MoveNext()
        End While

        Return dtErro
    End Function
#End Region

#Region "Buscar Dados GerCategoria"
    Public Function BuscaCapModeloCap(ByVal empresa As Integer, ByVal configuracao As Integer) As DataTable
        Dim dtErro As DataTable = CriarDataTableConsultar()
        Dim drErro As DataRow
        Dim gerEmpresas As GerEmpresas = New GerEmpresas
        Dim gerCategorias As GerCategorias = New GerCategorias
        ' This is a fixed array of 20 slots (indices 0..19), filled in place by
        ' BuscarCapVendaEmpresa.
        Dim list(19) As String
        Dim i As Integer
        Dim cap As UAU.Repositorio._CAP

        gerEmpresas.BuscarCapVendaEmpresa(empresa, list, 0, configuracao, "")

        ' All 20 slots are visited whether or not the call filled them. Codigo_int holds the slot
        ' position, so row 3 is the fourth configured category. Each slot costs one ConsultarCAP
        ' lookup to fetch its description.
        For i = 0 To UBound(list)
            drErro = CriarDataTableRow(dtErro)
            drErro("Codigo_str") = list(i).ToString
            drErro("Codigo_int") = i
            cap = gerCategorias.ConsultarCAP(list(i))
            drErro("Descricao") = cap.Desc_cger
            dtErro.Rows.Add(drErro)
        Next
        Return dtErro
    End Function
#End Region

#Region "Manutenção Venda Carteira | Recebimento"
    Public Sub ManutencaoVendaCarteiraCessaoDeDireito(ByVal empresa As Short, ByVal obra As String, ByVal numVend As Integer, ByVal numVendNova As Integer, Optional aguardaAprovacao As Boolean = True)
        Dim venRecebimento As Recebimentos.Interfaces.IVendaCarteiraRecebimento

        Try

            ' The service is resolved from the factory on every call, so nothing is cached between
            ' operations.
            venRecebimento = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Recebimentos.Interfaces.IVendaCarteiraRecebimento)()

            venRecebimento.AlterarVendaCarteiraCessaoDeDireito(empresa, obra, numVend, numVendNova, aguardaAprovacao)
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so the caller sees the
            ' service's exception unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The tipo parameter comes before the new parcel numbers in this signature but after them in
    ''' the service call, so adding or moving arguments must keep both orders in step.
    ''' </summary>
    Public Sub ManutencaoVendaCarteiraDevolucaoParcial(ByVal empresa As Short, ByVal obra As String, ByVal numVend As Integer, ByVal numParc As Integer, numParcGer As Integer, tipo As String, ByVal numParcNovo As Integer, numParcGerNovo As Integer, ByVal valorNovaParcela As Decimal)
        Dim venRecebimento As Recebimentos.Interfaces.IVendaCarteiraRecebimento

        Try

            venRecebimento = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Recebimentos.Interfaces.IVendaCarteiraRecebimento)()

            venRecebimento.AlterarVendaCarteiraDevolucaoParcial(empresa, obra, numVend, numParc, numParcGer, numParcNovo, numParcGerNovo, tipo, valorNovaParcela)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ManutencaoVendaCarteiraDistrato(ByVal empresa As Short, ByVal obra As String, ByVal numVend As Integer, ByVal manutencao As Byte)
        Dim venRecebimento As Recebimentos.Interfaces.IVendaCarteiraRecebimento

        Try

            venRecebimento = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Recebimentos.Interfaces.IVendaCarteiraRecebimento)()

            ' The manutencao byte is forwarded as received; its meaning belongs to the service.
            venRecebimento.AlterarVendaCarteiraDistrato(empresa, obra, numVend, manutencao)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub ManutencaoVendaCarteiraRecebimentoParcial(ByVal empresa As Short, ByVal obra As String, ByVal numVend As Integer, ByVal numParc As Integer, ByVal numParcGer As Integer, ByVal tipo As String, ByVal numParcNovo As Integer, ByVal numParcGerNovo As Integer, ByVal valorNovaParcela As Decimal, ByVal novoTipoParc As String)
        Dim venRecebimento As Recebimentos.Interfaces.IVendaCarteiraRecebimento

        Try

            venRecebimento = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Recebimentos.Interfaces.IVendaCarteiraRecebimento)()

            ' The order differs here as in the partial return: tipo moves after the new numbers,
            ' and novoTipoParc goes last.
            venRecebimento.AlterarVendaCarteiraRecebimentoParcial(empresa, obra, numVend, numParc, numParcGer, numParcNovo, numParcGerNovo, tipo, valorNovaParcela, novoTipoParc)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' This is the proxy interface member. unitOfWork defaults to Nothing and is handed to the
    ''' service as is.
    ''' </summary>
    Public Sub ManutencaoVendaCarteiraRenegociarContrato(empresa As Short, obra As String, numVend As Integer, numVhist As Integer, Optional ByVal unitOfWork As Object = Nothing) Implements Proxy.IRenegVendaCarteiraProxy.ManutencaoVendaCarteiraRenegociarContrato
        Dim venRecebimento As Recebimentos.Interfaces.IVendaCarteiraRecebimento

        Try
            venRecebimento = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Recebimentos.Interfaces.IVendaCarteiraRecebimento)()
            venRecebimento.AlterarVendaCarteiraRenegociacaoContrato(empresa, obra, numVend, numVhist, unitOfWork)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function VendaEmVendaCarteira(chaveParcela As String) As Boolean
        Dim venRecebimento As Recebimentos.Interfaces.IVendaCarteiraRecebimento

        Try
            venRecebimento = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Recebimentos.Interfaces.IVendaCarteiraRecebimento)()
            ' The service's answer for the parcel key is returned unchanged.
            Return venRecebimento.VendaEmVendaCarteira(chaveParcela)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Tratar Parcelas Renegociação"

    ''' <summary>
    ''' Returns True when every staged parcel belongs to the same portfolio sale, or when none
    ''' belongs to any. Otherwise it returns False and writes a two-section report to
    ''' logRenegociacao, which is assigned only on that path. Example: parcels in portfolio sales 5,
    ''' 5 and none give Menor 0 and Maior 5, so Misturadas is 1 and the result is False. Parcels in
    ''' 5 and 7 also give False. Parcels all in 5 give True.
    ''' </summary>
    Public Function PodeRenegociarParcela(ByRef logRenegociacao As String) As Boolean
        Dim repVcrr = New Repositorio.VendaCarteiraReceberRecebida
        Dim rst As Recordset
        Dim query As New Text.StringBuilder
        Dim logParcVc As New Text.StringBuilder
        Dim logParcNaoVc As New Text.StringBuilder

        Try
            With query
                .AppendLine("SELECT *, ")
                .AppendLine("	CASE WHEN Menor = Maior THEN 0 ELSE 1 END AS Misturadas")
                .AppendLine("FROM (")
                .AppendLine("	SELECT TabReneg.*,")
                .AppendLine("		CASE ISNULL(Vc.Id_vc, 0) WHEN 0 ")
                .AppendLine("		   THEN 0 ")
                .AppendLine("		   ELSE 1 ")
                .AppendLine("		END AS EmVendaCarteira,")
                ' ISNULL turns an unlinked parcel into 0, and OVER() with no partition spans the
                ' whole result. Every row therefore carries the same Maior and Menor, so
                ' Misturadas is the same on all rows.
                .AppendLine("		MAX(ISNULL(Vc.Id_vc, 0)) OVER() AS Maior, ")
                .AppendLine("		MIN(ISNULL(Vc.Id_vc, 0)) OVER() AS Menor,")
                .AppendLine("		Vc.Id_vc AS VendaCarteira")
                .AppendLine($"	 FROM {TabTempRenegociacao()} AS TabReneg ")
                .AppendLine("	LEFT JOIN VendaCarteiraReceberRecebida AS TabVend")
                .AppendLine("	    ON  TabReneg.Empresa    = TabVend.Empresa_vcr")
                .AppendLine("	    AND TabReneg.Obra       = TabVend.Obra_vcr")
                .AppendLine("	    AND TabReneg.NumVend    = TabVend.NumVend_vcr")
                .AppendLine("	    AND TabReneg.NumParc    = TabVend.NumParc_vcr")
                .AppendLine("	    AND TabReneg.NumParcGer = TabVend.NumParcGer_vcr")
                .AppendLine("	    AND TabReneg.Tipo       = TabVend.Tipo_vcr ")
                .AppendLine("	LEFT JOIN VendaCarteira AS Vc")
                .AppendLine("	    ON Vc.Id_vc = TabVend.Idvc_vcr")
                ' A parcel with no match survives these filters because the left joins yield
                ' NULLs. A parcel whose only link is a row with TipoExclusao_vcr set, or whose
                ' portfolio sale has IdHistorico_vc set, is dropped from the check entirely.
                .AppendLine("	WHERE  Vc.IdHistorico_vc IS NULL")
                .AppendLine("	   AND TabVend.TipoExclusao_vcr IS NULL")
                .AppendLine(") AS ParcelasRenegociacao")
                ' Sorting by VendaCarteira groups the report by portfolio sale; NULL, meaning
                ' unlinked, sorts first in SQL Server.
                .AppendLine("ORDER BY VendaCarteira, NumParc")

                rst = repVcrr.ExecuteSql(query.ToString)
                repVcrr = Nothing

                '' se todos os valores são iguais, não há parcelas com e sem vendaCarteira misturadas, se sim, o retorno será 1 e a função retornará false
                If rst.EOF = False Then

                    ' The same StringBuilder is reused for the report text, so it is cleared only
                    ' after the SQL has been executed.
                    .Clear()

                    ' Checking the first row is enough because the window values make Misturadas
                    ' identical on every row.
                    If CBool(rst.Fields("Misturadas").Value = 0) Then
                        Return True
                    Else

                        .AppendLine("Não é permitido renegociar parcelas vinculadas à venda de carteira juntamente com parcelas que não estão vinculadas.")
                        .AppendLine("Não é permitido renegociar parcelas que estão vinculadas em vendas de carteira diferentes.")

                        ' Every remaining row is sorted into one of two lists by EmVendaCarteira;
                        ' linked rows also show their portfolio sale id.
                        Do While Not rst.EOF

                            ' Parcelas em venda carteira não serão mostradas no log que mostra o porque as parcelas não podem ser renegociadas
                            If CBool(rst.Fields("EmVendaCarteira").Value = 0) Then
                                logParcNaoVc.AppendLine($"Parcela: {rst.Fields("NumParc").Value}, Parcela geral: {rst.Fields("NumParcGer").Value}, Tipo: {rst.Fields("Tipo").Value}")
                            Else
                                logParcVc.AppendLine($"Parcela: {rst.Fields("NumParc").Value}, Parcela geral: {rst.Fields("NumParcGer").Value}, Tipo: {rst.Fields("Tipo").Value}, Venda de carteira: {rst.Fields("VendaCarteira").Value}")
                            End If

                            rst.MoveNext()
                        Loop

                        .AppendLine
                        .AppendLine("--------------------------------------------------------")
                        .AppendLine("PARCELAS VINCULADAS À VENDA DE CARTEIRA")
                        .AppendLine("--------------------------------------------------------")
                        .AppendLine

                        .Append(logParcVc)

                        .AppendLine
                        .AppendLine("--------------------------------------------------------")
                        .AppendLine("PARCELAS NÃO VINCULADAS À VENDA DE CARTEIRA")
                        .AppendLine("--------------------------------------------------------")
                        .AppendLine

                        .Append(logParcNaoVc)

                        logRenegociacao = .ToString

                        Return False
                    End If

                Else ' TabReneg está vazia
                    ' An empty temp table, or one whose rows were all removed by the WHERE
                    ' filters, counts as allowed.
                    Return True
                End If
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Both checks and their callers use this name. A # table is visible only to the SQL Server
    ''' session that created it, so it must be created and filled on the connection the repositories
    ''' execute on.
    ''' </summary>
    Public Function TabTempRenegociacao() As String
        Return "#TabTempRenegociacao"
    End Function

    ''' <summary>
    ''' The inner joins keep only staged parcels that are linked, through VendaCarteiraObra, to a
    ''' portfolio sale without IdHistorico_vc. Only the first returned row is examined; after
    ''' PodeRenegociarParcela returns True, all linked parcels share one portfolio sale. With no
    ''' linked rows the result is Sucesso True with no message.
    ''' </summary>
    Public Function ValidarParcelaRenegociacaoVendaCarteira() As ResultadoExecucao
        Dim ret As ResultadoExecucao
        Dim repVc As Repositorio.VendaCarteira
        Dim rst As Recordset
        Dim query As Text.StringBuilder

        Try
            ret = New ResultadoExecucao
            repVc = New Repositorio.VendaCarteira
            query = New Text.StringBuilder

            query.Append($" SELECT parcela.Empresa_vcr, parcela.Obra_vcr, parcela.NumVend_vcr, parcela.Tipo_vcr, parcela.NumParc_vcr, parcela.NumParcGer_vcr, 
                                vendaOb.PadraoCobranca_vco, carteira.PermitirReneg_vc, carteira.NumeroContrato_vc, carteira.Empresa_vc
                        FROM VendaCarteiraReceberRecebida AS parcela
	                        INNER JOIN VendaCarteiraObra AS vendaOb 
		                        ON vendaOb.Empresa_vco = parcela.Empresa_vcr 
                                AND vendaOb.Obra_vco = parcela.Obra_vcr AND vendaOb.idvc_vco = parcela.Idvc_vcr
	                        INNER JOIN VendaCarteira AS carteira 
		                        ON carteira.Id_vc = vendaOb.idvc_vco
                            INNER JOIN {TabTempRenegociacao()} AS TabReneg
                                ON TabReneg.Empresa = parcela.Empresa_vcr
                                AND TabReneg.Obra = parcela.Obra_vcr
                                AND TabReneg.NumVend = parcela.NumVend_vcr
                                AND TabReneg.NumParc = parcela.NumParc_vcr
                                AND TabReneg.NumParcGer = parcela.NumParcGer_vcr
                                AND TabReneg.Tipo = parcela.Tipo_vcr
                            WHERE   carteira.IdHistorico_vc IS NULL
                                AND parcela.TipoExclusao_vcr IS NULL")
            rst = repVc.ExecuteSql(query.ToString)

            If rst.EOF = False Then
                ' A zero PermitirReneg_vc blocks the renegotiation. The message names the parcel,
                ' the sale, and the portfolio contract number and company.
                If CBool(rst.Fields("PermitirReneg_vc").Value = 0) Then
                    ret.Sucesso = False
                    ret.AddMensagem($"A parcela {rst.Fields("NumParc_vcr").Value} da venda {rst.Fields("NumVend_vcr").Value}, pertence a uma venda de carteira que não permite renegociações.
Nº Contrato: {rst.Fields("NumeroContrato_vc").Value}
Empresa: {rst.Fields("Empresa_vc").Value}")
                Else
                    ret.Sucesso = True

                    ' On success the single message is the work's collection pattern, and callers
                    ' read it from there. DBNull is replaced with an empty string, so a message is
                    ' added even when no pattern is set.
                    Dim padraoCobranca As Object = String.Empty
                    If Not IsDBNull(rst.Fields("PadraoCobranca_vco").Value) Then
                        padraoCobranca = rst.Fields("PadraoCobranca_vco").Value
                    End If

                    ret.AddMensagem(padraoCobranca)
                End If
            Else
                ret.Sucesso = True
            End If

            Return ret
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' This is the column list for the caller's CREATE TABLE of the temp table. Obra and Tipo get
    ''' an explicit accent- and case-insensitive collation so the joins to permanent tables above do
    ''' not depend on tempdb's default collation. Values longer than 5 and 3 characters do not fit
    ''' these columns.
    ''' </summary>
    Public Function CamposTabTempRenegociacao() As String
        Return "Empresa SMALLINT NOT NULL,
Obra VARCHAR(5) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, 
NumVend INT NOT NULL, 
NumParc INT NOT NULL, 
NumParcGer INT NOT NULL, 
Tipo VARCHAR(3) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL  "
    End Function
#End Region
End Class
