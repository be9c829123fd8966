Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.Classes
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios

''' <summary>
''' data de criação: 01/01/18
''' Comentário da classe: Classe que ira buscar os descontos e cálculos referentes aos itens correntes do contrato e medição.
''' </summary>
<ComClass()>
Public Class DescontosContrato
    'é responsável por alimentar a tela de descontos do item corrente,na tela de medição(lupinha) e diminuir dos descontos do contrato qnd forem menores
    Dim repDescCont As DescItensContrato = New DescItensContrato 'objeto de repositório, usado para receber as consultas da base
    Dim gerCodigoServ As New GerCodigoServicos 'ojbt da comp, serve para acessar os métodos da comp
    Dim gerContrato As New GerContratos
    ''' <summary>
    ''' Filled by GerarListaDeDescontos and read by the grouping and total methods. Nothing here
    ''' clears it, so repeated calls on one instance append to the earlier entries.
    ''' </summary>
    Dim listDescontosContrato As New List(Of DescontosContratoInfo)
    Dim listDescontosMedicao As New List(Of DescontosMedicaoInfo)
    Dim listaDescontosContValue As DescontosContratoInfo()
    Dim listaFiltradaDescontosContValue As DescontosContratoInfo()
    Dim listaDescontosMedicao As DescontosMedicaoInfo()

    ''' <summary>
    ''' data de criação: 02/01/18
    ''' Comentário da Propriedade: Propriedades que recebem os totais de taxa dos descontos do contrato
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private _TotalValorFixo As Double = 0
    Private _TotalTaxa As Double = 0
    ''' <summary>
    ''' Set by CalcularTotalTaxaDescontoContrato for one item at a time.
    ''' </summary>
    Public Property TotalTaxa As Double
        Get
            Return _TotalTaxa
        End Get
        Set(value As Double)
            _TotalTaxa = value
        End Set
    End Property

    Public Property TotalValorFixo As Double
        Get
            Return _TotalValorFixo
        End Get
        Set(value As Double)
            _TotalValorFixo = value
        End Set
    End Property

    Public ReadOnly Property ListaFiltradaDescontosContrato As DescontosContratoInfo()
        Get
            Return listaFiltradaDescontosContValue
        End Get
    End Property

    Public ReadOnly Property ListaDescontosContrato As DescontosContratoInfo()
        Get
            Return listaDescontosContValue
        End Get
    End Property


    ''' <summary>
    ''' Data de Criação: 15/01/2018
    ''' Comentário do método: metodo que busca a lista com os descontos/impostos de um determinado contrato,medição
    ''' </summary>
    ''' <param name="empresa">empresa corrente</param>
    ''' <param name="contrato">contrato corrente</param>
    ''' <param name="medicao">medição corrente</param>
    ''' <param name="calcularDescMedMunicipioCsf">Calcular impostos de serviço ISSQN ,cód. serviço fiscal, de acordo com o código informado na medição </param>
    ''' <remarks>retorna listaDesconto,variável que recebe os objetos encontrados no bd</remarks>
    Public Sub GerarListaDeDescontos(empresa As Short, contrato As Integer, Optional medicao As Integer = 0, Optional calcularDescMedMunicipioCsf As Boolean = True)
        Try
            'Se já existe uma medição então eu busco as informações do contratoxmedição,se não existe então eu pego os dados do contrato
            If medicao <> 0 Then
                repDescCont = gerContrato.ConsultarDescontosMedicao(empresa, contrato, medicao)
            Else
                repDescCont = gerContrato.ConsultarDescontoContrato(empresa, contrato, 0)
            End If


            ' Contract or measurement discounts are tagged with origin 2, and the fiscal
            ' service code taxes with origin 0. The grouping method tells them apart by this
            ' tag.
            PreencherListaDescontos(repDescCont, 2) 'preenche a lista passando o obj
            repDescCont = gerCodigoServ.ConsultarCodigoImposto(empresa, contrato, medicao) 'consulta os cód.serv.fiscal que foram utilizados na entrada de nota referente ao contrato corrente
            ' With the flag off, 0 is passed, so the service code comes from the supplier's
            ' municipality instead of the one stored on the measurement.
            PreencherListaDescontos(repDescCont, 0, If(calcularDescMedMunicipioCsf, medicao, CInt(0))) 'insere na nova lista do tipo DescontosContratoInfo os desc/imposto dos cód.serv.fiscal que foram utilizados na entrada de nota referente ao contrato corrente
            listaDescontosContValue = listDescontosContrato.OrderBy(Function(item) item.ItemDescI).ToArray
        Catch ex As Exception 'se ocorrer algum erro no processamento ,exibe o erro
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Adds the registered tax type, which is used to match rows against the supplier's
    ''' withholding types.
    ''' </summary>
    Public Class infoDescontosContrato
        Inherits DescontosContratoInfo

        Public Overridable Property tipoDescontoCad As Integer
    End Class

    ''' <summary>
    ''' Data de Criação: 15/01/2018
    ''' Comentário do método: preenche a lista com os desontos/impostos de um determinado contrato,medição
    ''' </summary>
    ''' <param name="repDesconto">objeto corrente</param>
    ''' <param name="origem">origem dos descontos</param>
    Private Sub PreencherListaDescontos(repDesconto As DescItensContrato, origem As Byte, Optional medicao As Integer = 0)   'preenche a lista,pode ser descontos do contrato ou impostos relacionados ao cod.serv.fiscal que foram incluidos no contasXpagar
        Dim gerCodigoServ As GerCodigoServicos = New GerCodigoServicos
        Dim Desconto As DescontosContratoInfo
        Dim codigosComProgramas As List(Of ImpostoPorPessoa) = New List(Of ImpostoPorPessoa)
        Dim listDesconto As List(Of infoDescontosContrato) = New List(Of infoDescontosContrato) 'let temporária
        Dim codCsf As Integer
        Dim i As Integer
        Dim GerPessoas As GerPessoas = New GerPessoas
        Dim GerContratos As GerContratos = New GerContratos
        Dim Municipio As Integer
        Dim listAliquotaImp As List(Of AliquotaImpostoCodigoServicoFiscal) = New List(Of AliquotaImpostoCodigoServicoFiscal)
        Dim aliquotaImp As AliquotaImpostoCodigoServicoFiscal = New AliquotaImpostoCodigoServicoFiscal
        Dim listCodCsfAlqImp As New Dictionary(Of String, Integer)
        Dim repContratos As Contratos = New Contratos
        Dim tipoPessoa As Byte
        Dim repMedicao As Medicoes = New Medicoes
        Dim GerMedicao = New GerMedicao
        Try
            ' An empty result leaves the instance list untouched.
            If (repDesconto.RowCount = 0) Then Exit Sub 'se não tem nada encontrado sai

            codigosComProgramas = MontarListaTipoImposto(repDesconto.GetColumn("CodPes_cont"))

            ' Null columns default to 0 or "". Value, creation date and the other unchecked
            ' columns must not be null, and the date is parsed with the current culture.
            listDesconto = (From desc As DataRow In repDesconto.GetDataSet().Tables(0)
                            Select New infoDescontosContrato With
                            {.Empresa = desc("Empresa_descI"),
                                                       .Contrato = desc("Contrato_descI"),
                                                       .ItemDescI = desc("Item_descI"),
                                                       .DescrItens = desc("Descr_Itens"),
                                                       .Taxa = If(IsDBNull(desc("Taxa_descI")), 0, desc("Taxa_descI")),
                                                       .ValorFixo = desc("Valor_descI"),
                                                       .DtCriacao = DateTime.Parse(desc("DtCriacao_descI")),
                                                       .QuemDescI = desc("Quem_descI"),
                                                       .CodigoDesconto = desc("Cod_descI"),
                                                       .DescricaoDesconto = desc("Descr_descCon"),
                                                       .TipoImposto = desc("TipoImposto"),
                                                       .ServItens = If(IsDBNull(desc("Serv_itens")), "", desc("Serv_itens")),
                                                       .Cap = If(IsDBNull(desc("CAp_DescI")), "", desc("CAp_DescI")),
                                                       .ItemProcesso = If(IsDBNull(desc("ItemProc_descI")), "", desc("ItemProc_descI")),
                                                       .CodFornecedor = If(IsDBNull(desc("Forn_descI")), 0, desc("Forn_descI")),
                                                       .DescrFornecedor = If(IsDBNull(desc("DescrFornecedor")), "", desc("DescrFornecedor")),
                                                       .FornecedorContrato = If(IsDBNull(desc("CodPes_cont")), 0, desc("CodPes_cont")),
                                                       .DescrFornContrato = If(IsDBNull(desc("DescrFornContrato")), "", desc("DescrFornContrato")),
                                                       .ChqNominal = If(IsDBNull(desc("ChqNominal_DescI")), "", desc("ChqNominal_DescI")),
                                                       .VencimentoDesconto = If(IsDBNull(desc("Venc_DescI")), "", desc("Venc_DescI")),
                                                       .CodigoCmf = If(IsDBNull(desc("CodigoCmf_DescI")), "", desc("CodigoCmf_DescI")),
                                                       .GeraTributoRetencaoDescCon = If(IsDBNull(desc("GeraTributoSobreRetencao_DescCon")), 0, desc("GeraTributoSobreRetencao_DescCon")),
                                                       .HistLancPago = If(IsDBNull(desc("HistLancPago_descCon")), "", desc("HistLancPago_descCon")),
                                                       .HistLancPagar = If(IsDBNull(desc("HistLanc_DescCon")), "", desc("HistLanc_DescCon")),
                                                       .NumImposto = If(IsDBNull(desc("NumImp_DescCon")), 0, desc("NumImp_DescCon")),
                                                       .TipoPagto = If(IsDBNull(desc("TipoPgto_DescCon")), 0, desc("TipoPgto_DescCon")),
                                                       .FornProcPrincipal = If(IsDBNull(desc("FornProcPrincipal_DescI")), 0, desc("FornProcPrincipal_DescI")),
                                                       .CodCsf = If(IsDBNull(desc("CodigoServFiscal")), 0, desc("CodigoServFiscal")),
                                                       .TipoDesconto = If(IsDBNull(desc("Tipo_DescCon")), 0, desc("Tipo_DescCon")),
                                                       .CodigoImp = If(IsDBNull(desc("CodImposto")), "", desc("CodImposto")),
                                                       .tipoDescontoCad = If(IsDBNull(desc("tipoImpostoCad")), 0, desc("tipoImpostoCad")),
                                                       .NumCid = If(IsDBNull(desc("NumCid")), 0, desc("NumCid")),
                                                       .TipoOrigem = If(IsDBNull(desc("tipoOrigem_DescM")), 0, desc("tipoOrigem_DescM")),
                                                       .OrigemDesconto = origem
                                                      }).ToList()

            ' Rates are recomputed only when some row carries a fiscal service code. Otherwise
            ' the rows are added with the rates read from the database.
            If (listDesconto.FindIndex(Function(x) x.CodCsf > 0) > -1) Then

                Dim arr1 As Integer() = {7, 8, 9}

                ' Keeps rows whose tipoDescontoCad matches a withholding type enabled for the
                ' supplier, plus types 7, 8 and 9, which are kept whatever the settings. A row
                ' joined to more than one entry (tipo 0 and 1 together) comes back repeated,
                ' and Union collapses those repeats.
                listDesconto = listDesconto.Join(codigosComProgramas, Function(desc) desc.tipoDescontoCad, Function(imp) imp.tipo, Function(desc, imp) desc).Union _
                (
                    listDesconto.Where(Function(desc) arr1.Contains(desc.tipoDescontoCad)).Select(Function(desc) desc)
                ).Distinct.ToList

                ' If no row survives the withholding filter, nothing at all is added to the
                ' list.
                If listDesconto.Count = 0 Then Exit Sub

                tipoPessoa = GerPessoas.ConsultarTipoPessoa(repDesconto.GetColumn("CodPes_cont"))
                ' If the supplier's address has no readable city number, TryParse leaves
                ' Municipio at 0.
                Int32.TryParse(GerPessoas.ConsultarEnderecoPorPessoaETipo(listDesconto.Item(0).FornecedorContrato, 0).GetInfoData.GetValueColumn("NumCid_pend"), Municipio)

                GerContratos.ConsultarContratoPorEmpresaContrato(listDesconto.Item(0).Empresa, listDesconto.Item(0).Contrato)

                For Each desc As infoDescontosContrato In listDesconto
                    'filtrar lista de contrato existente e somar adicionar taxa
                    i = listDescontosContrato.FindIndex(Function(x) x.TipoDesconto = desc.TipoDesconto And x.ItemDescI = desc.ItemDescI And x.OrigemDesconto = desc.OrigemDesconto)
                    ' The rate configuration is cached per fiscal service code, so each code
                    ' is looked up only once per call.
                    If listCodCsfAlqImp.ContainsKey(desc.CodCsf) = False Then
                        Dim codigoservatendimento As String

                        ' Without a measurement the fiscal code is looked up by the supplier's
                        ' municipality. With a measurement codCsf is never set here and stays
                        ' 0 for the whole call.
                        If medicao = 0 Then
                            codCsf = Municipio
                            codigoservatendimento = gerCodigoServ.BuscarCodigoServicoFiscalPrefeituraPorNumeroServico(desc.CodCsf, codCsf)
                        Else
                            repMedicao = GerMedicao.ConsultarCodigoServicoMunicipioMedicao(desc.Empresa, desc.Contrato, medicao)
                            ' Concatenating with "" turns a null column into text, so both
                            ' null and empty count as having no municipal service code.
                            If repMedicao.RowCount > 0 AndAlso repMedicao.GetColumn("CodServicoNFSe_med") & "" <> "" Then
                                codigoservatendimento = repMedicao.GetColumn("CodServicoNFSe_med")
                            Else
                                codigoservatendimento = String.Empty
                            End If
                        End If

                        aliquotaImp = gerCodigoServ.BuscaConfiguracaoImpostosCodigoServicoFiscal(desc.Empresa, desc.FornecedorContrato, desc.CodCsf, Municipio, codCsf, TipoNotaFiscais.EntradaESaida, tipoPessoa, "", codigoservatendimento)

                        listAliquotaImp.Add(aliquotaImp)
                        ' Stores the position of the configuration just added, or of an equal
                        ' earlier one, which the rate lookups below read.
                        listCodCsfAlqImp.Add(desc.CodCsf, listAliquotaImp.FindIndex(Function(x) x.Equals(aliquotaImp)))

                        ' Writes the resolved municipal service code back to the measurement.
                        ' This runs once for each new fiscal service code found while the list
                        ' is being built.
                        If medicao > 0 AndAlso String.IsNullOrEmpty(aliquotaImp.CodServico_csfp) = False Then
                            GerMedicao.AtualizarCodigoServicoMedicao(desc.Empresa, desc.Contrato, medicao, aliquotaImp.CodServico_csfp)
                        End If

                    End If

                    If i = -1 Then
                        Desconto = New DescontosContratoInfo
                        Desconto = gerCodigoServ.BuscarTaxasImpostos(desc, listAliquotaImp(listCodCsfAlqImp.Item(desc.CodCsf)), Municipio, codCsf, tipoPessoa, 0)
                        listDescontosContrato.Add(Desconto)
                    Else
                        listDescontosContrato(i).Taxa += gerCodigoServ.BuscarTaxasImpostos(desc, listAliquotaImp(listCodCsfAlqImp.Item(desc.CodCsf)), Municipio, codCsf, tipoPessoa, 0).Taxa
                    End If
                Next
            Else
                ' Rows are added as they are, with no withholding filter and no rate lookup.
                listDescontosContrato.AddRange(listDesconto)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Data de Criação: 15/08/2022
    ''' </summary>
    ''' <param name="Item">item do contrato</param>
    ''' <remarks>Processa e traz os descontos especificos para o item informado</remarks>
    Public Sub FiltrarListaDeDescontosPorItem(Item As Integer, ValorItemServico As Double)
        Try
            Dim listaFiltrada As List(Of DescontosContratoInfo)
            Dim Desconto As DescontosContratoInfo = New DescontosContratoInfo
            Dim gerCodigoServ As GerCodigoServicos = New GerCodigoServicos
            ' Needs GerarListaDeDescontos to have run first, because the Where fails while the
            ' array is still Nothing.
            Dim queryLista As IEnumerable(Of DescontosContratoInfo) = listaDescontosContValue.Where(Function(lista) lista.ItemDescI = Item) _
                .Select(Function(lista) lista)

            listaFiltrada = queryLista.ToList()
            For Each Desconto In listaFiltrada
                If Desconto.CodCsf > 0 Then
                    ' TipoDesconto is matched as text against one character, so only types 1
                    ' and 5 get their rate looked up again with the item's service value.
                    If Desconto.TipoDesconto Like "[15]" Then
                        Desconto = gerCodigoServ.BuscarTaxasImpostos(Desconto.Empresa, Desconto.Contrato, Desconto.FornecedorContrato, Desconto.CodCsf, Desconto, Desconto.TipoDesconto, ValorItemServico)
                    End If
                    ' Withholding below the minimum for the discount code is dropped. For
                    ' example 1000 * 1.5 / 100 = 15 is checked against that minimum. The
                    ' filtered list holds the same instances as ListaDescontosContrato, so
                    ' zeroing a rate also changes it there while Desconto is still the list's
                    ' object.
                    If gerCodigoServ.VerificarDescontoMaiorValorMinimoRetencao(Desconto.Empresa, Desconto.CodigoDesconto, ValorItemServico * (Desconto.Taxa / 100)) = False Then
                        Desconto.Taxa = 0
                    End If
                End If


            Next
            listaFiltradaDescontosContValue = listaFiltrada.ToArray

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' tipo holds a withholding type code compared with tipoDescontoCad.
    ''' </summary>
    Public Structure ImpostoPorPessoa
        Public tipo As Integer
    End Structure

    ''' <summary>
    ''' Data de Criação: 13/05/2022
    ''' Comentário do método: traz os descontos ao informar a empresa,contrato e medicao de acordo com a origem medição 
    ''' </summary>
    ''' <param name="Empresa">empresa corrente</param>
    ''' <param name="Contrato">Contrato corrente</param>
    ''' <param name="Medicao">medicao corrente</param>
    ''' <remarks>processa o valor dos descontos de acordo com o tipo de desconto agrupando item</remarks>
    Public Sub RetornarDescontoComValorAgrupadoPorTipoDesc(Empresa As Integer, Contrato As Integer, Medicao As Integer, Optional tipoServMat As Byte = 9, Optional itensCont As String = "")
        Dim GerMedicao As GerMedicao = New GerMedicao
        Dim listaComValorAgupado As New List(Of DescontosContratoInfo)
        Dim j, k As Integer
        Dim utilitarios As CopiarObjetoUtil
        Dim valorAgrupado As Double
        Try
            Dim i As Integer
            listDescontosMedicao = (From descontos As DataRow In GerMedicao.ConsultarDescMedicaoPorEmpresaContratoEMedicao(Empresa, Contrato, Medicao, tipoServMat, itensCont).GetDataSet().Tables(0)
                                    Select New DescontosMedicaoInfo With
                                    {.Empresa_DescM = descontos("Empresa_DescM"),
                                                               .Contrato_DescM = descontos("Contrato_DescM"),
                                                               .CodMed_DescM = descontos("CodMed_DescM"),
                                                               .CodDescI_DescM = descontos("CodDescI_DescM").ToString,
                                                               .Item_descM = descontos("Item_DescM"),
                                                               .Taxa_DescI = descontos("Taxa_DescI"),
                                                               .TaxaDescI_DescM = descontos("TaxaDescI_DescM"),
                                                               .Valor_DescI = descontos("Valor_DescI"),
                                                               .Valor_DescM = descontos("Valor_DescM"),
                                                               .GeraTributoSobreRetencao_DescCon = descontos("GeraTributoSobreRetencao_DescCon"),
                                                               .TipoOrigem_DescM = descontos("TipoOrigem_DescM"),
                                                               .Tipo_DescCon = If(descontos("Tipo_DescCon") Is DBNull.Value, 0, descontos("Tipo_DescCon"))}).ToList


            Dim taxaVariavel As String = String.Empty
            Dim taxaFixa As Double
            utilitarios = New CopiarObjetoUtil
            'como pode nessa função ter descontos manuais dos items, inserir descontos da medição na lista de todos os itens do contrato e o inverso também 
            'pode ocorrer, porém os dois não estariam batendo, logo, pela taxa variável da tela de descontos da medição, eu preciso inserir na lista do contrato antes!
            'Ao gerar novos totalizadores (descontos) no contrato que existe na medição, os mesmo totalizadores do contrato são setados com o valor 0 para 
            'não gerarem desconto nos itens nessa medição e nem nas próximas. 
            If listDescontosMedicao.Count = 0 OrElse listDescontosContrato.Count = 0 Then
                listaFiltradaDescontosContValue = listaComValorAgupado.Distinct.ToArray
                Exit Sub
            End If

            ' Holds the entries tagged with origin "2", meaning those loaded from the contract
            ' or measurement discounts rather than from service codes.
            Dim listaSemAlteracao = listDescontosContrato.Where(Function(lista) lista.OrigemDesconto.Equals("2")).Select(Function(lista) lista).Distinct.ToList
            Dim somaBases As Double
            Dim somaTaxas As Double

            For i = 0 To listDescontosContrato.Count() - 1

                'coloquei essa verificação aqui, onde eu vou buscar na medição todos os itens que tem alguma verba de desconto 
                'de tipo de desconto e tenham alterações manuais de taxas, quando encontrar eu insiro aquele item na lista, que antes estava com a quantidade diferente
                'para que não pegassem valores de contrato que não possuía
                If listDescontosMedicao.FindIndex(Function(x) x.Item_descM = listDescontosContrato(i).ItemDescI) <> -1 Then

                    ' Entries are grouped by discount code. The first contract entry with a
                    ' code is added as the same object, not a copy.
                    j = listaComValorAgupado.FindIndex(Function(x) x.CodigoDesconto = listDescontosContrato(i).CodigoDesconto)

                    If j = -1 Then
                        listaComValorAgupado.Add(listDescontosContrato(i))
                        j = listaComValorAgupado.Count - 1
                    End If

                    ' Takes this path when the item has a measured type 2 discount of origin 0
                    ' that generates tax on withholding, and the contract entry is not from
                    ' origin 2. The Group By count only tests that such a row exists.
                    If (From lista In listDescontosMedicao
                        Where lista.Tipo_DescCon = 2 AndAlso lista.GeraTributoSobreRetencao_DescCon <> 0 AndAlso lista.Item_descM = listDescontosContrato(i).ItemDescI AndAlso lista.TipoOrigem_DescM = 0
                        Group By lista.CodDescI_DescM Into Count()).Count() <> 0 AndAlso listDescontosContrato(i).OrigemDesconto <> "2" Then
                        'Essa verificação foi feita, pois, caso tenha algum desconto de impostos que gera tributo sobre retenções, precisa fazer é a verificação 
                        'de qual valor está com altrações, para depois calcular o imposto correto, logo, o que não sofreu alteração manual é preciso apurar 
                        'chegar a base pelo valor informado na medição(valor que não alterou manualmente), para poder descobrir o valor correto do imposto, que 
                        'o usuario informou.
                        somaBases = listDescontosMedicao.Where(Function(lista) lista.Taxa_DescI > 0 AndAlso lista.Item_descM = listDescontosContrato(i).ItemDescI AndAlso lista.TipoOrigem_DescM = 0).Select(Function(lista) (lista.Valor_DescM - lista.Valor_DescI) / (lista.Taxa_DescI / 100)).Sum()

                        ' The same base minus the measured value, only for type 2 rows that
                        ' generate tax on withholding. For example 1000 - 25 = 975.
                        somaTaxas = listDescontosMedicao.Where(Function(lista) lista.Taxa_DescI > 0 AndAlso lista.Tipo_DescCon = 2 AndAlso lista.Item_descM = listDescontosContrato(i).ItemDescI AndAlso lista.GeraTributoSobreRetencao_DescCon <> 0 AndAlso lista.TipoOrigem_DescM = 0).Select(Function(lista) (lista.Valor_DescM - lista.Valor_DescI) / (lista.Taxa_DescI / 100) - lista.Valor_DescM).Sum()

                        ' Adds the measurement rate times that amount. For example 5% of 975
                        ' gives 48.75. The += adds onto the contract entry's own object, so
                        ' repeated calls keep growing ValorImposto.
                        listaComValorAgupado(j).ValorImposto += listDescontosMedicao.Where(Function(lista) lista.Empresa_DescM = Empresa AndAlso lista.Contrato_DescM = Contrato AndAlso lista.CodMed_DescM = Medicao AndAlso lista.Item_descM = listDescontosContrato(i).ItemDescI AndAlso lista.CodDescI_DescM = listDescontosContrato(i).CodigoImp AndAlso lista.TipoOrigem_DescM = listDescontosContrato(i).TipoOrigem).Select(Function(lista) lista.TaxaDescI_DescM / 100).Sum() * somaTaxas
                        taxaVariavel = String.Empty
                        taxaFixa = 0
                        For k = 0 To listaSemAlteracao.Count - 1

                            ' Not applies to the whole comparison, so a copy is added only
                            ' while no entry has the last copied code and rate. After the
                            ' first copy its own code and rate match, so each pass of the
                            ' outer loop adds at most one copy.
                            If Not listaSemAlteracao.Where(Function(list) list.CodigoDesconto = taxaVariavel AndAlso list.Taxa = taxaFixa).Count <> 0 Then
                                listaComValorAgupado.Add(utilitarios.CopiarObjeto(listaSemAlteracao.Item(k)))
                                ' Uses what is left of the base after the amount above. For
                                ' example (1000 - 975) * 5% = 1.25.
                                listaComValorAgupado(listaComValorAgupado.Count - 1).ValorImposto = listDescontosMedicao.Where(Function(lista) lista.Empresa_DescM = Empresa AndAlso lista.Contrato_DescM = Contrato AndAlso lista.CodMed_DescM = Medicao AndAlso lista.Item_descM = listDescontosContrato(i).ItemDescI AndAlso lista.CodDescI_DescM = listDescontosContrato(i).CodigoImp AndAlso lista.TipoOrigem_DescM = listDescontosContrato(i).TipoOrigem).Select(Function(lista) (somaBases - somaTaxas) * (lista.TaxaDescI_DescM / 100)).Sum()

                                listaComValorAgupado(listaComValorAgupado.Count - 1).DescricaoDesconto = listDescontosContrato(i).DescricaoDesconto
                                listaComValorAgupado(listaComValorAgupado.Count - 1).OrigemDesconto = CStr(2)
                                taxaFixa = listaSemAlteracao.Item(k).Taxa
                                taxaVariavel = listaSemAlteracao.Item(k).CodigoDesconto
                            End If
                        Next

                        ' Keeps the rounding remainder so it can be added to the last entry
                        ' after the loop, and the group total then matches the unrounded sum.
                        ' For example 48.755 is stored as 48.76 and -0.005 is carried.
                        valorAgrupado += listaComValorAgupado(j).ValorImposto - MetodosGerais.Round(listaComValorAgupado(j).ValorImposto, 2, MidpointRounding.AwayFromZero)
                        listaComValorAgupado(j).ValorImposto = MetodosGerais.Round(listaComValorAgupado(j).ValorImposto, 2, MidpointRounding.AwayFromZero)
                    Else

                        ' A variável ItemAgupadoPorTaxaFixa e variável como a primeira e a última parcela vai chegar,porém
                        'nesse caso não será usado os itens com alterações manuais de impostos que gerão tributos sobre retenção
                        Dim ItemAgupadoPorTaxaFixa As Double = listDescontosMedicao.Where(Function(lista) lista.Empresa_DescM = Empresa AndAlso lista.Contrato_DescM = Contrato AndAlso lista.CodMed_DescM = Medicao AndAlso lista.Item_descM = listDescontosContrato(i).ItemDescI AndAlso lista.CodDescI_DescM = listDescontosContrato(i).CodigoImp AndAlso lista.TipoOrigem_DescM = listDescontosContrato(i).TipoOrigem).Select(Function(lista) lista.Valor_DescM).Sum()

                        valorAgrupado += ItemAgupadoPorTaxaFixa - MetodosGerais.Round(ItemAgupadoPorTaxaFixa, 2, MidpointRounding.AwayFromZero)
                        listaComValorAgupado(j).ValorImposto += MetodosGerais.Round(ItemAgupadoPorTaxaFixa, 2, MidpointRounding.AwayFromZero)
                    End If
                End If
            Next
            If listaComValorAgupado.Count > 0 Then
                ' All carried remainders land on whichever entry is last, which may be a copy
                ' added for the unchanged discounts.
                listaComValorAgupado.LastOrDefault.ValorImposto += valorAgrupado
            End If
            listaFiltradaDescontosContValue = listaComValorAgupado.Distinct.ToArray

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Data de Criação: 13/05/2022
    ''' Comentário do método: calcula a taxa total dos descontos e valor fixo
    ''' </summary>
    ''' <param name="item">Item</param>
    ''' <remarks>processa a taxa e valor fixo dos taxas de cada desconto dos itens</remarks>
    Public Sub CalcularTotalTaxaDescontoContrato(item As Integer)
        Try
            ' Declared as Object, so count and the group fields are resolved late-bound at
            ' runtime. This depends on Option Strict being off.
            Dim TotalDeTaxas As Object = (From lista In listDescontosContrato
                                          Where lista.ItemDescI = item
                                          Group lista By lista.Empresa Into TotTaxa = Sum(lista.Taxa), TotValorFixo = Sum(lista.ValorFixo)).ToList

            ' If the item has no entries, the totals keep whatever they held before. For
            ' example rates 1.5 and 3 give TotalTaxa 4.5.
            If TotalDeTaxas.count > 0 Then
                TotalTaxa = TotalDeTaxas(0).TotTaxa
                TotalValorFixo = TotalDeTaxas(0).TotValorFixo
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds the withholding types the supplier is configured for: 6 ISS, 0 IR (plus 1 when
    ''' the person type is 1), 2 PIS, 3 COFINS, 4 CSLL and 5 INSS. With no fiscal record the
    ''' list is empty, so only types 7, 8 and 9 survive the filter.
    ''' </summary>
    Public Function MontarListaTipoImposto(CodFornecedor As Integer) As List(Of ImpostoPorPessoa)
        Try
            Dim listaImpostos As List(Of ImpostoPorPessoa) = New List(Of ImpostoPorPessoa)
            Dim repPesFiscal As PesFiscal = New PesFiscal
            Dim GerPessoas As GerPessoas = New GerPessoas
            repPesFiscal = GerPessoas.ConsultarPessoaFiscalPorChave(CodFornecedor)
            Dim tipoPessoa As Byte = GerPessoas.ConsultarTipoPessoa(CodFornecedor)
            If Not IsNothing(repPesFiscal) AndAlso Not repPesFiscal.DefaultView.EOF Then
                ' A null in any of these flags makes CBool throw.
                If CBool(repPesFiscal.DefaultView.Fields("ReterISS_pfis").Value) Then
                    listaImpostos.Add(New ImpostoPorPessoa With {.tipo = 6})
                End If
                If CBool(repPesFiscal.DefaultView.Fields("ReterIR_pfis").Value) Then
                    If tipoPessoa = 1 Then
                        listaImpostos.Add(New ImpostoPorPessoa With {.tipo = 0})
                        listaImpostos.Add(New ImpostoPorPessoa With {.tipo = 1})
                    Else
                        listaImpostos.Add(New ImpostoPorPessoa With {.tipo = 0})
                    End If
                End If
                If CBool(repPesFiscal.DefaultView.Fields("ReterPIS_pfis").Value) Then
                    listaImpostos.Add(New ImpostoPorPessoa With {.tipo = 2})
                End If
                If CBool(repPesFiscal.DefaultView.Fields("ReterCOFINS_pfis").Value) Then
                    listaImpostos.Add(New ImpostoPorPessoa With {.tipo = 3})
                End If
                If CBool(repPesFiscal.DefaultView.Fields("ReterCSLL_pfis").Value) Then
                    listaImpostos.Add(New ImpostoPorPessoa With {.tipo = 4})
                End If
                If CBool(repPesFiscal.DefaultView.Fields("ReterINSS_pfis").Value) Then
                    listaImpostos.Add(New ImpostoPorPessoa With {.tipo = 5})
                End If
            End If
            MontarListaTipoImposto = listaImpostos
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
