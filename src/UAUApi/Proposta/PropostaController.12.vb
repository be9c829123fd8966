' Converts the recordsets attached to a sales proposal into the API model objects that the
' proposal controller returns. Each helper reads a repository object's DefaultView cursor, copies
' every non-null column into a new model and returns either a list with one model per row or a
' single model built from the current row only. The list helpers advance the cursor to EOF as they
' go, so a second call on the same repository object returns an empty list unless the cursor is
' moved back first. A column that is DBNull is skipped, and the matching model property keeps its
' default value.
Imports System.Web.Http

Imports UAUApi.Models
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.WUI
Imports Talledex.UAU.Suprimentos
Imports Talledex.UAU.AppService

Namespace Proposta

    Partial Public Class PropostaController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Builds one commission-installment model per remaining row, starting at the cursor's
        ''' current position rather than rewinding to the first row.
        ''' </summary>
        Private Function PreencherDadosComissaoParcProposta(propComissaoParc As Talledex.UAU.Repositorio.PropostaComissaoParcelamento) As List(Of Models.Proposta.ComissaoParcelamento)
            Dim listaComissaoParc = New List(Of Models.Proposta.ComissaoParcelamento)
            Dim objComissaoParcApi As Models.Proposta.ComissaoParcelamento
            ' The loop tests DefaultView.EOF but advances through the repository object's own
            ' MoveNext, so it ends only if that call moves the same cursor that DefaultView
            ' reports on.
            Do While Not propComissaoParc.DefaultView.EOF
                objComissaoParcApi = New Models.Proposta.ComissaoParcelamento()
                ' Field values arrive as Object and are converted implicitly to the property's
                ' type when assigned; a value that cannot be converted throws at run time instead
                ' of being skipped like DBNull.
                If Not IsDBNull(propComissaoParc.DefaultView.Fields("NumParcel_pcp").Value) Then objComissaoParcApi.NumeroParcela = propComissaoParc.DefaultView.Fields("NumParcel_pcp").Value
                If Not IsDBNull(propComissaoParc.DefaultView.Fields("NumPcs_pcp").Value) Then objComissaoParcApi.NumComissaoParc = propComissaoParc.DefaultView.Fields("NumPcs_pcp").Value
                If Not IsDBNull(propComissaoParc.DefaultView.Fields("PorcentRec_pcp").Value) Then objComissaoParcApi.porcentagemRecebimento = propComissaoParc.DefaultView.Fields("PorcentRec_pcp").Value
                If Not IsDBNull(propComissaoParc.DefaultView.Fields("PorcentParcCom_pcp").Value) Then objComissaoParcApi.porcentualComissao = propComissaoParc.DefaultView.Fields("PorcentParcCom_pcp").Value
                ' Unlike the other columns, this one is passed through Integer.Parse, so the value
                ' is turned into text and parsed: a stored "2" or 2 gives 2, while non-numeric
                ' text throws FormatException.
                If Not IsDBNull(propComissaoParc.DefaultView.Fields("FormaLiberacao_pcp").Value) Then objComissaoParcApi.FormaLiberacao = Integer.Parse(propComissaoParc.DefaultView.Fields("FormaLiberacao_pcp").Value)
                If Not IsDBNull(propComissaoParc.DefaultView.Fields("NumParcelaProposta_pcp").Value) Then objComissaoParcApi.NumeroParcelaProposta = propComissaoParc.DefaultView.Fields("NumParcelaProposta_pcp").Value
                If Not IsDBNull(propComissaoParc.DefaultView.Fields("TipoPar_pcp").Value) Then objComissaoParcApi.TipoParcela = propComissaoParc.DefaultView.Fields("TipoPar_pcp").Value
                If Not IsDBNull(propComissaoParc.DefaultView.Fields("CodigoStatusEscritura_pcp").Value) Then objComissaoParcApi.CodigoStatusescritura = propComissaoParc.DefaultView.Fields("CodigoStatusEscritura_pcp").Value
                ' A row whose columns are all null still adds a model, with every property at its
                ' default, so the list count always equals the number of rows read.
                listaComissaoParc.Add(objComissaoParcApi)
                ' Without this step EOF would never become true and the loop would never end.
                propComissaoParc.MoveNext()
            Loop
            ' When the cursor starts at EOF, the result is an empty list, never Nothing.
            Return listaComissaoParc
        End Function

        ''' <summary>
        ''' Maps each remaining indexer-plan row to a model holding the adjustment date, the index
        ''' group and the indexer code, following the same cursor pattern as the commission helper.
        ''' </summary>
        Private Function PreencherDadosPlanoIndexProposta(propPlanoIndx As Talledex.UAU.Repositorio.PropostaPlanoIndexador) As List(Of Models.Proposta.propostaPlanoIndex)
            Dim listaPlanoIndx = New List(Of Models.Proposta.propostaPlanoIndex)
            Dim objPlanoIndxApi As Models.Proposta.propostaPlanoIndex
            Do While Not propPlanoIndx.DefaultView.EOF
                objPlanoIndxApi = New Models.Proposta.propostaPlanoIndex()
                If Not IsDBNull(propPlanoIndx.DefaultView.Fields("Data_ppi").Value) Then objPlanoIndxApi.dataReajuste = propPlanoIndx.DefaultView.Fields("Data_ppi").Value
                If Not IsDBNull(propPlanoIndx.DefaultView.Fields("GrupoIdx_ppi").Value) Then objPlanoIndxApi.numGrupoPlanoIdx = propPlanoIndx.DefaultView.Fields("GrupoIdx_ppi").Value
                If Not IsDBNull(propPlanoIndx.DefaultView.Fields("CodIdx_ppi").Value) Then objPlanoIndxApi.codigoPlanoIndexador = propPlanoIndx.DefaultView.Fields("CodIdx_ppi").Value
                listaPlanoIndx.Add(objPlanoIndxApi)
                ' Moves to the next row; after the loop the cursor rests at EOF.
                propPlanoIndx.MoveNext()
            Loop
            Return listaPlanoIndx
        End Function

        ''' <summary>
        ''' Maps each remaining insurance row to a model that records the insurance type, rate,
        ''' value, CAP and registration date and user.
        ''' </summary>
        Private Function PreencherDadosSeguroProposta(propSeguro As Talledex.UAU.Repositorio.PropostaVendaSeguro) As List(Of Models.Proposta.propostaSeguro)
            Dim listaSeguro = New List(Of Models.Proposta.propostaSeguro)
            Dim objSeguroApi As Models.Proposta.propostaSeguro
            Do While Not propSeguro.DefaultView.EOF
                objSeguroApi = New Models.Proposta.propostaSeguro()
                If Not IsDBNull(propSeguro.DefaultView.Fields("Tipo_pvseg").Value) Then objSeguroApi.tipoSeguro = propSeguro.DefaultView.Fields("Tipo_pvseg").Value
                If Not IsDBNull(propSeguro.DefaultView.Fields("PorTaxa_pvseg").Value) Then objSeguroApi.porTaxa = propSeguro.DefaultView.Fields("PorTaxa_pvseg").Value
                If Not IsDBNull(propSeguro.DefaultView.Fields("Valor_pvseg").Value) Then objSeguroApi.valor = propSeguro.DefaultView.Fields("Valor_pvseg").Value
                If Not IsDBNull(propSeguro.DefaultView.Fields("Cap_pvseg").Value) Then objSeguroApi.cap = propSeguro.DefaultView.Fields("Cap_pvseg").Value
                If Not IsDBNull(propSeguro.DefaultView.Fields("DataCad_pvseg").Value) Then objSeguroApi.dataCadastro = propSeguro.DefaultView.Fields("DataCad_pvseg").Value
                If Not IsDBNull(propSeguro.DefaultView.Fields("UsrCad_pvseg").Value) Then objSeguroApi.usuarioCadastro = propSeguro.DefaultView.Fields("UsrCad_pvseg").Value
                listaSeguro.Add(objSeguroApi)
                ' Advancing here is what ends the loop, just as in the other list helpers.
                propSeguro.MoveNext()
            Loop
            Return listaSeguro
        End Function

        ''' <summary>
        ''' Produces one model per remaining CAP row, with only its type number and CAP code filled
        ''' in.
        ''' </summary>
        Private Function PreencherDadosCAPProposta(propCap As Talledex.UAU.Repositorio.PropostaCAP) As List(Of Models.Proposta.capProposta)
            Dim listaCap = New List(Of Models.Proposta.capProposta)
            Dim objCapApi As Models.Proposta.capProposta
            Do While Not propCap.DefaultView.EOF
                objCapApi = New Models.Proposta.capProposta()
                If Not IsDBNull(propCap.DefaultView.Fields("NumTipoCap_pcap").Value) Then objCapApi.tipoCap = propCap.DefaultView.Fields("NumTipoCap_pcap").Value
                If Not IsDBNull(propCap.DefaultView.Fields("CAP_pcap").Value) Then objCapApi.codigoCAP = propCap.DefaultView.Fields("CAP_pcap").Value
                listaCap.Add(objCapApi)
                propCap.MoveNext()
            Loop
            Return listaCap
        End Function

        ''' <summary>
        ''' Reads at most one row: the retention ceiling is taken from the current row, and the
        ''' cursor is left where it is, so repeated calls return the same value.
        ''' </summary>
        Private Function PreencherDadosCustasProposta(propCustas As Talledex.UAU.Repositorio.PropostaCustasRetencao) As Models.Proposta.CustasRetencaoProposta
            Dim custasProposta = New Models.Proposta.CustasRetencaoProposta
            ' With no row available, the method returns a new model whose retention value stays at
            ' its default instead of returning Nothing.
            If Not propCustas.DefaultView.EOF Then
                If Not IsDBNull(propCustas.DefaultView.Fields("ValMaximo_pcr").Value) Then custasProposta.valorRetencao = propCustas.DefaultView.Fields("ValMaximo_pcr").Value
            End If
            Return custasProposta
        End Function

        ''' <summary>
        ''' Builds one model per remaining retention-installment row, carrying the installment
        ''' number, due date, retained amount, the two charge flags and the transfer CAP.
        ''' </summary>
        Private Function PreencherDadosCustasParcProposta(propCustasRetParc As Talledex.UAU.Repositorio.PropostaCustasRetencaoParcela) As List(Of Models.Proposta.PropostaCustasRetencaoParc)
            Dim listaCustasParc = New List(Of Models.Proposta.PropostaCustasRetencaoParc)
            Dim objCustasApi As Models.Proposta.PropostaCustasRetencaoParc
            Do While Not propCustasRetParc.DefaultView.EOF
                objCustasApi = New Models.Proposta.PropostaCustasRetencaoParc()
                If Not IsDBNull(propCustasRetParc.DefaultView.Fields("NumParc_pcrp").Value) Then objCustasApi.NumParcela = propCustasRetParc.DefaultView.Fields("NumParc_pcrp").Value
                If Not IsDBNull(propCustasRetParc.DefaultView.Fields("DataVenc_pcrp").Value) Then objCustasApi.dataVencimento = propCustasRetParc.DefaultView.Fields("DataVenc_pcrp").Value
                If Not IsDBNull(propCustasRetParc.DefaultView.Fields("ValRetencao_pcrp").Value) Then objCustasApi.valorRetencao = propCustasRetParc.DefaultView.Fields("ValRetencao_pcrp").Value
                ' The two charge flags are copied as stored and converted implicitly, so the
                ' property type decides how the column value is read.
                If Not IsDBNull(propCustasRetParc.DefaultView.Fields("CobrarTxAdm_pcrp").Value) Then objCustasApi.cobrarTaxaAdm = propCustasRetParc.DefaultView.Fields("CobrarTxAdm_pcrp").Value
                If Not IsDBNull(propCustasRetParc.DefaultView.Fields("CobrarCPMF_pcrp").Value) Then objCustasApi.CobrarCPMF = propCustasRetParc.DefaultView.Fields("CobrarCPMF_pcrp").Value
                If Not IsDBNull(propCustasRetParc.DefaultView.Fields("CapRepasse_pcrp").Value) Then objCustasApi.codigoCap = propCustasRetParc.DefaultView.Fields("CapRepasse_pcrp").Value
                listaCustasParc.Add(objCustasApi)
                propCustasRetParc.MoveNext()
            Loop
            ' The result is empty, not Nothing, when no rows remain.
            Return listaCustasParc
        End Function

        ''' <summary>
        ''' Fills one shopping-lease model from the current row only; later rows, if any, are
        ''' ignored, and the cursor does not move.
        ''' </summary>
        Private Function PreencherDadosShoppingroposta(propShopping As Talledex.UAU.Repositorio.PropostaShopping) As Models.Proposta.shoppingProposta
            Dim shoppingProposta As New Models.Proposta.shoppingProposta()
            ' An empty recordset yields a model with every property at its default, so callers
            ' always receive an object.
            If Not propShopping.DefaultView.EOF Then
                If Not IsDBNull(propShopping.DefaultView.Fields("CodAtividade_psh").Value) Then shoppingProposta.codigoAtividade = propShopping.DefaultView.Fields("CodAtividade_psh").Value
                If Not IsDBNull(propShopping.DefaultView.Fields("ContratoCto_psh").Value) Then shoppingProposta.tipoContrato = propShopping.DefaultView.Fields("ContratoCto_psh").Value
                If Not IsDBNull(propShopping.DefaultView.Fields("BaseAluguelPercentual_psh").Value) Then shoppingProposta.basePercentualAluguel = propShopping.DefaultView.Fields("BaseAluguelPercentual_psh").Value
                If Not IsDBNull(propShopping.DefaultView.Fields("Area_psh").Value) Then shoppingProposta.area = propShopping.DefaultView.Fields("Area_psh").Value
                If Not IsDBNull(propShopping.DefaultView.Fields("Frente_psh").Value) Then shoppingProposta.frente = propShopping.DefaultView.Fields("Frente_psh").Value
                If Not IsDBNull(propShopping.DefaultView.Fields("Profundidade_psh").Value) Then shoppingProposta.profundidade = propShopping.DefaultView.Fields("Profundidade_psh").Value
                If Not IsDBNull(propShopping.DefaultView.Fields("NumLocal_psh").Value) Then shoppingProposta.numLocal = propShopping.DefaultView.Fields("NumLocal_psh").Value
                If Not IsDBNull(propShopping.DefaultView.Fields("AluguelPercent_psh").Value) Then shoppingProposta.percententualAluguel = propShopping.DefaultView.Fields("AluguelPercent_psh").Value
                If Not IsDBNull(propShopping.DefaultView.Fields("TipoReceitaInformada_psh").Value) Then shoppingProposta.ReceitaInformada = propShopping.DefaultView.Fields("TipoReceitaInformada_psh").Value
                ' This is the last optional column; any column left null keeps the model's
                ' default, so callers cannot tell a stored zero from a missing value by the model
                ' alone.
                If Not IsDBNull(propShopping.DefaultView.Fields("ValPercenFPP_psh").Value) Then shoppingProposta.PercentualFPP = propShopping.DefaultView.Fields("ValPercenFPP_psh").Value

            End If
            Return shoppingProposta
        End Function

    End Class

End Namespace
