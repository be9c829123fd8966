' Converts imported sale data into business objects. Sales and boletos come from XML: each element
' is deserialized on its own and then has missing values filled in. Comments, taxes and linked
' sales are read from temporary import tables through recordsets on the shared Cnuau connection,
' which the constructor sets up. Writable properties are filled by reflection, using the column
' definitions stored under each sheet key in DicionarioDePlanilhasDeImportacaoDeVendas, so that
' key must be present before those methods run. Validation messages go into _inconsistencias, and
' the recordset-reading methods close the recordset the caller passed in.
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Web.Script.Serialization
Imports System.Xml
Imports Talledex.UAU.ArquivosLayout.Excel
Imports Talledex.UAU.Comp
Imports Talledex.UAU.ContratosVendas.Data
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Reports.Model.Models.Contratos
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Services.Interfaces.Providers
Imports Talledex.UAU.Vendas.Comissoes.Enums
Imports Talledex.UAU.Vendas.DAL.Repositories.Unidades.Interfaces
Imports Talledex.UAU.Vendas.DAL.Repositories.Vendas.Itens
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.Models.Interfaces
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Negociacao.Enums
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.Repositorios.Interfaces
Imports Talledex.UAU.Vendas.Services.Interfaces
Imports Talledex.UAU.Vendas.ValueObjects.Enumeradores
Imports Talledex.UAU.Vendas.Validacoes
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.VendasProxy
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Helpers
Imports Talledex.UAU.ContratosVendas.VendaCoTitularidadeXML.Services.Interfaces
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Enums
Imports Talledex.UAU.Vendas.Models.DTOs.Venda.Imposto
Imports Talledex.UAU.Vendas.Services
Imports Talledex.UAU.Vendas.Models.Models
Imports Talledex.UAU.Vendas.Importacao
Imports Talledex.UAU.Repositorio.Components.Interfaces
Imports Talledex.UAU.Vendas.Importacao.Models.Material

Namespace Importacao

    <ComClass()>
    Partial Public Class ImportacaoVenda

#Region "Constantes"

        Const TAMANHO_MAXIMO_LISTA_INCONSISTENCIAS As Short = 5000

        Const TIPO_DADOS_BD_IMAGE As String = "image"
        Const TIPO_DADOS_BD_SQL_VARIANT As String = "sql_variant"
#End Region

#Region "Variaveis"

        ''' <summary>
        ''' Keyed by sheet name and holding each sheet's column definitions. The Preencher methods
        ''' index it directly with a PLAN_* key, so a sheet that was never registered raises
        ''' KeyNotFoundException instead of returning nothing.
        ''' </summary>
        Private DicionarioDePlanilhasDeImportacaoDeVendas As New Dictionary(Of String, Dictionary(Of String, DTOColunaExcelImportacaoVenda))

        Private DicionarioTraducaoPlanilhaParaTabelaBD As New Dictionary(Of String, String)
        ''' <summary>
        ''' PreencherVendasVinculadas appends messages here as it validates. The Inconsistencias
        ''' property hands out this same list, so callers see messages added later and can also
        ''' change the list.
        ''' </summary>
        Private _inconsistencias As New List(Of String)
        Private _logImportacao As New List(Of String)
        Private _inconsistenciasVenda As New List(Of String)
        Private OcorreuErroDeLimiteDeInconsistencias As Boolean = False

        Private conexaoExcel As String
        Private guidTabela As String = ""

        ''' <summary>
        ''' GetListVenda returns this same list instance, not a copy.
        ''' </summary>
        Private _vendas As New List(Of Venda)
        Private _retornoImportacaoVendaXml As New RetornoImportacaoVendaXml
#End Region

#Region "Construtor"
        ''' <summary>
        ''' If the shared Cnuau already holds a connection object it is reused. Whatever it holds is
        ''' then passed to OPENSqlConnection, and the result replaces Cnuau, so every query in this
        ''' class runs on the connection prepared here.
        ''' </summary>
        Public Sub New()
            If Cnuau Is Nothing Then
                Cnuau = New UAUADODB.Connection
            End If
            Cnuau = OPENSqlConnection(Cnuau, True, False)
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' Returns the live list, so clearing or adding to it affects later validation output.
        ''' </summary>
        Public ReadOnly Property Inconsistencias() As List(Of String)
            Get
                Return Me._inconsistencias
            End Get
        End Property
        Public ReadOnly Property GetListVenda As List(Of Venda)
            Get
                Return Me._vendas
            End Get
        End Property
        Public ReadOnly Property getRetornoImportacaoVendaXml As RetornoImportacaoVendaXml
            Get
                Return Me._retornoImportacaoVendaXml
            End Get
        End Property
#End Region

#Region "MetodosPublicos"

        ''' <summary>
        ''' Handles every element named Boleto at any depth of the document and returns an empty
        ''' list when there are none. Each boleto is deserialized and has its text fields treated.
        ''' Its client data is then adjusted before it is added. Errors are rethrown unchanged.
        ''' </summary>
        Public Function CarregarListaDeBoletos(xmlBoletos As XmlDocument) As List(Of UAU.Vendas.ObjetosDeNegocio.Boleto.Boleto)
            Try

                Dim listaBoleto As XmlNodeList = xmlBoletos.GetElementsByTagName("Boleto")

                Dim boletoAtual As New UAU.Vendas.ObjetosDeNegocio.Boleto.Boleto

                Dim boletos As New List(Of UAU.Vendas.ObjetosDeNegocio.Boleto.Boleto)

                Dim gerenciadorBoleto As New UAU.Vendas.Gerenciadores.GerBoleto

                For Each No As XmlNode In listaBoleto

                    Dim xmlparcela As New XmlDocument

                    boletoAtual = New UAU.Vendas.ObjetosDeNegocio.Boleto.Boleto

                    ' The boleto node's markup is copied into a document of its own, so
                    ' DeserializarXml sees the boleto as the root element instead of the whole
                    ' batch.
                    xmlparcela.LoadXml(No.OuterXml)

                    boletoAtual = gerenciadorBoleto.DeserializarXml(xmlparcela)

                    TratarCamposTextoBoleto(boletoAtual)

                    gerenciadorBoleto.AlteraDadosClienteBoleto(boletoAtual)

                    boletos.Add(boletoAtual)

                Next

                Return boletos
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Each element named Venda becomes one Venda. Provision values are filled only for active
        ''' sales. The date, site, seller, client, commission and parcel adjustments then apply to
        ''' every sale, whatever its status. The usuarioDaImportacao value goes only to the parcel
        ''' receipt data.
        ''' </summary>
        Public Function CarregarListaDeVenda(XmlVendas As XmlDocument, usuarioDaImportacao As String) As List(Of Venda)
            Try

                Dim listaVenda As XmlNodeList = XmlVendas.GetElementsByTagName("Venda")

                Dim vendaAtual As New Venda

                Dim vendasCarregadas As New List(Of Venda)

                Dim gerenciadorVenda As New Gerenciadores.GerVenda

                For Each No As XmlNode In listaVenda
                    Dim xmlvenda As New XmlDocument
                    vendaAtual = New Venda

                    xmlvenda.LoadXml(No.OuterXml)
                    vendaAtual = gerenciadorVenda.DeserializarXml(xmlvenda)

                    If vendaAtual.StatusVenda = TipoStatusVenda.Ativa Then

                        ' The same status set is passed to both provision calculations, so the
                        ' short-term and long-term values are based on the same parcels.
                        Dim arStatus As String() = {"0", "1", "2", "A", "R"}

                        Dim dataVenda As DateTime = vendaAtual.DataDaVenda

                        ' A provision already present in the XML and not zero is kept; otherwise
                        ' it is calculated from the parcels relative to the sale date.
                        If vendaAtual.ValorProvisaoCurto = Nothing OrElse vendaAtual.ValorProvisaoCurto = 0 Then
                            vendaAtual.ValorProvisaoCurto = gerenciadorVenda.CalcularValorCurtoPrazo(vendaAtual.Parcelas, dataVenda, arStatus)
                        End If

                        If vendaAtual.ValorProvisaoLongo = Nothing OrElse vendaAtual.ValorProvisaoLongo = 0 Then
                            vendaAtual.ValorProvisaoLongo = gerenciadorVenda.CalcularValorLongoPrazo(vendaAtual.Parcelas, dataVenda, arStatus)
                        End If
                    End If


                    ' Turning the date into short-date text and back drops the time part. For
                    ' example, an import at 14:35 stores today's date at 00:00. Both steps use the
                    ' current culture.
                    vendaAtual.DataDeCadastro = System.Convert.ToDateTime(Date.Now.ToShortDateString())
                    vendaAtual.ObraFiscal = vendaAtual.Obra
                    gerenciadorVenda.AlteraDadosVendedor(vendaAtual)
                    ' AddressOf passes each client, and then each commission, to the matching
                    ' GerVenda method, one element at a time.
                    vendaAtual.Clientes.ForEach(AddressOf gerenciadorVenda.AlteraClienteDaVenda)
                    vendaAtual.Comissoes.ForEach(AddressOf gerenciadorVenda.AlteraPessoaComissao)
                    gerenciadorVenda.PreencheDadosDeRecebimentoDaParcela(vendaAtual.Parcelas, usuarioDaImportacao)
                    ' Runs after deserialization because it reads the sale's Empresa and Itens.
                    PreencherStatusOriginalUnidade(vendaAtual)

                    For Each parcelaAtual As Parcela In vendaAtual.Parcelas
                        ' Parcels with no preferred receipt method get the value 1. Option Strict
                        ' Off allows an integer to be assigned to the enum-typed property.
                        If parcelaAtual.MeioRecebimentoPreferencial = MeioRecebimento.Nenhum Then
                            parcelaAtual.MeioRecebimentoPreferencial = 1
                        End If
                        ' Only parcels whose billing client is 0 get one. The DTO list of the
                        ' sale's clients is rebuilt for each such parcel.
                        If parcelaAtual.ClienteCobrancaNum = 0 Then
                            parcelaAtual.ClienteCobrancaNum = gerenciadorVenda.PreencherClienteCobranca(PreencherDTOAssistenteVendaCliente(vendaAtual.Clientes))
                        End If
                    Next

                    vendasCarregadas.Add(vendaAtual)

                Next

                Return vendasCarregadas

            Catch ex As Exception
                Throw
            End Try
        End Function

        'carrega o status original da unidade com now relação ao catalogo
        Private Sub PreencherStatusOriginalUnidade(ByRef vendaAtual As Venda)
            Try
                ' Only items with a positive personalization code are looked up. A new
                ' GerPersonalizacoes is created and disposed for each item. Int floors the
                ' returned status before it is stored in VendidoUnidOrg.
                For Each item As ItemDaVenda In vendaAtual.Itens.Where(Function(u) u.CodigoPersonalizacao > 0).ToList

                    Using personalizacoes As New GerPersonalizacoes

                        item.VendidoUnidOrg = Int(personalizacoes.ConsultarStatusUnidade(vendaAtual.Empresa, item.CodigoProduto, item.CodigoPersonalizacao))

                    End Using
                Next

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies five fields of each sale client into a new DTO, in the same order. An empty input
        ''' gives an empty list.
        ''' </summary>
        Private Function PreencherDTOAssistenteVendaCliente(ClientesDaVenda As List(Of ClienteDaVenda)) As List(Of DTOAssistenteVendaCliente)
            Try

                Dim retorno As New List(Of DTOAssistenteVendaCliente)

                For Each itemClienteVenda As ClienteDaVenda In ClientesDaVenda

                    Dim dtoCliente As New DTOAssistenteVendaCliente

                    dtoCliente.CodigoCliente = itemClienteVenda.CodigoCliente
                    dtoCliente.EmitirBoleto = itemClienteVenda.EmitirBoleto
                    dtoCliente.PercentualDoTitular = itemClienteVenda.PercentualDoTitular
                    dtoCliente.Principal = itemClienteVenda.Principal
                    dtoCliente.TipoDeCliente = itemClienteVenda.TipoDeCliente

                    retorno.Add(dtoCliente)
                Next

                Return retorno

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The company and sale numbers are inserted unquoted. Obra goes through CustomToUpper and
        ''' then has its single quotes doubled, so O'B is sent as 'O''B'. Rows come back in
        ''' DataHoraCadastro order, and the open recordset is returned for the caller to consume and
        ''' close.
        ''' </summary>
        Private Function ConsultaTabelaTemporariaComentarios(empresa As Integer, obra As String, NumeroVenda As Integer) As UAUADODB.Recordset
            Try
                Dim rs As New UAUADODB.Recordset

                Dim _Filtro As String = String.Empty

                _Filtro = String.Format(" WHERE Empresa_Com = {0} AND Obra = '{1}' AND NumeroVenda = {2} ORDER BY DataHoraCadastro", empresa, Replace(StringHelpers.CustomToUpper(obra), "'", "''"), NumeroVenda)

                rs.Open(String.Format("SELECT * FROM {0} {1}", TabelaImportacao(PLAN_COMENTARIOS), _Filtro), Cnuau)

                Return rs
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Each row becomes one ComentarioDaVenda. Every writable property is filled from its
        ''' matching temporary-table column using the comments sheet's column definitions. The
        ''' Finally block closes the recordset even when filling fails, so the caller cannot reuse
        ''' it afterwards.
        ''' </summary>
        Public Function PreencherComentariosDasVendas(rsComentarios As UAUADODB.Recordset) As List(Of ComentarioDaVenda)
            Try
                Dim comentariosDaVenda As New List(Of ComentarioDaVenda)

                While Not rsComentarios.EOF
                    Dim comentarioAtual As New ComentarioDaVenda

                    For Each propriedade As PropertyInfo In comentarioAtual.GetType.GetProperties
                        If propriedade.CanWrite Then
                            PreencherPropriedadeComValorCampoTabelaTemp(comentarioAtual, propriedade, rsComentarios, PLAN_COMENTARIOS, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_COMENTARIOS))
                        End If
                    Next

                    ' Null or blank user names and comment text are left unchanged; only non-blank
                    ' text has special characters replaced.
                    If comentarioAtual.Usuario IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(comentarioAtual.Usuario) Then
                        comentarioAtual.Usuario = Comp.MetodosGerais.TrocarCaracteresEspeciais(comentarioAtual.Usuario)
                    End If

                    If comentarioAtual.Comentario IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(comentarioAtual.Comentario) Then
                        comentarioAtual.Comentario = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(comentarioAtual.Comentario, 4)
                    End If

                    comentariosDaVenda.Add(comentarioAtual)

                    ' Without this step EOF never becomes true and the loop would add the same row
                    ' forever.
                    rsComentarios.MoveNext()
                End While

                Return comentariosDaVenda

            Catch ex As Exception
                Throw

            Finally
                rsComentarios.Close()
                rsComentarios = Nothing

            End Try
        End Function

        ''' <summary>
        ''' Only the current row is read. An empty recordset returns a new, unfilled VendaVinculada,
        ''' not Nothing. Either way, the recordset is closed in Finally.
        ''' </summary>
        Public Function PreencherVendaVinculada(rsVendasVinculadas As UAUADODB.Recordset) As VendaVinculada
            Try
                Dim vendaVinculadaAtual As New VendaVinculada

                If Not rsVendasVinculadas.EOF Then
                    For Each propriedade As PropertyInfo In vendaVinculadaAtual.GetType.GetProperties
                        If propriedade.CanWrite Then
                            PreencherPropriedadeComValorCampoTabelaTemp(vendaVinculadaAtual, propriedade, rsVendasVinculadas, PLAN_VENDASVINCULO, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_VENDASVINCULO))
                        End If
                    Next
                End If

                Return vendaVinculadaAtual

            Catch ex As Exception
                Throw

            Finally
                rsVendasVinculadas.Close()
                rsVendasVinculadas = Nothing

            End Try
        End Function

        ''' <summary>
        ''' Loads the sale linked to the given sale and checks it. Nothing is returned when there is
        ''' more than one link row, when the linked sale exists nowhere, or when a later check
        ''' fails. A sale with no link row returns an empty VendaVinculada. Every failure adds a
        ''' message to _inconsistencias.
        ''' </summary>
        Private Function PreencherVendasVinculadas(empresa As Integer, obra As String, numeroVenda As Integer, dataDaVenda As Date, ClientePrincipal As Integer, dtVendaTemp As DataTable) As VendaVinculada
            Try
                Dim vendaVinculadas As New VendaVinculada
                Dim validacoes As New ValidacoesDaVenda
                Dim gerenciadorVenda As New Gerenciadores.GerVenda
                Dim clientePrincipalVendaVinculda As Integer = 0
                Dim houveErroDeValidacao As Boolean = False
                Dim vendaEncontrada As Boolean = False
                Dim vendaVinculadaEncontrada As Boolean = False
                Dim rs As New UAUADODB.Recordset

                Dim obraFiltro As String = Replace(obra, "'", "''")
                ' Obra has its quotes doubled but, unlike the comments query, is not passed
                ' through CustomToUpper before filtering.
                Dim Filtro As String = $" WHERE EmpresaLink_Vvc = {empresa} AND ObraLink_Vvc = '{obraFiltro}' AND NumVendLink_Vvc = {numeroVenda}"

                rs.Open($"SELECT * FROM { TabelaImportacao(PLAN_VENDASVINCULO) }{ Filtro }", Cnuau)

                ' A second link row for the same sale is rejected outright; the recordset is
                ' closed before returning Nothing.
                If Not rs.EOF AndAlso rs.RecordCount > 1 Then
                    _inconsistencias.Add($"Planilha [{ PLAN_VENDASVINCULO }] -> Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - Não é possível haver mais do que uma venda vinculada. Verifique.")
                    houveErroDeValidacao = True

                    rs.Close()
                    Return Nothing
                End If

                If Not rs.EOF Then
                    ' PreencherVendaVinculada closes rs itself in its Finally block.
                    vendaVinculadas = PreencherVendaVinculada(rs)

                    If vendaVinculadas.UsuarioDeCadastro IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(vendaVinculadas.UsuarioDeCadastro) Then
                        vendaVinculadas.UsuarioDeCadastro = Comp.MetodosGerais.TrocarCaracteresEspeciais(vendaVinculadas.UsuarioDeCadastro)
                    End If

                    If vendaVinculadas.Obra IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(vendaVinculadas.Obra) Then
                        ' Obra is normalized here because the lookups below filter on it.
                        vendaVinculadas.Obra = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(StringHelpers.CustomToUpper(vendaVinculadas.Obra), 4)
                    End If

                    ' rs may already be closed by PreencherVendaVinculada, so any error from
                    ' closing it again is ignored.
                    Try
                        rs.Close()
                    Catch

                    End Try

                    Dim obraVinculadaFiltro As String = Replace(vendaVinculadas.Obra, "'", "''")

                    'Procura a venda vinculada na tabela de venda atual para verificar se ela foi importada
                    Filtro = $" WHERE Empresa_ven = { vendaVinculadas.Empresa } AND Obra_Ven = '{ obraVinculadaFiltro }' AND Num_Ven = { vendaVinculadas.Numero }"
                    ' Looks first in the temporary sales table, so a linked sale being imported in
                    ' the same batch counts as found.
                    rs.Open($"SELECT Empresa_ven FROM { TabelaImportacao(PLAN_VENDAS) }{ Filtro }", Cnuau)

                    vendaEncontrada = Not rs.EOF
                    rs.Close()

                    'Se não encontrar, procura a venda vinculada na tabela de venda do UAU
                    If Not vendaEncontrada Then
                        Filtro = $" WHERE Empresa_ven = { vendaVinculadas.Empresa } AND Obra_Ven = '{ obraVinculadaFiltro }' AND Num_Ven = { vendaVinculadas.Numero }"
                        ' Only when the batch does not contain it, the Vendas table is checked,
                        ' and then VendasRecebidas.
                        rs.Open($"SELECT Empresa_ven FROM Vendas { Filtro }", Cnuau)

                        vendaVinculadaEncontrada = Not rs.EOF
                        rs.Close()

                        If Not vendaVinculadaEncontrada Then
                            Filtro = $" WHERE Empresa_vrec = { vendaVinculadas.Empresa } AND Obra_VRec = '{ obraVinculadaFiltro }' AND Num_VRec = { vendaVinculadas.Numero }"
                            rs.Open($"SELECT Empresa_vrec FROM VendasRecebidas { Filtro }", Cnuau)

                            vendaVinculadaEncontrada = Not rs.EOF
                            rs.Close()
                        End If
                    End If

                    'Se não encontrar em nenhuma das planilhas nem no banco de dados
                    If Not vendaVinculadaEncontrada AndAlso Not vendaEncontrada Then
                        ' Returns right away, because the holder check below needs a linked sale
                        ' that exists.
                        _inconsistencias.Add($"Planilha [{ PLAN_VENDASVINCULO }] -> Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - Não foi possível encontrar o registro da venda vinculada cuja chave é = Empresa: { vendaVinculadas.Empresa }, Obra: { vendaVinculadas.Obra }, Venda: { vendaVinculadas.Numero } . Verifique.")
                        houveErroDeValidacao = True

                        Return Nothing
                    End If

                    ' This failure does not return early, so the holder check still runs and can
                    ' add a second message for the same sale.
                    If validacoes.VendaJaEstaVinculadaEmOutraVenda(vendaVinculadas.Empresa, vendaVinculadas.Obra, vendaVinculadas.Numero) Then
                        _inconsistencias.Add($"Planilha [{ PLAN_VENDASVINCULO }] -> Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - A venda [{ numeroVenda }] já possui venda vinculada, não é possível vincular a venda [{ vendaVinculadas.Numero }]. Verifique.")
                        houveErroDeValidacao = True
                    End If

                    ' The principal holder is looked up first in the imported data in dtVendaTemp.
                    ' When that gives zero or less, the overload without dtVendaTemp is used.
                    clientePrincipalVendaVinculda = gerenciadorVenda.ObtenhaCodigoDoTitularPrincipal(
                        vendaVinculadas.Empresa,
                        vendaVinculadas.Obra,
                        vendaVinculadas.Numero,
                        dtVendaTemp)

                    If clientePrincipalVendaVinculda <= 0 Then
                        clientePrincipalVendaVinculda = gerenciadorVenda.ObtenhaCodigoDoTitularPrincipal(
                            vendaVinculadas.Empresa,
                            vendaVinculadas.Obra,
                            vendaVinculadas.Numero)
                    End If

                    ' Holders must match exactly. For example, ClientePrincipal 120 against a
                    ' linked holder of 0 (not found) or 87 is rejected.
                    If Not ClientePrincipal.Equals(clientePrincipalVendaVinculda) Then
                        _inconsistencias.Add($"Planilha [{ PLAN_VENDASVINCULO }] -> Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - A venda [{ numeroVenda }] não pode ser vinculada a venda [{ vendaVinculadas.Numero }] pois elas não pertencem ao mesmo titular. Verifique.")
                        houveErroDeValidacao = True
                    End If

                    validacoes = Nothing

                    ' Errors were collected without returning early so that all messages are
                    ' recorded; the caller still receives Nothing.
                    If houveErroDeValidacao Then
                        vendaVinculadas = Nothing
                    End If

                Else
                    ' With no link row the empty VendaVinculada created at the start is returned,
                    ' which callers can tell apart from Nothing (invalid).
                    rs.Close()
                End If

                rs = Nothing

                Return vendaVinculadas
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Same pattern as the comments query: numbers unquoted, quotes in obra doubled, rows
        ''' sorted by CodDescCon_Vimp, open recordset returned for the caller to close.
        ''' </summary>
        Private Function ConsultaTabelaTemporariaImposto(empresa As Integer, obra As String, NumeroVenda As Integer) As UAUADODB.Recordset
            Try
                Dim rs As New UAUADODB.Recordset

                Dim _Filtro As String = String.Empty

                _Filtro = String.Format(" WHERE Empresa_Vimp = {0} AND Obra_Vimp = '{1}' AND NumVend_Vimp = {2} ORDER BY CodDescCon_Vimp", empresa, Replace(obra, "'", "''"), NumeroVenda)

                rs.Open(String.Format("SELECT * FROM {0} {1}", TabelaImportacao(PLAN_VENDAIMPOSTO), _Filtro), Cnuau)

                Return rs
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Each row becomes one ImpostoDaVenda, filled by reflection from the tax sheet's column
        ''' definitions, with its text fields then treated. The recordset is closed in Finally, even
        ''' when an error occurs.
        ''' </summary>
        Public Function PreencherImpostosDasVendas(rsImpostos As UAUADODB.Recordset) As List(Of ImpostoDaVenda)
            Try
                Dim impostosDaVenda As New List(Of ImpostoDaVenda)

                While Not rsImpostos.EOF
                    Dim impostoAtual As New ImpostoDaVenda

                    For Each propriedade As PropertyInfo In impostoAtual.GetType.GetProperties
                        If propriedade.CanWrite Then
                            PreencherPropriedadeComValorCampoTabelaTemp(impostoAtual, propriedade, rsImpostos, PLAN_VENDAIMPOSTO, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_VENDAIMPOSTO))
                        End If
                    Next

                    TratarCamposTextoVendasImposto(impostoAtual)

                    impostosDaVenda.Add(impostoAtual)

                    rsImpostos.MoveNext()
                End While

                Return impostosDaVenda

            Catch ex As Exception
                Throw

            Finally
                rsImpostos.Close()
                rsImpostos = Nothing

            End Try
        End Function

#End Region

    End Class

End Namespace
