' Assembles the data for a contract measurement report. It holds header fields for the contract,
' the measurement, the contracting party, the site and the contracted party, plus the measured
' item rows and two lists of totals: one for the current measurement and one accumulated up to it.
' InicializarRelatorio fills these in a fixed order because later steps read what earlier ones
' stored: contract data feeds the party lookups, item rows feed the subtotals, and the reajuste
' pass fills the discount list that descontosEDeducoes groups. Both lists are then copied into
' DataTables, and the properties expose every result to the report.
Imports UAUADODB

Public Class RelatorioMedicao

#Region "Declarações"

    ''' <summary>
    ''' Repository shared by both item-detail loaders. Each load replaces its current view, and the
    ''' first table of its data set becomes _repItensMedicao, so whichever loader ran last decides
    ''' the rows the report shows and the subtotals sum.
    ''' </summary>
    Private oItensMedicoes As New UAU.Repositorio.Medicoes

    Private _empresa As Integer
    Private _obra As String
    Private _contrato As Integer
    Private _medicao As Integer
    Private _mostrarEstrutura As Boolean
    Private _detalharDescAdiant As Boolean
    ''' <summary>
    ''' Decimal-place settings for quantity and price. InicializarRelatorio replaces this initial
    ''' instance with the contract's configuration, and its Qtde and Preco counts then set the
    ''' NUMERIC scales in the item query and in VerificaSaldoContrato.
    ''' </summary>
    Dim casaDec As New Talledex.UAU.Comp.CasaDecimal

    ''' <summary>
    ''' Format strings built in InicializarRelatorio from the quantity and price decimal counts of
    ''' the contract configuration.
    ''' </summary>
    Private frmQtde As String
    Private frmPreco As String

    ''' <summary>
    ''' Rows of the current-measurement and accumulated totals sections. Rows are only appended or
    ''' updated in place and never cleared, so running InicializarRelatorio a second time on the
    ''' same instance adds every entry again and doubles merged accumulated values.
    ''' </summary>
    Private _listaTotaisMedAtual As New ListaTotaisMedicaoAtual
    Private _listaTotaisMedAcumulada As New ListaTotaisMedicaoAcumulada

    'recebe o calculo dos contratos e suas informações
    Private medicaoContrato As New MedicaoContrato(False, frmPreco)
    ''' <summary>
    ''' Collects the discount items MedicaoContrato produces for each measurement up to the current
    ''' one. CalcularValorReajuste fills it, and descontosEDeducoes groups it by nominal and
    ''' measurement code, so it must be filled before that grouping runs.
    ''' </summary>
    Private _listaDescontosMedicao As New ContratosServicos.Classes.ListaDescontosMedicao

    ''' <summary>
    ''' Code of the party the report is billed to. CarregarDadosContratante overwrites it from the
    ''' contract row (Empresa_cont for contract type 0, EmpFatura_cont otherwise), so a value set
    ''' through the property before initialisation does not survive.
    ''' </summary>
    Private _empresaFat As Integer

    ''' <summary>
    ''' Empty subclasses that only give the current and accumulated lists distinct types; all
    ''' behaviour is inherited from listaTotais.
    ''' </summary>
    Public Class ListaTotaisMedicaoAtual
        Inherits listaTotais
    End Class
    Public Class ListaTotaisMedicaoAcumulada
        Inherits listaTotais
    End Class
    ''' <summary>
    ''' Serves two roles: an instance holding itens acts as the list, and each element of that list
    ''' is another listaTotais used only for its description, value and type. Only the container's
    ''' _Lista is ever filled; the elements' own lists stay empty.
    ''' </summary>
    Public Class listaTotais
        Private _Lista As New List(Of listaTotais)

        Public Property itens As List(Of listaTotais)
            Get
                Return _Lista
            End Get

            Set(ByVal value As List(Of listaTotais))
                _Lista = value
            End Set
        End Property

        Private _descricaoDescMed As String
        Public Property descricaoDescMed As String
            Get
                Return _descricaoDescMed
            End Get

            Set(ByVal value As String)
                _descricaoDescMed = value
            End Set
        End Property

        ''' <summary>
        ''' Amount of the row. The merge loops in descontosEDeducoes, descontosMedicoesMedidas and
        ''' descontosMedicoesAprovadas add to it in place when a later row has the same description.
        ''' </summary>
        Private _valorDesc As Double
        Public Property valorDesc As Double
            Get
                Return _valorDesc
            End Get

            Set(ByVal value As Double)
                _valorDesc = value
            End Set
        End Property

        ''' <summary>
        ''' Row category taken from enTpTotal. The reajuste rows are added with 0, which lies
        ''' outside every category that totalDescontos and totalDescontosAcumulado count.
        ''' </summary>
        Private _tipo As Byte
        Public Property tipo As Byte
            Get
                Return _tipo
            End Get

            Set(ByVal value As Byte)
                _tipo = value
            End Set
        End Property

        ''' <summary>
        ''' Appends a new row without checking for an existing description, so duplicates are
        ''' possible. Callers that want to merge call indice first and add to the found row instead.
        ''' </summary>
        Public Sub Adicionar(ByVal descricao As String, ByVal total As Double, Optional ByVal tipo As Byte = 0)
            Try
                Dim obj As New listaTotais
                obj.descricaoDescMed = descricao
                obj.valorDesc = total
                obj.tipo = tipo
                _Lista.Add(obj)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns the position of the first row whose description equals the given text exactly,
        ''' or -1 when none does. The comparison is a plain string equality, so case and trailing
        ''' spaces must match. The merge loops test for that -1 to decide between updating and
        ''' appending.
        ''' </summary>
        Public Function indice(ByVal descricao As String) As Integer
            Try
                Return _Lista.FindIndex(Function(x) x.descricaoDescMed = descricao)
            Catch ex As Exception
                Throw ex
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Values stored in listaTotais.tipo. descNormal, descVinculado and adiantamento are the three
    ''' categories summed by totalDescontos and totalDescontosAcumulado.
    ''' </summary>
    Private Enum enTpTotal
        descNormal = 1
        descVinculado = 2
        adiantamento = 3
        acrescimo = 4
    End Enum

#End Region

#Region "Proeriedades"

    ''' <summary>
    ''' Leaves every key at its default and loads nothing. A caller must set empresa, obra, contrato
    ''' and medicao and then call InicializarRelatorio. _mostrarEstrutura and _detalharDescAdiant
    ''' have no setters, so on this path they stay False.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Stores the keys and options before InicializarRelatorio, which reads them.
    ''' mostrarEstruturaItensMed is kept in _mostrarEstrutura so that CalcularTotaisMedicao later
    ''' filters the item rows the same way they were loaded.
    ''' </summary>
    Public Sub New(ByVal empresa As Integer, ByVal obra As String, ByVal contrato As Integer, ByVal medicao As Integer, ByVal detalharDescAdiant As Boolean, ByVal mostrarObsContrato As Boolean, ByVal mostrarEstruturaItensMed As Boolean)
        _empresa = empresa
        _obra = obra
        _contrato = contrato
        _medicao = medicao
        _mostrarEstrutura = mostrarEstruturaItensMed
        _detalharDescAdiant = detalharDescAdiant

        InicializarRelatorio(mostrarObsContrato, mostrarEstruturaItensMed)

    End Sub

    ''' <summary>
    ''' Runs the whole load in dependency order. The contract comes first because
    ''' CarregarDadosContratante reads _TipoContrato and the contract row, and
    ''' CarregarDadosContratado uses the person code taken from it. Item rows must exist before
    ''' CalcularTotaisMedicao sums them. CalcularTotaisMedicao must run before descontosEDeducoes
    ''' because its reajuste pass fills _listaDescontosMedicao. The two DataTables are built last so
    ''' they contain every row added before them.
    ''' </summary>
    Public Sub InicializarRelatorio(mostrarObsContrato As Boolean, mostrarEstruturaItensMed As Boolean)
        Dim cont As New Talledex.UAU.Comp.GerContratos
        Dim form As New Talledex.UAU.Comp.FormatarUtil

        ' Reads the MEDS decimal configuration for this company and contract. Every later NUMERIC
        ' cast of quantities and prices uses its Qtde and Preco counts.
        casaDec = cont.ObterCasasDecimaisDoContrato(Comp.GerContratos.TipoConfigCasasDecimais.MEDS, _empresa, _contrato)

        frmQtde = form.FormatarCasasDecQuantidade(casaDec.Qtde)

        frmPreco = form.FormatarCasasDecQuantidade(casaDec.Preco)

        ' CarregarDadosMedicao sets _statusMedicao and the header status texts, while the three
        ' party and site loaders only fill display fields.
        CarregarDadosContrato()
        CarregarDadosMedicao()
        CarregarDadosContratante()
        CarregarDadosObra()
        CarregarDadosContratado()

        ' Chooses between the flat item query and the version that adds the contract structure
        ' rows. Either one replaces _repItensMedicao and the shared repository's view.
        If Not mostrarEstruturaItensMed Then
            RetornarDetalhesItensMedicao(empresa, _contrato, _medicao, casaDec.Qtde, casaDec.Preco)
        Else
            RetornarDetalhesItensMedicaoEstrutura(empresa, _contrato, _medicao, casaDec.Qtde, casaDec.Preco)
        End If

        ' With detail on, the current list gets one advance row per supplier; otherwise it gets a
        ' single Adiantamentos row. Both kinds are typed adiantamento and so count in
        ' totalDescontos.
        If _detalharDescAdiant Then
            ConsultarTotalAdiantamentosPorFornecedor(_empresa, _contrato, _medicao)
        Else
            ConsultarTotalAdiantamentos(_empresa, _contrato, _medicao)
        End If

        ' Adds the reajuste rows and the accumulated advance row, and computes every monetary
        ' total before the discount rows are grouped.
        CalcularTotaisMedicao()
        descontosEDeducoes(_detalharDescAdiant)

        ' Takes a snapshot of the lists as tables. Rows added to the lists afterwards do not reach
        ' dadosDescontoMedAtual or dadosDescontoMedAcum unless these builders run again.
        MontarDadosDescontoAtual()
        MontarDadosDescontoAcum()
    End Sub

    ''' <summary>
    ''' Return the same list instances the class fills. A caller that edits them changes what
    ''' totalDescontos and totalDescontosAcumulado report later.
    ''' </summary>
    Public ReadOnly Property listaTotaisMedAcumulada As ListaTotaisMedicaoAcumulada
        Get
            Return _listaTotaisMedAcumulada
        End Get
    End Property

    Public ReadOnly Property listaTotaisMedAtual As ListaTotaisMedicaoAtual
        Get
            Return _listaTotaisMedAtual
        End Get
    End Property

    Public Property empresa As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property empresaFat As Integer
        Get
            Return _empresaFat
        End Get
        Set(ByVal value As Integer)
            _empresaFat = value
        End Set
    End Property

    Public Property obra As String
        Get
            Return _obra
        End Get
        Set(ByVal value As String)
            _obra = value
        End Set
    End Property

    Public Property contrato As Integer
        Get
            Return _contrato
        End Get
        Set(ByVal value As Integer)
            _contrato = value
        End Set
    End Property

    Public Property medicao As Integer
        Get
            Return _medicao
        End Get
        Set(ByVal value As Integer)
            _medicao = value
        End Set
    End Property

    Private _nomeLabelCabecalho As String
    Public Property nomeLabelCabecalho As String
        Get
            Return _nomeLabelCabecalho
        End Get
        Set(value As String)
            _nomeLabelCabecalho = value
        End Set
    End Property

    ''' <summary>
    ''' Item rows of the report as returned by the last item-detail query. CalcularTotaisMedicao
    ''' sums its ValorAtualPeriodo and ValorAcumulada columns, so replacing it through the setter
    ''' changes the subtotals if the totals are recalculated.
    ''' </summary>
    Private _repItensMedicao As New DataTable
    Public Property repItensMedicao As DataTable
        Get
            Return _repItensMedicao
        End Get
        Set(ByVal value As DataTable)
            _repItensMedicao = value
        End Set
    End Property

    ''' <summary>
    ''' Linked advances summed over every measurement up to the current one.
    ''' ConsultarTotalAdiantamentosAcumulados sets it, and ConsultarSaldoAdiantamento subtracts it.
    ''' </summary>
    Private _valorAdiantAcumul As Double
    Public Property valorAdiantAcumul As Double
        Get
            Return _valorAdiantAcumul
        End Get
        Set(value As Double)
            _valorAdiantAcumul = value
        End Set
    End Property

    ''' <summary>
    ''' First holds the accumulated reajuste set by CalcularValorReajuste.
    ''' CalcularTotalReajustadoContrato then overwrites it with the measured value plus that
    ''' reajuste plus the contract balance.
    ''' </summary>
    Private _valorTotalReaj As Double
    Public Property valorTotalReaj As Double
        Get
            Return _valorTotalReaj
        End Get
        Set(value As Double)
            _valorTotalReaj = value
        End Set
    End Property

    ''' <summary>
    ''' Total measured on the contract including additions and reajuste, as computed by
    ''' CalculaValorMedido.
    ''' </summary>
    Private _valorTotalMedicoes As Double
    Public Property valorTotalMedicoes As Double
        Get
            Return _valorTotalMedicoes
        End Get
        Set(value As Double)
            _valorTotalMedicoes = value
        End Set
    End Property

    ''' <summary>
    ''' Contract advance total minus the advances already linked up to the current measurement.
    ''' </summary>
    Private _valorSaldoAdiantamento As Double
    Public Property valorSaldoAdiantamento As Double
        Get
            Return _valorSaldoAdiantamento
        End Get
        Set(value As Double)
            _valorSaldoAdiantamento = value
        End Set
    End Property

    ''' <summary>
    ''' Reajusted contract total less the measured total and the open advance balance, computed in
    ''' CalcularTotaisMedicao.
    ''' </summary>
    Private _valorTotalConsiderandoAdiant As Double
    Public Property valorTotalConsiderandoAdiant As Double
        Get
            Return _valorTotalConsiderandoAdiant
        End Get
        Set(value As Double)
            _valorTotalConsiderandoAdiant = value
        End Set
    End Property

    ''' <summary>
    ''' Reajuste of the current measurement alone, while _valorReajusteAcum sums it over all
    ''' measurements up to it. CalcularValorReajuste resets both to 0 before accumulating.
    ''' </summary>
    Private _valorReajuste As Double
    Public Property valorReajuste As Double
        Get
            Return _valorReajuste
        End Get
        Set(value As Double)
            _valorReajuste = value
        End Set
    End Property

    Private _valorReajusteAcum As Double
    Public Property valorReajusteAcum As Double
        Get
            Return _valorReajusteAcum
        End Get
        Set(value As Double)
            _valorReajusteAcum = value
        End Set
    End Property

#Region "Datatables"
    ''' <summary>
    ''' First table of the contract lookup. Every loader reads only its first row.
    ''' </summary>
    Private _dadosContrato As DataTable
    Public Property dadosContrato As DataTable
        Get
            Return _dadosContrato
        End Get
        Set(ByVal value As DataTable)
            _dadosContrato = value
        End Set
    End Property

    Private _dadosMedicao As DataTable
    Public Property dadosMedicao As DataTable
        Get
            Return _dadosMedicao
        End Get
        Set(ByVal value As DataTable)
            _dadosMedicao = value
        End Set
    End Property

    ''' <summary>
    ''' Built from _listaTotaisMedAtual by MontarDadosDescontoAtual, with the columns
    ''' descricaoDescMed, valorDesc and tipo.
    ''' </summary>
    Private _dadosDescontoMedAtual As DataTable
    Public Property dadosDescontoMedAtual As DataTable
        Get
            Return _dadosDescontoMedAtual
        End Get
        Set(ByVal value As DataTable)
            _dadosDescontoMedAtual = value
        End Set
    End Property

    Private _dadosDescontoMedAcum As DataTable
    Public Property dadosDescontoMedAcum As DataTable
        Get
            Return _dadosDescontoMedAcum
        End Get
        Set(ByVal value As DataTable)
            _dadosDescontoMedAcum = value
        End Set
    End Property
#End Region

    Private _statusDescricaoContrato As String
    Public Property statusDescricaoContrato As String
        Get
            Return _statusDescricaoContrato
        End Get
        Set(value As String)
            _statusDescricaoContrato = value
        End Set
    End Property

    ''' <summary>
    ''' Raw status code of the measurement, held as text. _statusDescricaoMedicao holds its
    ''' description.
    ''' </summary>
    Private _statusMedicao As String
    Public Property statusMedicao As String
        Get
            Return _statusMedicao
        End Get
        Set(value As String)
            _statusMedicao = value
        End Set
    End Property

    Private _statusDescricaoMedicao As String
    Public Property statusDescricaoMedicao As String
        Get
            Return _statusDescricaoMedicao
        End Get
        Set(value As String)
            _statusDescricaoMedicao = value
        End Set
    End Property


    Private _objetoContrato As String
    Public Property objetoContrato As String
        Get
            Return _objetoContrato
        End Get
        Set(value As String)
            _objetoContrato = value
        End Set
    End Property


    Private _periodoMedicao As String
    Public Property periodoMedicao As String
        Get
            Return _periodoMedicao
        End Get
        Set(value As String)
            _periodoMedicao = value
        End Set
    End Property


    Private _periodoContrato As String
    Public Property periodoContrato As String
        Get
            Return _periodoContrato
        End Get
        Set(value As String)
            _periodoContrato = value
        End Set
    End Property

    Private _usuCadMed As String
    Public Property usuCadMed As String
        Get
            Return _usuCadMed
        End Get
        Set(value As String)
            _usuCadMed = value
        End Set
    End Property


    Private _usuCadCont As String
    Public Property usuCadCont As String
        Get
            Return _usuCadCont
        End Get
        Set(value As String)
            _usuCadCont = value
        End Set
    End Property

    Private _usuAprovMed As String
    Public Property usuAprovMed As String
        Get
            Return _usuAprovMed
        End Get
        Set(value As String)
            _usuAprovMed = value
        End Set
    End Property


    Private _TipoContrato As Byte
    Public Property TipoContrato As Byte
        Get
            Return _TipoContrato
        End Get
        Set(value As Byte)
            _TipoContrato = value
        End Set
    End Property


    Private _tipoContratoDescricao As String
    Public Property tipoContratoDescricao As String
        Get
            Return _tipoContratoDescricao
        End Get
        Set(value As String)
            _tipoContratoDescricao = value
        End Set
    End Property


    Private _dataCriacaoMedicao As String
    Public Property dataCriacaoMedicao As String
        Get
            Return _dataCriacaoMedicao
        End Get
        Set(value As String)
            _dataCriacaoMedicao = value
        End Set
    End Property

    Private _dataCriacaoContrato As String
    Public Property dataCriacaoContrato As String
        Get
            Return _dataCriacaoContrato
        End Get
        Set(value As String)
            _dataCriacaoContrato = value
        End Set
    End Property

    Private _dataAprovacaoMed As String
    Public Property dataAprovacaoMed As String
        Get
            Return _dataAprovacaoMed
        End Get
        Set(value As String)
            _dataAprovacaoMed = value
        End Set
    End Property

    Private _observacaoMedicao As String
    Public Property observacaoMedicao As String
        Get
            Return _observacaoMedicao
        End Get
        Set(value As String)
            _observacaoMedicao = value
        End Set
    End Property

    ''' <summary>
    ''' Measurement number followed by its status text in parentheses and a trailing space.
    ''' </summary>
    Private _codMedicaEDescricaoStatus As String
    Public Property codMedicaEDescricaoStatus As String
        Get
            Return _codMedicaEDescricaoStatus
        End Get
        Set(value As String)
            _codMedicaEDescricaoStatus = value
        End Set
    End Property

    Private _nomeLabelContratante As String
    Public Property nomeLabelContratante As String
        Get
            Return _nomeLabelContratante
        End Get
        Set(value As String)
            _nomeLabelContratante = value
        End Set
    End Property


    Private _nomeLabelCpfCnpj As String
    Public Property nomeLabelCpfCnpj As String
        Get
            Return _nomeLabelCpfCnpj
        End Get
        Set(value As String)
            _nomeLabelCpfCnpj = value
        End Set
    End Property


    Private _nomeContratante As String
    Public Property nomeContratante As String
        Get
            Return _nomeContratante
        End Get
        Set(value As String)
            _nomeContratante = value
        End Set
    End Property

    Private _enderecoContratante As String
    Public Property enderecoContratante As String
        Get
            Return _enderecoContratante
        End Get
        Set(value As String)
            _enderecoContratante = value
        End Set
    End Property


    Private _cnpjContratante As String
    Public Property cnpjContratante As String
        Get
            Return _cnpjContratante
        End Get
        Set(value As String)
            _cnpjContratante = value
        End Set
    End Property

    Private _IEContratante As String
    Public Property IEContratante As String
        Get
            Return _IEContratante
        End Get
        Set(value As String)
            _IEContratante = value
        End Set
    End Property


    Private _IMContratante As String
    Public Property IMContratante As String
        Get
            Return _IMContratante
        End Get
        Set(value As String)
            _IMContratante = value
        End Set
    End Property


    Private _foneContratante As String
    Public Property foneContratante As String
        Get
            Return _foneContratante
        End Get
        Set(value As String)
            _foneContratante = value
        End Set
    End Property


    Private _faxContratante As String
    Public Property faxContratante As String
        Get
            Return _faxContratante
        End Get
        Set(value As String)
            _faxContratante = value
        End Set
    End Property


    Private _obraContratante As String
    Public Property obraContratante As String
        Get
            Return _obraContratante
        End Get
        Set(value As String)
            _obraContratante = value
        End Set
    End Property


    Private _enderecoObraContratante As String
    Public Property enderecoObraContratante As String
        Get
            Return _enderecoObraContratante
        End Get
        Set(value As String)
            _enderecoObraContratante = value
        End Set
    End Property

    Private _foneObraContratante As String
    Public Property foneObraContratante As String
        Get
            Return _foneObraContratante
        End Get
        Set(value As String)
            _foneObraContratante = value
        End Set
    End Property

    Private _faxObraContratante As String
    Public Property faxObraContratante As String
        Get
            Return _faxObraContratante
        End Get
        Set(value As String)
            _faxObraContratante = value
        End Set
    End Property

    Private _CEIObraContratante As String
    Public Property CEIObraContratante As String
        Get
            Return _CEIObraContratante
        End Get
        Set(value As String)
            _CEIObraContratante = value
        End Set
    End Property


    ''' <summary>
    ''' Person code of the contracted party, read from CodPes_cont. CarregarDadosContratado depends
    ''' on it being set before it runs.
    ''' </summary>
    Private _codContratado As Integer


    Private _nomeContratado As String
    Public Property nomeContratado As String
        Get
            Return _nomeContratado
        End Get
        Set(value As String)
            _nomeContratado = value
        End Set
    End Property


    Private _enderecoContratado As String
    Public Property enderecoContratado As String
        Get
            Return _enderecoContratado
        End Get
        Set(value As String)
            _enderecoContratado = value
        End Set
    End Property


    Private _cnpjContratado As String
    Public Property cnpjContratado As String
        Get
            Return _cnpjContratado
        End Get
        Set(value As String)
            _cnpjContratado = value
        End Set
    End Property


    Private _nomeLabelCpfCnpjContratado As String
    Public Property nomeLabelCpfCnpjContratado As String
        Get
            Return _nomeLabelCpfCnpjContratado
        End Get
        Set(value As String)
            _nomeLabelCpfCnpjContratado = value
        End Set
    End Property


    Private _IEContratado As String
    Public Property IEContratado As String
        Get
            Return _IEContratado
        End Get
        Set(value As String)
            _IEContratado = value
        End Set
    End Property


    Private _IMContratado As String
    Public Property IMContratado As String
        Get
            Return _IMContratado
        End Get
        Set(value As String)
            _IMContratado = value
        End Set
    End Property


    Private _foneContratado As String
    Public Property foneContratado As String
        Get
            Return _foneContratado
        End Get
        Set(value As String)
            _foneContratado = value
        End Set
    End Property


    Private _faxContratado As String
    Public Property faxContratado As String
        Get
            Return _faxContratado
        End Get
        Set(value As String)
            _faxContratado = value
        End Set
    End Property


    Private _contatoContratado As String
    Public Property contatoContratado As String
        Get
            Return _contatoContratado
        End Get
        Set(value As String)
            _contatoContratado = value
        End Set
    End Property


    Private _condicoesPagamento As String
    Public Property condicoesPagamento As String
        Get
            Return _condicoesPagamento
        End Get
        Set(value As String)
            _condicoesPagamento = value
        End Set
    End Property


    Private _enderecoPagamento As String
    Public Property enderecoPagamento As String
        Get
            Return _enderecoPagamento
        End Get
        Set(value As String)
            _enderecoPagamento = value
        End Set
    End Property


    Private _condicaoEntrega As String
    Public Property condicaoEntrega As String
        Get
            Return _condicaoEntrega
        End Get
        Set(value As String)
            _condicaoEntrega = value
        End Set
    End Property

    ''' <summary>
    ''' Sum of the current measurement's item values plus its excess value. The Acum variant uses
    ''' the accumulated item values and the excess up to the current measurement.
    ''' </summary>
    Private _subTotalMedicaoEExcedente As Double
    Public Property subTotalMedicaoEExcedente As Double
        Get
            Return _subTotalMedicaoEExcedente
        End Get
        Set(value As Double)
            _subTotalMedicaoEExcedente = value
        End Set
    End Property

    Private _subTotalMedicaoEExcedenteAcum As Double
    Public Property subTotalMedicaoEExcedenteAcum As Double
        Get
            Return _subTotalMedicaoEExcedenteAcum
        End Get
        Set(value As Double)
            _subTotalMedicaoEExcedenteAcum = value
        End Set
    End Property


    ''' <summary>
    ''' Gross totals: the subtotal plus the reajuste of the current measurement, or plus the
    ''' accumulated reajuste for the Acum variant.
    ''' </summary>
    Dim _totalBrutoMedicaoAtual As Double
    Public Property totalBrutoMedicaoAtual As Double
        Get
            Return _totalBrutoMedicaoAtual
        End Get
        Set(value As Double)
            _totalBrutoMedicaoAtual = value
        End Set
    End Property

    Private _totalBrutoMedicaoAcum As Double
    Public Property totalBrutoMedicaoAcum As Double
        Get
            Return _totalBrutoMedicaoAcum
        End Get
        Set(value As Double)
            _totalBrutoMedicaoAcum = value
        End Set
    End Property

    ''' <summary>
    ''' Discounts of the current measurement flagged CalcDesc_DescM = 1. They are subtracted from
    ''' the gross value when computing the invoice amount.
    ''' </summary>
    Dim _totalDescNaoCalcDesc As Double
    Public Property totalDescNaoCalcDesc As Double
        Get
            Return _totalDescNaoCalcDesc
        End Get
        Set(value As Double)
            _totalDescNaoCalcDesc = value
        End Set
    End Property

    ''' <summary>
    ''' Every discount that is not type 2, summed up to the current measurement.
    ''' </summary>
    Dim _totalDescNormalAcum As Double
    Public Property totalDescNormalAcum As Double
        Get
            Return _totalDescNormalAcum
        End Get
        Set(value As Double)
            _totalDescNormalAcum = value
        End Set
    End Property

    ''' <summary>
    ''' Invoice value: the current gross total minus the flagged discounts and the flagged linked
    ''' advances of this measurement. Example: 5000 - 200 - 300 = 4500.
    ''' </summary>
    Private _valorNF As Double
    Public Property valorNF As Double
        Get
            Return _valorNF
        End Get
        Set(value As Double)
            _valorNF = value
        End Set
    End Property

    ''' <summary>
    ''' Linked advances of the current measurement whose advance has CalcDesc_AdCont = 1.
    ''' </summary>
    Private _vlrAdiantVincCalcNf As Double
    Public Property vlrAdiantVincCalcNf As Double
        Get
            Return _vlrAdiantVincCalcNf
        End Get
        Set(value As Double)
            _vlrAdiantVincCalcNf = value
        End Set
    End Property
#End Region

#Region "Métodos"
    ''' <summary>
    ''' Copies the current list into a table named DescontoMedAtual, one row per entry in list
    ''' order. The loop variable is Object, so its members are read by late binding.
    ''' </summary>
    Private Sub MontarDadosDescontoAtual()
        Try
            Dim tbl As New DataTable

            tbl.TableName = "DescontoMedAtual"
            tbl.Columns.Add("descricaoDescMed", GetType(String))
            tbl.Columns.Add("valorDesc", GetType(Double))
            tbl.Columns.Add("tipo", GetType(Byte))

            For Each item As Object In _listaTotaisMedAtual.itens
                Dim dr As DataRow = tbl.NewRow()

                dr("descricaoDescMed") = item.descricaoDescMed
                dr("valorDesc") = item.valorDesc
                dr("tipo") = item.tipo
                tbl.Rows.Add(dr)
            Next

            _dadosDescontoMedAtual = tbl
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same copy for the accumulated list into DescontoMedAcum. Entries merged by the
    ''' discount loaders appear once, with their summed value.
    ''' </summary>
    Private Sub MontarDadosDescontoAcum()
        Try
            Dim tbl As New DataTable

            tbl.TableName = "DescontoMedAcum"
            tbl.Columns.Add("descricaoDescMed", GetType(String))
            tbl.Columns.Add("valorDesc", GetType(Double))
            tbl.Columns.Add("tipo", GetType(Byte))


            For Each item As Object In _listaTotaisMedAcumulada.itens
                Dim dr As DataRow = tbl.NewRow()

                dr("descricaoDescMed") = item.descricaoDescMed
                dr("valorDesc") = item.valorDesc
                dr("tipo") = item.tipo
                tbl.Rows.Add(dr)
            Next

            _dadosDescontoMedAcum = tbl
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads the contract row and derives the header texts, the contracted person code and the
    ''' contract type from it.
    ''' </summary>
    Public Sub CarregarDadosContrato()
        Dim oContrato As New Talledex.UAU.Comp.GerContratos
        ' Takes the first table of the business entity's data set. Every field below is read from
        ' Rows(0), so the contract must exist.
        _dadosContrato = CType(oContrato.ConsultarContratoPorChave(_empresa, _contrato), DAL.BusinessEntity).GetDataSet.Tables(0)

        ' Only a missing table skips this block; when the table exists, the contract is expected
        ' to have at least one row.
        If Not IsNothing(_dadosContrato) Then
            Dim statusContrato As String

            statusContrato = _dadosContrato.Rows(0).Item("Status_cont").ToString
            ' The status text is compared against integer cases, which VB converts. Codes other
            ' than 0, 1 and 2 leave the description as it was.
            Select Case statusContrato
                Case 0
                    _statusDescricaoContrato = "Não aprovado"
                Case 1
                    _statusDescricaoContrato = "Aprovado"
                Case 2
                    _statusDescricaoContrato = "Em aditivo"
            End Select

            _objetoContrato = _dadosContrato.Rows(0).Item("Objeto_cont")
            _usuCadCont = _dadosContrato.Rows(0).Item("Quem_cont")
            _dataCriacaoContrato = _dadosContrato.Rows(0).Item("DtCriacao_cont")
            ' The period text is the start date, ' a ', and the end date, each in its default
            ' string form.
            _periodoContrato = CStr(_dadosContrato.Rows(0).Item("DtInicio_cont")) & " a " & CStr(_dadosContrato.Rows(0).Item("DtFim_cont"))
            _TipoContrato = _dadosContrato.Rows(0).Item("TipoCont_cont")

            _condicoesPagamento = _dadosContrato.Rows(0).Item("CondPag_cont")
            _enderecoPagamento = _dadosContrato.Rows(0).Item("EndPag_cont")
            _condicaoEntrega = _dadosContrato.Rows(0).Item("CondEnt_cont")

            ' Person code of the contracted party, which CarregarDadosContratado later uses.
            _codContratado = _dadosContrato.Rows(0).Item("CodPes_cont")

            ' TipoServMat_Cont selects the sheet title: 0 for service, 1 for material, 2 for both.
            ' Any other value leaves the title unchanged.
            Dim tipoMedicao As Object = _dadosContrato.Rows(0).Item("TipoServMat_Cont")
            Select Case tipoMedicao
                Case 0
                    _nomeLabelCabecalho = "Planilha de Medição de Serviço"
                Case 1
                    _nomeLabelCabecalho = "Planilha de Medição de Material"
                Case 2
                    _nomeLabelCabecalho = "Planilha de Medição de Material e Serviço"
            End Select
        End If
        ' Runs outside the check, so the contract type text is fetched even when the contract
        ' table is missing.
        _tipoContratoDescricao = oContrato.RetornarTipoContrato(_empresa, _contrato)
    End Sub

    ''' <summary>
    ''' Loads the measurement period, the measurement row, and the user, date, note and status
    ''' fields shown in the header.
    ''' </summary>
    Public Sub CarregarDadosMedicao()
        Dim oMedica As New Talledex.UAU.Comp.GerMedicao
        _periodoMedicao = oMedica.BuscarPeriodoMedicao(_empresa, _contrato, _medicao)

        _dadosMedicao = CType(oMedica.ConsultarMedicaoPorChave(_empresa, _contrato, _medicao), DAL.BusinessEntity).GetDataSet.Tables(0)
        If Not IsNothing(_dadosMedicao) Then
            _usuCadMed = _dadosMedicao.Rows(0).Item("Quem_med")
            _dataCriacaoMedicao = _dadosMedicao.Rows(0).Item("DtCriacao_med")
            ' Concatenating with an empty string turns a database null into empty text.
            _usuAprovMed = _dadosMedicao.Rows(0).Item("UsrAprov_med") & ""
            ' The approval date is shown only when an approving user is recorded; otherwise both
            ' the user and the date stay empty.
            _dataAprovacaoMed = If(_usuAprovMed = "", "", _dadosMedicao.Rows(0).Item("DataAprov_med") & "")
            _observacaoMedicao = _dadosMedicao.Rows(0).Item("Obs_med") & ""
            _statusMedicao = _dadosMedicao.Rows(0).Item("Status_med")

            ' Status codes 0 to 3 map to fixed texts. Any other code leaves the description
            ' unchanged, while the raw value stays in _statusMedicao.
            Dim statusMedicao As Object = _dadosMedicao.Rows(0).Item("Status_med")
            Select Case statusMedicao
                Case 0
                    _statusDescricaoMedicao = "Em aberto"
                Case 1
                    _statusDescricaoMedicao = "Aprovado"
                Case 2
                    _statusDescricaoMedicao = "Medido"
                Case 3
                    _statusDescricaoMedicao = "Proc. serviço gerado"
            End Select
            ' Example: measurement 5 with status 1 gives '5 (Aprovado) '.
            _codMedicaEDescricaoStatus = String.Format("{0} ({1}) ", _medicao, _statusDescricaoMedicao)
        End If
    End Sub

    ''' <summary>
    ''' Fills the contracting-party block. CarregarDadosContrato must have run first, because this
    ''' method reads _TipoContrato and the first contract row.
    ''' </summary>
    Public Sub CarregarDadosContratante()
        Dim form As New Talledex.UAU.Comp.FormatarUtil
        Dim empresa As Repositorio.Empresas
        Dim w_Pessoas As Repositorio.Pessoas
        Dim w_endereco As Repositorio.PesEndereco
        Dim w_PesTel As Repositorio.PesTel

        ' Contract type 0 takes the party from the company register using Empresa_cont. Any other
        ' type labels the block 'Faturar para:' and looks up the billed person from EmpFatura_cont
        ' in the person register.
        If _TipoContrato = 0 Then
            Dim oEmpresas As New Talledex.UAU.Comp.GerEmpresas
            empresa = New Repositorio.Empresas

            _nomeLabelContratante = "Contratante"

            _empresaFat = _dadosContrato.Rows(0).Item("Empresa_cont")


            empresa = oEmpresas.ConsultarEmpresaChave(_empresaFat)

            ' When the company is not found, every contracting-party field keeps its previous
            ' value.
            If empresa.RowCount > 0 Then
                _nomeContratante = empresa.Desc_emp

                ' Phone and fax are formatted as '(DDD) number'; a null area code yields '()
                ' number'.
                _foneContratante = String.Format("({0}) {1}", If(IsDBNull(empresa.DDDFone_Emp), "", empresa.DDDFone_Emp), empresa.Fone_emp)
                _faxContratante = String.Format("({0}) {1}", If(IsDBNull(empresa.DDDFax_Emp), "", empresa.DDDFax_Emp), empresa.Fax_emp)

                ' Inscription type 0 gets the CPF label and any other value the CNPJ label. The
                ' same type drives how FormatarCpfCnpjCei formats the number.
                _nomeLabelCpfCnpj = If(empresa.TipoInsc_emp = 0, "CPF:", "CNPJ:")
                _cnpjContratante = form.FormatarCpfCnpjCei(empresa.CGC_emp, empresa.TipoInsc_emp)

                _IEContratante = empresa.IE_emp

                ' The address is joined by commas: street and number, then district, city, state
                ' and formatted postal code.
                _enderecoContratante = String.Format("{0} {1}, {2}, {3}, {4}, {5}",
                                           empresa.Endereco_emp,
                                           empresa.NumEnd_emp,
                                           empresa.Setor_emp,
                                           empresa.Cidade_emp,
                                           empresa.UF_emp,
                                           form.FormatarCEP(empresa.CEP_emp))
                _IMContratante = empresa.InscrMunic_emp
            End If
        Else
            _nomeLabelContratante = "Faturar para:"

            _empresaFat = _dadosContrato.Rows(0).Item("EmpFatura_cont")

            Dim oPessoas As New Talledex.UAU.Comp.GerPessoas

            w_Pessoas = New Repositorio.Pessoas
            w_endereco = New Repositorio.PesEndereco
            w_PesTel = New Repositorio.PesTel

            w_Pessoas = oPessoas.ConsultarPessoasPorChave(_empresaFat)
            ' Fetches the billed person's address of the principal type. The address field stays
            ' unset when there is no row.
            w_endereco = oPessoas.ConsultarEnderecoPorPessoaETipo(_empresaFat, Repositorio.PesEndereco.TipoEndereco.Principal)

            If w_Pessoas.RowCount > 0 Then
                _nomeContratante = w_Pessoas.Nome_pes
                _nomeLabelCpfCnpj = If(w_Pessoas.Tipo_pes = 0, "CPF:", "CNPJ:")
                _cnpjContratante = form.FormatarCpfCnpjCei(w_Pessoas.Cpf_pes, w_Pessoas.Tipo_pes)
                ' The two-argument If returns the value when it is not Nothing, and an empty
                ' string otherwise.
                _IEContratante = If(w_Pessoas.Inscrest_pes, "")
                _IMContratante = If(w_Pessoas.InscrMunic_pes, "")
            End If

            If w_endereco.RowCount > 0 Then
                ' Street, complement and number are joined by spaces, then district, city, state
                ' and formatted postal code follow, separated by commas.
                _enderecoContratante = String.Format("{0} {1} {2}, {3},  {4}, {5}, {6}",
                                                   w_endereco.Endereco_pend,
                                                   w_endereco.ComplEndereco_pend,
                                                   w_endereco.NumEnd_pend,
                                                   w_endereco.Bairro_pend,
                                                   w_endereco.Cidade_pend,
                                                   w_endereco.UF_pend,
                                                   form.FormatarCEP(w_endereco.CEP_pend))
            End If

            ' Phone and fax come from the TelCom and TelFax columns. With no row both become
            ' empty, so values from an earlier load do not remain.
            w_PesTel = oPessoas.ConsultarPesTelTipo(_empresaFat)
            If w_PesTel.RowCount > 0 Then
                _foneContratante = w_PesTel.GetColumn("TelCom")
                _faxContratante = w_PesTel.GetColumn("TelFax")
            Else
                _foneContratante = ""
                _faxContratante = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the contract's site by company and site code. All site fields stay unset when the site
    ''' is not found.
    ''' </summary>
    Public Sub CarregarDadosObra()
        Dim form As New Talledex.UAU.Comp.FormatarUtil
        Dim oObras As New Talledex.UAU.Comp.GerObras
        Dim obra As New Repositorio.Obras

        obra = oObras.ConsultarObraChave(empresa, _obra)

        If obra.RowCount > 0 Then
            ' The site is shown as 'code - description'.
            _obraContratante = String.Format("{0} - {1}", obra.Cod_obr, obra.Descr_obr)
            _foneObraContratante = obra.Fone_obr
            _faxObraContratante = obra.Fax_obr

            ' Type 2 selects the CEI format in FormatarCpfCnpjCei.
            _CEIObraContratante = form.FormatarCpfCnpjCei(obra.CEI_obr, 2)

            _enderecoObraContratante = String.Format("{0}, {1}, {2}, {3}, {4}",
                                                    obra.Ender_obr,
                                                    obra.Setor_obr,
                                                    obra.Cid_obr,
                                                    obra.Uf_obr,
                                                    form.FormatarCEP(obra.Cep_obr))
        End If

    End Sub

    ''' <summary>
    ''' Fills the contracted-party block from the person register using _codContratado, which
    ''' CarregarDadosContrato must have set.
    ''' </summary>
    Public Sub CarregarDadosContratado()
        Dim form As New Talledex.UAU.Comp.FormatarUtil
        Dim tpPessoas As New Repositorio.Pessoas
        Dim pessTel As New Repositorio.PesTel

        ' The left join keeps the person even without an address, and Tipo_pend = 0 restricts the
        ' join to that one address type.
        tpPessoas.loadDefaultView($"SELECT * FROM Pessoas
                                  LEFT JOIN PesEndereco ON CodPes_pend = PESSOAS.cod_pes AND Tipo_pend = 0 WHERE Cod_pes = {_codContratado}")

        If tpPessoas.RowCount > 0 Then
            _nomeContratado = tpPessoas.Nome_pes

            ' Missing address columns are interpolated as empty text, so the separating commas
            ' still appear.
            _enderecoContratado = $"{tpPessoas.GetColumn("Endereco_pend")}, {tpPessoas.GetColumn("ComplEndereco_pend")}, {tpPessoas.GetColumn("Bairro_pend")}, {tpPessoas.GetColumn("Cidade_pend")} {tpPessoas.GetColumn("UF_pend")}, {form.FormatarCEP(tpPessoas.GetColumn("CEP_pend").ToString)} "

            _cnpjContratado = form.FormatarCpfCnpjCei(tpPessoas.Cpf_pes, tpPessoas.Tipo_pes)

            _nomeLabelCpfCnpjContratado = If(tpPessoas.Tipo_pes = 0, "CPF:", "CNPJ:")

            _IEContratado = tpPessoas.Inscrest_pes

            _IMContratado = tpPessoas.InscrMunic_pes

            ' Persons of type 1 also get a contact name from PesJur: the first contact or, when it
            ' is null, the second.
            If tpPessoas.Tipo_pes = 1 Then
                Dim tpPesJur As New Repositorio.Pessoas
                ' Runs through a Pessoas repository with a PesJur query; Contato is the only
                ' column read.
                tpPesJur.loadDefaultView($"SELECT ISNULL(Contato_pj, Contato2_pj) as Contato FROM PesJur WHERE Cod_pj = {tpPessoas.Cod_pes}")
                _contatoContratado = tpPesJur.GetColumn("Contato")

            End If

            ' Tipo_tel values 0 and 1 are collected as phones and 4 as fax.
            pessTel.loadDefaultView($"SELECT * FROM PesTel WHERE Pes_tel = {_codContratado} AND Tipo_tel in (0, 1, 4)")

            _foneContratado = ""
            ' Each phone row is appended with '; ', while each fax row replaces the previous one,
            ' so the last fax row wins.
            While Not pessTel.DefaultView.EOF
                Select Case pessTel.Tipo_tel
                    Case 0, 1
                        _foneContratado += $"({If(IsDBNull(pessTel.Ddd_tel), "", pessTel.Ddd_tel)}) {pessTel.Fone_tel}; "
                    Case 4
                        _faxContratado = $"({If(IsDBNull(pessTel.Ddd_tel), "", pessTel.Ddd_tel)}) {pessTel.Fone_tel}"
                End Select
                pessTel.DefaultView.MoveNext()
            End While
        End If


        ' Drops the trailing '; '. Example: '(11) 1111; (11) 2222; ' becomes '(11) 1111; (11)
        ' 2222'. When no person was found the field is still Nothing, which VB's string comparison
        ' treats as equal to '', so nothing is cut.
        If _foneContratado <> "" Then _foneContratado = Mid(_foneContratado, 1, Len(_foneContratado) - 2)

    End Sub


    ''' <summary>
    ''' Computes the discounts and additions of the current measurement through MedicaoContrato,
    ''' using the stored status, and appends any resulting items to _listaDescontosMedicao.
    ''' InicializarRelatorio does not call it. CalcularValorReajuste already appends the current
    ''' measurement's items, so calling both adds those items twice.
    ''' </summary>
    Public Sub CalcularDescontosEAcrescimos()
        medicaoContrato.CalcularDescontosEAcrescimos(_empresa, _contrato, _medicao, _statusMedicao, "", False, True, 0)
        If medicaoContrato.ListaDescontosMedicao.Itens.Count > 0 Then _listaDescontosMedicao.Adicionar(medicaoContrato.ListaDescontosMedicao.Itens)
    End Sub


    ''' <summary>
    ''' Walks every measurement of the contract up to the current one and asks MedicaoContrato for
    ''' its discounts and additions. Each measurement's discount items go into
    ''' _listaDescontosMedicao, the source descontosEDeducoes groups. TotalAcrescimo of the current
    ''' measurement becomes _valorReajuste and a 'Valor reajuste' row in the current list. The sum
    ''' over all measurements becomes the accumulated row. Example: measurements 1, 2 and 3 with 10,
    ''' 20 and 30, current 3, give 30 and 60.
    ''' </summary>
    Public Sub CalcularValorReajuste()
        Dim medicao As New Repositorio.Medicoes
        Try
            ' Resets both values so the accumulation below starts from zero on every call.
            _valorReajuste = 0
            _valorReajusteAcum = 0

            medicao = RetornarMedicoesAnteriores(_empresa, _contrato, _medicao)
            While Not medicao.DefaultView.EOF

                ' Each measurement is recalculated with its own code and status, not the current
                ' measurement's.
                medicaoContrato.CalcularDescontosEAcrescimos(_empresa, _contrato, CType(medicao.GetColumn("Cod_med"), Integer), CType(medicao.GetColumn("Status_med"), Byte), "", False, True, 0)
                If medicaoContrato.ListaDescontosMedicao.Itens.Count > 0 Then _listaDescontosMedicao.Adicionar(medicaoContrato.ListaDescontosMedicao.Itens)

                ' Compares the code read from the row with the current measurement; only that row
                ' produces the current-list entry.
                If medicao.GetColumn("Cod_med") = _medicao Then
                    _listaTotaisMedAtual.Adicionar("Valor reajuste", medicaoContrato.TotalAcrescimo, 0)
                    _valorReajuste = medicaoContrato.TotalAcrescimo
                End If
                _valorReajusteAcum += medicaoContrato.TotalAcrescimo
                medicao.DefaultView.MoveNext()
            End While

            ' The accumulated row is added even when the total is 0, whereas the current row
            ' appears only if the current measurement is among the rows read.
            _listaTotaisMedAcumulada.Adicionar("Valor reajuste", _valorReajusteAcum, 0)
            ' Provisional value: CalcularTotalReajustadoContrato overwrites it right after this
            ' inside CalcularTotaisMedicao.
            _valorTotalReaj = _valorReajusteAcum

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Computes the reajusted contract total: all measurement values of the contract, plus the
    ''' accumulated reajuste, plus VerificaSaldoContrato. It reads _valorReajusteAcum, so
    ''' CalcularValorReajuste must run first.
    ''' </summary>
    Public Sub CalcularTotalReajustadoContrato()
        Dim sql As String
        Dim w_medicao As New Repositorio.Medicoes

        sql = $"SELECT Coalesce(Sum(Valor_med),0) AS Total 
                 FROM Medicoes 
                WHERE Empresa_med = {_empresa}
                  AND Contrato_med = {_contrato}"

        w_medicao.loadDefaultView(sql)

        _valorTotalReaj = 0
        ' COALESCE makes the aggregate return one row even without measurements, so
        ' _valorTotalReaj stays 0 only if no row comes back at all.
        If w_medicao.RowCount > 0 Then
            _valorTotalReaj = w_medicao.GetColumn("Total") + _valorReajusteAcum + VerificaSaldoContrato()
        End If
    End Sub

    ''' <summary>
    ''' Retorna todas as medições que foram realizadas anteriormente a medição selecionada
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codContrato"></param>
    ''' <param name="codMedicao"></param>
    ''' <returns></returns>
    Public Function RetornarMedicoesAnteriores(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer) As Repositorio.Medicoes
        Dim medicao As New Repositorio.Medicoes
        Dim sql As String

        Try
            ' Uses <=, so the current measurement itself is included; CalcularValorReajuste relies
            ' on this to find it. The query has no ORDER BY.
            sql = String.Format(" SELECT Cod_med, Status_med, CalcAprov_med
                       FROM Medicoes	              		              
					  WHERE Empresa_med  = {0}
					    AND Contrato_med = {1}
					    AND Cod_med     <= {2} ",
                              codEmpresa,
                              codContrato,
                              codMedicao)
            medicao.loadDefaultView(sql)

            Return medicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the start of the item query: the outer column list and the inner FROM with its
    ''' joins, stopping before the inner WHERE. Callers must append the WHERE on Empresa_item,
    ''' Contrato_item and CodMed_item and close the subquery with ') rel_med'. Previous quantities
    ''' and values come from an OUTER APPLY over the item's rows in measurements that
    ''' AcompExecContrato lists with a lower code.
    ''' </summary>
    Public Function MontarSelecaoItensMedicao(qtdCasaDec As Integer, precoCasaDec As Integer, exibirEstrutura As Boolean) As String
        Try
            ' Assigning to the function name sets its return value. Accumulated figures add
            ' previous and current values, with ISNULL treating a missing previous value as 0. The
            ' balance is contract quantity minus accumulated quantity. Example: contract 100 at
            ' price 10, previous 30 and current 20 give accumulated 50, balance 50 and balance
            ' value 500. With exibirEstrutura, constant Tipo_est 0 and Sequencia_est '0' columns
            ' are added so the item rows line up with the structure rows of the UNION.
            MontarSelecaoItensMedicao = $"SELECT {If(exibirEstrutura, "Tipo_est, Sequencia_est,", "")}
                               Reaj_Itens, 
                               Item_itens,
                               Serv_Itens CodigoItemMedicao,
                               Descr_itens DescItemMedicao,
                               Unid_itens UnidItemMedicao,
                               Qtde_itens QdadeItemMedicao,
                               Preco_itens PrecoUnitMedicao,
                               CAST(Qtde_itens * Preco_itens AS NUMERIC(18, 2)) VlTotalItemMedicao,
                               outrasMed_Qdade QtdeMedAnterior,
                               outrasMed_Valor ValorMedAnterior,
                               Qtde_item QdadeMedAtual,
                               PrecoUnit_item PrecoMedAtual,
                               Total_item ValorAtualPeriodo,
                               ISNULL(CAST(ISNULL(outrasMed_Qdade, 0) + Qtde_item AS NUMERIC(18, 2)), 0) QdadeAcumulada,
                               ISNULL(CAST(ISNULL(outrasMed_Valor, 0) + Total_item AS NUMERIC(18, 2)), 0) ValorAcumulada,
                               CAST(Qtde_itens - (ISNULL(outrasMed_Qdade, 0) + Qtde_item) AS NUMERIC(18, 2)) QtdeSaldo,
                               CAST((Qtde_itens - (ISNULL(outrasMed_Qdade, 0) + Qtde_item)) * Preco_itens AS NUMERIC(18, 2)) ValorSaldo     
                          FROM 
                              (SELECT {If(exibirEstrutura, "0 Tipo_est, '0' Sequencia_est,", "")} Reaj_Itens, ItensContrato.Item_itens, ItensContrato.Descr_itens,Serv_Itens, 
    		                          ItensContrato.Unid_itens, CAST(ItensContrato.Qtde_itens AS NUMERIC(18, {qtdCasaDec})) AS Qtde_itens, CAST(ItensContrato.Preco_itens AS NUMERIC(18, {precoCasaDec})) AS Preco_itens, 
    		  			                      CAST(ItensMedicao.Qtde_Item AS NUMERIC(18, {qtdCasaDec})) AS Qtde_Item, CAST(ItensMedicao.PrecoUnit_Item  AS NUMERIC(18, {precoCasaDec})) PrecoUnit_Item, CAST(Total_Item AS NUMERIC(18,2)) AS Total_Item ,
    		  			                      outrasMed.Qdade outrasMed_Qdade , outrasMed.Valor outrasMed_Valor
    		  				                FROM ItensContrato
    		  					                  INNER JOIN ItensMedicao ON (ItensContrato.Serv_itens = ItensMedicao.Ins_Item)
    		  					                  AND (ItensContrato.Item_itens = ItensMedicao.ItensCont_Item) 
    		  					                  AND (ItensContrato.Contrato_itens = ItensMedicao.Contrato_Item)
    		  					                  AND (ItensContrato.Empresa_itens = ItensMedicao.Empresa_Item)
    		  					                  OUTER APPLY  (SELECT SUM(Qtde_Item) as Qdade, 
    		  							                                   SUM(CAST(Total_Item AS NUMERIC(18,2))) as Valor
    		  								                                  FROM ItensMedicao itemOutrasMed 
    		  								                                 WHERE itemOutrasMed.CodMed_Item IN (SELECT CodMed_aec 
    				  							                                                                 FROM AcompExecContrato 
    		  								                                                                    WHERE Empresa_aec = ItensMedicao.Empresa_item
    		  								                                                                      AND Contrato_aec =  ItensMedicao.Contrato_item
    		  								                                                                      AND CodMed_aec <  ItensMedicao.CodMed_Item
    		  								                                                                      AND Item_aec = ItensMedicao.ItensCont_Item
    		  								                                                                      AND Serv_aec = ItensContrato.Serv_Itens) 
                                                               AND itemOutrasMed.Ins_item = ItensContrato.Serv_Itens
    		  								                       AND itemOutrasMed.ItensCont_Item = ItensMedicao.ItensCont_Item
    				  							                   AND itemOutrasMed.Empresa_Item  = ItensMedicao.Empresa_item
    				  							                   AND itemOutrasMed.Contrato_Item  = ItensMedicao.Contrato_item    ) outrasMed"

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the flat item rows of one measurement, ordered by contract item, into _repItensMedicao
    ''' and returns that table.
    ''' </summary>
    Public Function RetornarDetalhesItensMedicao(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer, qtdCasaDec As Integer, precoCasaDec As Integer) As DataTable
        Try
            Dim sql As String

            ' Completes the text from MontarSelecaoItensMedicao: the WHERE filters the inner query
            ' and ') rel_med' closes it.
            sql = $" {MontarSelecaoItensMedicao(qtdCasaDec, precoCasaDec, False)}
    		  				                      WHERE Empresa_item = {codEmpresa}
    		  				                      AND Contrato_item = {codContrato}
    		  				                      AND CodMed_item = {codMedicao}  ) rel_med
                         ORDER by Item_itens  "

            ' Runs on the shared oItensMedicoes repository, replacing whatever the other loader
            ' placed there.
            oItensMedicoes.loadDefaultView(sql)

            _repItensMedicao = oItensMedicoes.GetDataSet.Tables(0)

            Return _repItensMedicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the item rows plus the contract structure beneath them. The first part is the
    ''' ordinary item query with Tipo_est 0 and Sequencia_est '0'. The UNION ALL adds one row per
    ''' structure entry with an empty unit and zero prices, so those rows show quantities only and
    ''' contribute nothing to the money columns.
    ''' </summary>
    Public Function RetornarDetalhesItensMedicaoEstrutura(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer, qtdCasaDec As Integer, precoCasaDec As Integer) As DataTable
        Try
            Dim sql As String

            ' Structure descriptions and codes are indented by two spaces per character of
            ' Sequencia_est; a sequence of length 4 gets eight spaces. For type-0 structure rows,
            ' current and previous quantities are summed over every sequence starting with that
            ' row's sequence (LIKE prefix%), so they include the levels below. Other rows use
            ' their own AcompExecContrato quantities. The final WHERE keeps rows with a current
            ' quantity above zero or of type 0.
            sql = $" {MontarSelecaoItensMedicao(qtdCasaDec, precoCasaDec, True)}
                               WHERE Empresa_item  = {codEmpresa}
    	                         AND Contrato_item = {codContrato}
    	                         AND CodMed_item   = {codMedicao}  
                               UNION ALL			 	
    	                      SELECT DISTINCT Tipo_est, Sequencia_est, 0 Reaj_itens, Item_est AS  Item_itens,				   
    		                     REPLICATE('  ', LEN(Sequencia_est)) + RTrim(TAB1.Desc_cger) AS Descr_itens,
    		                     REPLICATE('  ', LEN(Sequencia_est)) + RTrim(codItem_est) AS Serv_Itens,
    		                     '' Unid_itens,
    		                     CAST(COALESCE(SUM(qtde_est), 0)  AS NUMERIC(18, {qtdCasaDec})) AS  Qtde_itens, 
    		                     0 Preco_itens,
    		                     CAST(COALESCE(CASE WHEN Tipo_est = 0 THEN SUM(QtdeTotEstruturaAtual) ELSE SUM(Qtde_aec) END, 0) AS NUMERIC(18, {qtdCasaDec}))  AS Qtde_Item, 
    		                     0 PrecoUnit_Item,
    		                     0 Total_Item,
    		                     CAST(COALESCE(CASE WHEN Tipo_est = 0 THEN SUM(QtdeTotEstruturaAnterior) ELSE SUM(outrasMed.Qtde_Anter) END, 0) AS NUMERIC(18, 2)) AS outrasMed_Qdade,			 
    		                     0 outrasMed_Valor				  
    		                    FROM   (
    				                       SELECT Codigo_Cger, desc_cger, Serv_est, Sequencia_est, Item_est, Tipo_est, codItem_est, qtde_est
    				                         FROM EstruturaContrato
    				                        INNER JOIN ItensDeEstrutura
    					                       ON codItem_est  = Codigo_cger
    				                        WHERE contrato_est = {codContrato}
    				                          AND empresa_est  = {codEmpresa}
    			                       ) AS tab1			  
    	                        LEFT JOIN (SELECT DISTINCT AcompExecContrato.Serv_aec, AcompExecContrato.Sequencia_aec, AcompExecContrato.CodItem_Aec, AcompExecContrato.Item_aec,
    		                                              ItensDeEstrutura.Desc_cger, Qtde_est AS Qtde_Contrato, CodMed_aec, Empresa_aec, Contrato_aec 
    					                             FROM AcompExecContrato
    				                                    INNER JOIN EstruturaContrato
    				                                       ON EstruturaContrato.Empresa_est   = AcompExecContrato.Empresa_aec
    				                                      AND EstruturaContrato.Contrato_est  = AcompExecContrato.Contrato_aec
    				                                      AND EstruturaContrato.CODItem_est   = AcompExecContrato.CODItem_aec
    				                                      AND EstruturaContrato.Item_est      = AcompExecContrato.Item_aec
    				                                      AND EstruturaContrato.Sequencia_est = AcompExecContrato.Sequencia_aec
    		                                         LEFT JOIN ItensDeEstrutura
    					                               ON AcompExecContrato.CodItem_aec  = ItensDeEstrutura.Codigo_cger
    			 		                            WHERE AcompExecContrato.Empresa_aec  = {codEmpresa}
    				                                  AND AcompExecContrato.Contrato_aec = {codContrato}
    				                                  AND AcompExecContrato.CodMed_aec   = {codMedicao}) AS DETALHE
    					                        ON  tab1.Codigo_Cger   = DETALHE.CodItem_Aec
    					                        AND tab1.Sequencia_est = DETALHE.Sequencia_aec
    					                        AND tab1.Codigo_Cger   = DETALHE.CodItem_Aec					
    	                       OUTER APPLY (SELECT COALESCE((Qtde_aec), 0) AS Qtde_Anter 
    					                      FROM AcompExecContrato  aec
    					                     WHERE Empresa_aec   = DETALHE.Empresa_aec
    					                       AND Contrato_aec  = DETALHE.Contrato_aec
    					                       AND CodMed_aec    < DETALHE.CodMed_aec
    					                       AND Item_aec      = DETALHE.Item_aec
    					                       AND Serv_aec      = DETALHE.Serv_aec
    					                       AND Sequencia_aec = DETALHE.Sequencia_aec
                                               AND codItem_aec   = DETALHE.codItem_aec) outrasMed
    	                       OUTER APPLY  (SELECT COALESCE(SUM(acompTotal.Qtde_aec), 0) AS QtdeTotEstruturaAtual
    					                       FROM AcompExecContrato acompTotal
    					                      INNER JOIN ItensContrato ic
    						                         ON ic.Empresa_itens  = acompTotal.Empresa_aec
    						                        AND ic.Contrato_itens  = acompTotal.Contrato_aec
    						                        AND ic.Item_itens      = acompTotal.Item_aec
    					                      WHERE acompTotal.Empresa_aec   = {codEmpresa}
    					                        AND acompTotal.Contrato_aec  = {codContrato}
    					                        AND acompTotal.Item_aec      = TAB1.Item_est
    					                        AND acompTotal.Sequencia_aec LIKE Tab1.Sequencia_est + '%'
    						                    AND acompTotal.CodMed_aec    = {codMedicao}) QtdeTotEstruturaAtual
    	                       OUTER APPLY  (SELECT COALESCE(SUM(acompTotal.Qtde_aec), 0) AS QtdeTotEstruturaAnterior
    					                       FROM AcompExecContrato acompTotal
    					                      INNER JOIN ItensContrato ic
    						                         ON ic.Empresa_itens   = acompTotal.Empresa_aec
    						                        AND ic.Contrato_itens  = acompTotal.Contrato_aec
    						                        AND ic.Item_itens      = acompTotal.Item_aec
    					                      WHERE acompTotal.Empresa_aec   = {codEmpresa}
    					                        AND acompTotal.Contrato_aec  = {codContrato}
    					                        AND acompTotal.Item_aec      = TAB1.Item_est
    					                        AND acompTotal.Sequencia_aec LIKE Tab1.Sequencia_est + '%'
    						                    AND acompTotal.CodMed_aec    < {codMedicao}) QtdeTotEstruturaAnterior	     			   						 			
    		                    LEFT JOIN (SELECT CodItem_Aec,
    				                          CASE CodMed_AEC WHEN {codMedicao} THEN SUM(Qtde_aec)	ELSE 0 END AS Qtde_aec,
    				                          CodMed_aec
    		                                   FROM AcompExecContrato
    					                      WHERE AcompExecContrato.Empresa_aec  = {codEmpresa}
    		                                    AND AcompExecContrato.Contrato_aec = {codContrato}
    					                        AND AcompExecContrato.CodMed_aec   = {codMedicao}
    					                      GROUP BY CodItem_Aec, CodMed_AEC) AS tab
    					                         ON  Tab.CodItem_Aec = DETALHE.CodItem_Aec
    					                        AND Tab.CodMed_aec   = DETALHE.CodMed_aec					
    	                      GROUP BY Serv_est, Sequencia_est, tab1.Codigo_Cger, Item_est, TAB1.Desc_cger, Qtde_Contrato, Tipo_est,codItem_est) rel_med
                         WHERE (Qtde_item > 0 OR tipo_est = 0)				  
                         ORDER BY Item_itens, Sequencia_est, Tipo_est, codigoItemMedicao"

            oItensMedicoes.loadDefaultView(sql)

            _repItensMedicao = oItensMedicoes.GetDataSet.Tables(0)

            Return _repItensMedicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    'retornar apenas adiantamentos vinculados
    Public Function ConsultarTotalAdiantamentosPorFornecedor(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As Repositorio.VincAdiantMedicao
        ' Lists the advances linked to the current measurement, one row per supplier name and
        ' advance discount flag. Each row is added to the current list as an adiantamento labelled
        ' with the truncated supplier name plus ' (Ad.)'. The supplier is found through the
        ' advance's payment process, taken either from processes with a parcel whose status is not
        ' 2 or from the company's paid accounts.
        Dim w_VincAdiantMedicao As New Repositorio.VincAdiantMedicao
        Dim sql As String

        Try
            sql = $"SELECT SUBSTRING(Pessoas.Nome_Pes,0,47) + ' (Ad.)' ChqNome_Proc, ISNULL(SUM(Valor_AdMed),0) AS SubTotal, CalcDesc_AdCont
                          FROM VincAdiantMedicao 
                         INNER JOIN AdiantamentoContrato AD 
                            ON Empresa_AdMed   = AD.Empresa_AdCont
                           AND Contrato_AdMed  = AD.Contrato_AdCont 
                           AND NumAdiant_AdMed = AD.Num_AdCont 
                         INNER JOIN (SELECT Empresa_Proc, Obra_Proc, Num_Proc, CodForn_Proc 
                                       FROM (SELECT Dados_Proc.Empresa_Proc, Dados_Proc.Obra_Proc, Dados_Proc.Num_Proc, Dados_Proc.CodForn_Proc 
                                               FROM Dados_Proc  
                                               LEFT JOIN Parc_Proc 
                                                 ON Dados_Proc.Empresa_Proc = Parc_Proc.Empresa_Proc
                                                AND Dados_Proc.Obra_Proc    = Parc_Proc.Obra_Proc 
                                                AND Dados_Proc.Num_Proc     = Parc_Proc.Num_Proc 
                                              WHERE Dados_Proc.Empresa_Proc =  {codEmpresa}
                                                AND StatusParc_Proc         <> 2 
                                              GROUP BY Dados_Proc.Empresa_Proc,  Dados_Proc.Num_Proc, Dados_Proc.Obra_Proc, Dados_Proc.CodForn_Proc 
                                              UNION ALL 
                                             SELECT CP.Empresa_Pag, CP.ObraProc_Pag, CP.NumProc_Pag, CP.CodForn_Pag 
                                               FROM ContasPagas CP 
                                              WHERE CP.Empresa_Pag =  {codEmpresa}
                                              GROUP BY CP.Empresa_Pag, CP.ObraProc_Pag, CP.NumProc_Pag, CP.CodForn_Pag
                                            ) AS Dados 
                                      GROUP BY Empresa_Proc, Obra_Proc, Num_Proc, CodForn_Proc 
                                    ) TAB 
                            ON Empresa_Proc   = AD.Empresa_AdCont 
                           AND Obra_Proc      = AD.Obra_AdCont 
                           AND Num_Proc       = AD.NumProc_AdCont 
                         INNER JOIN PESSOAS 
                            ON Cod_Pes        = CodForn_Proc 
                         WHERE Empresa_AdMed  = {codEmpresa}
                           AND Contrato_AdMed = {codContrato}
                           AND CodMed_AdMed   = {codMedicao}
                         GROUP BY Pessoas.Nome_Pes, CalcDesc_AdCont "
            w_VincAdiantMedicao.loadDefaultView(sql)

            ' Every row is added as a separate current row, even when two rows share a supplier
            ' name, because Adicionar does not merge.
            While Not w_VincAdiantMedicao.DefaultView.EOF
                _listaTotaisMedAtual.Adicionar(w_VincAdiantMedicao.GetColumn("ChqNome_Proc"), w_VincAdiantMedicao.GetColumn("SubTotal"), enTpTotal.adiantamento)
                w_VincAdiantMedicao.DefaultView.MoveNext()
            End While

            ' Rewinds the view to its first row for the caller when the current list has any
            ' entry.
            If _listaTotaisMedAtual.itens.Count > 0 Then
                w_VincAdiantMedicao.DefaultView.MoveFirst()
            End If

            Return w_VincAdiantMedicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    'retornar apenas adiantamentos vinculados
    Public Function ConsultarTotalAdiantamentos(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer) As Double
        ' Sums the advances linked to the current measurement into one 'Adiantamentos' row. The
        ' aggregate returns one row even with no links, so the row is added with 0 in that case.
        Dim w_VincAdiantMedicao As New Repositorio.VincAdiantMedicao
        Dim sql As String

        Try
            sql = $" SELECT ISNULL(SUM(Valor_AdMed),0) As SubTotal
                           FROM VincAdiantMedicao
                          WHERE Empresa_AdMed  = {codEmpresa} 
                            AND Contrato_AdMed = {codContrato}
                            AND CodMed_AdMed   = {codMedicao} "
            w_VincAdiantMedicao.loadDefaultView(sql)


            If w_VincAdiantMedicao.RowCount > 0 Then
                _listaTotaisMedAtual.Adicionar("Adiantamentos", w_VincAdiantMedicao.GetColumn("SubTotal"), enTpTotal.adiantamento)

                Return w_VincAdiantMedicao.GetColumn("SubTotal")
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    'retornar apenas adiantamentos vinculados
    Public Sub ConsultarTotalAdiantamentosAcumulados(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer)
        ' Sums the same advances over every measurement up to the current one. The result is added
        ' to the accumulated list and kept in _valorAdiantAcumul for ConsultarSaldoAdiantamento.
        Dim w_VincAdiantMedicao As New Repositorio.VincAdiantMedicao
        Dim sql As String

        Try
            sql = $" SELECT ISNULL(SUM(Valor_AdMed),0) As SubTotal
                           FROM VincAdiantMedicao
                          WHERE Empresa_AdMed   = {codEmpresa} 
                            AND Contrato_AdMed  = {codContrato}
                            AND CodMed_AdMed   <= {codMedicao} "
            w_VincAdiantMedicao.loadDefaultView(sql)

            If w_VincAdiantMedicao.RowCount > 0 Then
                _listaTotaisMedAcumulada.Adicionar("Adiantamentos", w_VincAdiantMedicao.GetColumn("SubTotal"), enTpTotal.adiantamento)

            End If
            ' Set whether or not the row check passed; the ISNULL aggregate normally supplies a
            ' row with at least 0.
            _valorAdiantAcumul = w_VincAdiantMedicao.GetColumn("SubTotal")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Computes the open advance balance: all advances of the contract minus those already linked
    ''' up to the current measurement. Example: 1000 in advances and 400 linked give 600.
    ''' ConsultarTotalAdiantamentosAcumulados must have set _valorAdiantAcumul first.
    ''' </summary>
    Public Sub ConsultarSaldoAdiantamento(ByVal codEmpresa As Integer, ByVal codContrato As Integer)
        Dim w_adiantamentoContrato As New Repositorio.AdiantamentoContrato
        Dim sql As String

        Try
            sql = $" SELECT ISNULL(SUM(total_adcont), 0) total_adcont FROM AdiantamentoContrato WHERE Empresa_AdCont = {codEmpresa} AND Contrato_AdCont = {codContrato} "
            w_adiantamentoContrato.loadDefaultView(sql)

            If w_adiantamentoContrato.RowCount > 0 Then
                _valorSaldoAdiantamento = w_adiantamentoContrato.GetColumn("total_adcont") - _valorAdiantAcumul
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sums, over every contract item, the value MedicaoContrato.BuscarSaldoAdContrato returns for
    ''' the item's remaining value, using the current date and time.
    ''' </summary>
    Public Function VerificaSaldoContrato() As Double
        Dim sql As String
        Dim oItensContrato As New Repositorio.ItensContrato
        Dim item As New MedicaoContrato.ItemContrato

        Try
            ' Per item, the remaining value is the absolute contract quantity minus the
            ' AcompExecContrato quantities with Status_aec 2, times price, plus
            ' SaldoMedicao_itens. That result is multiplied by 1 minus the summed discount rates
            ' over 100. The summed fixed discount is then subtracted when it does not exceed the
            ' total. Example: 100 units, 40 measured, price 10, a 10% rate and a fixed discount of
            ' 40 give 600 × 0.9 = 540, less 40 = 500.
            sql = $"SELECT Item_itens, ReajItens, CAST(CASE WHEN Total >= Valor_DescI THEN Total - Valor_DescI ELSE Total END AS NUMERIC(18 ,2)) Total, TOTAL_BRUTO 
                      FROM ( 
                             SELECT ItensContrato.Item_itens, COALESCE(Reaj_itens,0) AS ReajItens, 
                                    CAST(((ABS(CAST(Qtde_itens AS NUMERIC(18, {casaDec.Qtde} )) - COALESCE(Sum(CASE WHEN AcompExecContrato.Status_aec = 2 THEN CAST(Qtde_aec AS NUMERIC(18, {casaDec.Qtde})) ELSE 0 END),0)) * 
                                    CAST(Preco_itens As NUMERIC(18, {casaDec.Preco})) + SaldoMedicao_itens 
                                           ) * Case When Taxa_descI Is Not NULL Then Taxa_descI Else 1 END) As NUMERIC(18 ,2)) As TOTAL, ISNULL(Valor_DescI, 0) Valor_DescI, 
                                    CAST(((ABS(CAST(Qtde_itens As NUMERIC(18, {casaDec.Qtde})) - COALESCE(Sum(Case When AcompExecContrato.Status_aec = 2 Then CAST(Qtde_aec As NUMERIC(18, {casaDec.Qtde})) Else 0 End),0)) * 
                                    CAST(Preco_itens As NUMERIC(18, {casaDec.Preco})) + SaldoMedicao_itens )) As NUMERIC(18 ,2)) As TOTAL_BRUTO 
                               FROM AcompExecContrato RIGHT Join ItensContrato
                                 ON (AcompExecContrato.Item_aec = ItensContrato.Item_itens) 
                                AND (AcompExecContrato.Contrato_aec = ItensContrato.Contrato_itens) 
                                AND (AcompExecContrato.Empresa_aec = ItensContrato.Empresa_itens) 
                               LEFT JOIN (SELECT 1 - (SUM(DescItensContrato.Taxa_descI) / 100) Taxa_descI, SUM(DescItensContrato.Valor_DescI) Valor_DescI, DescItensContrato.Item_descI 
                                            FROM DescItensContrato
                                           WHERE DescItensContrato.Empresa_descI = {_empresa}
                                             AND DescItensContrato.Contrato_descI = {_contrato}
                                           GROUP BY DescItensContrato.Item_descI) DescItensContrato 
                                  ON DescItensContrato.Item_descI = ItensContrato.Item_itens
                               WHERE ItensContrato.Empresa_itens = {_empresa}
                                 AND ItensContrato.Contrato_itens = {_contrato}
                     GROUP BY ItensContrato.Item_itens, ItensContrato.Reaj_itens, ItensContrato.Qtde_itens, ItensContrato.Preco_itens, ItensContrato.SaldoMedicao_Itens, Taxa_descI, Valor_DescI) ItensContrato"

            oItensContrato.loadDefaultView(sql)


            Dim totalSaldo As Double = 0

            ' The same ItemContrato instance is refilled for every row before being passed on.
            While Not oItensContrato.DefaultView.EOF()
                item.item = oItensContrato.GetColumn("item_itens")
                item.reajuste = CType(oItensContrato.GetColumn("ReajItens"), Double)
                item.subTotal = CType(oItensContrato.GetColumn("Total"), Double)

                totalSaldo += medicaoContrato.BuscarSaldoAdContrato(item, _empresa, contrato, _obra, Now)
                oItensContrato.DefaultView.MoveNext()
            End While

            Return totalSaldo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes the measured total of the whole contract. It adds the item totals of every
    ''' measurement, the additions with Tipo_Acd 0, a reajuste computed per reajustable item from
    ''' its measured value, and the measurement-level additions MedicaoContrato returns. The result
    ''' is stored in _valorTotalMedicoes and returned.
    ''' </summary>
    Public Function CalculaValorMedido() As Double
        Dim sql As String
        Dim medicao As New Repositorio.Medicoes
        Dim valorMedicaoRepresVariacao As Double
        Dim valorReajuste As Double
        Dim item As New MedicaoContrato.ItemContrato

        Try
            ' Sums item totals across all measurements of the contract, whatever their status or
            ' number.
            sql = $"SELECT SUM(CAST(Total_item AS NUMERIC(18, 2))) AS ValorMedido
                      FROM Medicoes
                     INNER JOIN ItensMedicao
                        ON  ItensMedicao.Empresa_Item = Medicoes.Empresa_med
                       AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med
                       AND ItensMedicao.CodMed_Item = Medicoes.Cod_med
                     WHERE  Empresa_med = {_empresa}
                       AND Contrato_med = {_contrato}"
            medicao.loadDefaultView(sql)

            valorMedicaoRepresVariacao = 0
            If medicao.RowCount > 0 Then
                valorMedicaoRepresVariacao = medicao.GetColumn("ValorMedido")
            End If

            sql = $"SELECT CAST(COALESCE(SUM(Valor_Acd), 0) As NUMERIC(18, 2)) As Acrescimos
                      FROM AcresDescMedicao
                     WHERE Empresa_Acd = {_empresa}
                       AND Contrato_Acd = {_contrato}
                       AND Tipo_Acd     = 0 "

            medicao.loadDefaultView(sql)
            If medicao.RowCount > 0 Then
                valorMedicaoRepresVariacao += medicao.GetColumn("Acrescimos")
            End If

            ' Groups the measured value by reajuste date, service and item for measurements whose
            ' status is neither 1 nor 2 and whose item has a reajuste index above 0. A missing
            ' reajuste date is replaced by the database's current date.
            sql = $"SELECT COALESCE(Medicoes.DataReajuste_med, GETDATE()) AS DataReajuste_med,
                           ItensMedicao.Ins_Item,
                           ItensContrato.Reaj_itens,
                           SUM(CAST(Total_item AS NUMERIC(18, 2))) AS Valor,
                           ItensContrato.Item_itens
                      FROM Medicoes
                     INNER JOIN ItensMedicao
                        ON ItensMedicao.Empresa_Item = Medicoes.Empresa_med
                       AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med
                       AND ItensMedicao.CodMed_Item = Medicoes.Cod_med
                     INNER JOIN ItensContrato
                        ON ItensContrato.Empresa_itens = ItensMedicao.Empresa_Item
                       AND ItensContrato.Contrato_itens = ItensMedicao.Contrato_Item
                       AND ItensContrato.Serv_itens = ItensMedicao.Ins_Item
                       AND ItensContrato.Item_itens = ItensMedicao.ItensCont_Item
                     WHERE Medicoes.Empresa_med = {_empresa}
                       AND Medicoes.Contrato_med = {_contrato}
                       AND Medicoes.Status_med NOT IN (1, 2)
                       AND ItensContrato.Reaj_itens > 0
                     GROUP BY COALESCE(Medicoes.DataReajuste_med, GETDATE()), ItensMedicao.Ins_Item, ItensContrato.Reaj_itens, ItensContrato.Item_itens"

            medicao.loadDefaultView(sql)

            valorReajuste = 0
            ' Each row's reajuste from RetornarValorAcrescimoContrato is added, reusing the same
            ' item object for every row.
            While Not medicao.DefaultView.EOF
                item.reajuste = CType(medicao.GetColumn("Reaj_itens"), Double)
                item.item = CType(medicao.GetColumn("Item_itens"), Integer)
                item.subTotal = CType(medicao.GetColumn("Valor"), Double)

                valorReajuste += medicaoContrato.RetornarValorAcrescimoContrato(item, _empresa, contrato, _obra, Now, True, "", 0)

                medicao.DefaultView.MoveNext()
            End While
            valorReajuste += medicaoContrato.RetornarValAcresMedicao(_empresa, _contrato, "", 0, 1, 0)
            ' Combines the item totals and additions with the reajuste, then stores the result in
            ' the property that CalcularTotaisMedicao reads.
            _valorTotalMedicoes = valorMedicaoRepresVariacao + valorReajuste

            Return _valorTotalMedicoes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes every monetary total of the report. Order matters: the accumulated advances feed
    ''' the advance balance, the reajuste pass feeds the reajusted total, and the subtotals need
    ''' _repItensMedicao already loaded by InicializarRelatorio.
    ''' </summary>
    Public Sub CalcularTotaisMedicao()

        Try
            ConsultarTotalAdiantamentosAcumulados(empresa, _contrato, _medicao)
            ConsultarSaldoAdiantamento(empresa, _contrato)
            CalcularValorReajuste()
            CalcularTotalReajustadoContrato()
            CalculaValorMedido()

            ' Example: a reajusted total of 10000, a measured total of 6000 and open advances of
            ' 600 give 3400.
            _valorTotalConsiderandoAdiant = _valorTotalReaj - _valorTotalMedicoes - _valorSaldoAdiantamento

            ' Without structure, every row is an item row. With structure, only Tipo_est 0 rows
            ' are summed: the item rows plus the type-0 structure rows, whose money columns are
            ' zero, so each item value counts once. The current or accumulated excess value is
            ' then added.
            With _repItensMedicao
                If Not _mostrarEstrutura Then
                    _subTotalMedicaoEExcedente = (From x In .AsEnumerable()
                      Select Double.Parse(x("ValorAtualPeriodo"))).Sum + TotalizarValorExcedenteMedicao()
                    _subTotalMedicaoEExcedenteAcum = (From x In .AsEnumerable()
                      Select Double.Parse(x("ValorAcumulada"))).Sum + TotalizarValorExcedenteAcumulado()
                Else
                    _subTotalMedicaoEExcedente = (From x In .AsEnumerable()
                      Where x.Field(Of Integer)("Tipo_est") = 0
                      Select Double.Parse(x("ValorAtualPeriodo"))).Sum + TotalizarValorExcedenteMedicao()
                    _subTotalMedicaoEExcedenteAcum = (From x In .AsEnumerable()
                      Where x.Field(Of Integer)("Tipo_est") = 0
                      Select Double.Parse(x("ValorAcumulada"))).Sum + TotalizarValorExcedenteAcumulado()
                End If

            End With

            ' Uses _valorReajuste and _valorReajusteAcum, which were set earlier by
            ' CalcularValorReajuste in this method.
            _totalBrutoMedicaoAtual = _subTotalMedicaoEExcedente + _valorReajuste
            _totalBrutoMedicaoAcum = _subTotalMedicaoEExcedenteAcum + _valorReajusteAcum

            ' Both totalisers must run before the invoice value below, since they set the two
            ' amounts it subtracts.
            TotalizarValorDescontosNormais()
            TotalizarValorAdiantamentosIncidirDescontos()

            _valorNF = _totalBrutoMedicaoAtual - _totalDescNaoCalcDesc - _vlrAdiantVincCalcNf
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the excess value recorded on the current measurement; COALESCE makes it 0 when none
    ''' is recorded.
    ''' </summary>
    Public Function TotalizarValorExcedenteMedicao() As Double
        Dim sql As String

        Dim w_medicoes As New Repositorio.Medicoes

        Try
            sql = $"SELECT COALESCE(SUM(ValorExcedente_med),0) AS Total 
                          FROM Medicoes
                         WHERE Empresa_med = {_empresa}
                          AND Contrato_med = {_contrato}
                          AND Cod_med      = {_medicao} "
            w_medicoes.loadDefaultView(sql)
            Return w_medicoes.GetColumn("Total")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the excess value summed over every measurement up to the current one.
    ''' </summary>
    Public Function TotalizarValorExcedenteAcumulado() As Double
        Dim sql As String

        Dim w_medicoes As New Repositorio.Medicoes

        Try
            sql = $"SELECT COALESCE(SUM(ValorExcedente_med),0) AS Total 
                          FROM Medicoes
                         WHERE Empresa_med = {_empresa}
                          AND Contrato_med = {_contrato}
                          AND Cod_med     <= {_medicao} "
            w_medicoes.loadDefaultView(sql)
            Return w_medicoes.GetColumn("Total")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' One query gives both figures: the accumulated sum of discounts that are not type 2, and the
    ''' part of it on the current measurement with CalcDesc_DescM = 1. Both values are reset before
    ''' reading, so a missing row leaves zeros.
    ''' </summary>
    Public Sub TotalizarValorDescontosNormais()
        Dim sql As String

        Dim w_descMedicao As New Repositorio.DescMedicao

        Try

            sql = $"SELECT ISNULL(CAST(SUM(Valor_DescM) As NUMERIC(18, 2)), 0) AS ValorDescMedicoesAcum, 
                               ISNULL(CAST(SUM(CASE WHEN DescMedicao.CalcDesc_DescM = 1 AND CodMed_DescM = {_medicao} THEN Valor_DescM ELSE 0 END) As NUMERIC(18, 2)), 0) ValorNaoCalcDesc 
                          FROM DescMedicao
                         WHERE Empresa_DescM          = {_empresa}
                           AND Contrato_DescM         = {_contrato}
                           AND CodMed_DescM          <= {_medicao}
                           AND ISNULL(Tipo_DescM, 0) <> 2 "
            w_descMedicao.loadDefaultView(sql)

            _totalDescNaoCalcDesc = 0
            _totalDescNormalAcum = 0

            If w_descMedicao.RowCount > 0 Then
                _totalDescNaoCalcDesc = w_descMedicao.GetColumn("ValorNaoCalcDesc")
                _totalDescNormalAcum = w_descMedicao.GetColumn("ValorDescMedicoesAcum")
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sums the linked advances of the current measurement whose advance is flagged CalcDesc_AdCont
    ''' = 1; CalcularTotaisMedicao subtracts this amount in the invoice value. The value is reset to
    ''' 0 before reading.
    ''' </summary>
    Public Sub TotalizarValorAdiantamentosIncidirDescontos()
        Dim sql As String

        Dim w_vincAdMed As New Repositorio.VincAdiantMedicao

        Try

            sql = $"SELECT ISNULL(CAST(SUM(Valor_AdMed) As NUMERIC(18, 2)), 0) As VincAdMed 
                          FROM VincAdiantMedicao
                         INNER JOIN AdiantamentoContrato 
                            ON Empresa_AdMed   = Empresa_AdCont
                           AND Contrato_AdMed  = Contrato_AdCont
                           AND NumAdiant_AdMed = Num_AdCont
                         WHERE Empresa_AdMed   = {_empresa}
                           AND Contrato_AdMed  = {_contrato}
                           AND CodMed_AdMed    = {_medicao}
                           AND CalcDesc_AdCont = 1"
            w_vincAdMed.loadDefaultView(sql)

            _vlrAdiantVincCalcNf = 0
            If w_vincAdMed.RowCount > 0 Then
                _vlrAdiantVincCalcNf = w_vincAdMed.GetColumn("VincAdMed")
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Carrega a lista de descontos e deduções da medição sendo emitida. 
    ''' Caso o parametro descontosDetalhados seja true os descontos e deduções são apresentados de forma detalhada, caso seja false, apresenta apenas o totalizador de descontos normais, descontos vinculados e deduções medição verificando se pertence a medição atual e acumulada
    ''' No caso de descontos normais é carregado a partir da classe ListaDescontosMedicao, onde é tratado os valores Ipi e Icms
    ''' </summary>
    ''' <param name="descontosDetalhados"></param>
    Public Sub descontosEDeducoes(ByVal descontosDetalhados As Boolean)
        ' Fills both lists with discount rows. The three loaders run first and add their own rows,
        ' then the grouped items from _listaDescontosMedicao follow. A group of the current
        ' measurement adds a current row; every group merges into the accumulated row with the
        ' same label or creates one. Example: INSS 50 in measurement 1 and 60 in measurement 2,
        ' with current 2, give current INSS 60 and accumulated INSS 110.
        Dim posicao As Integer
        Dim item
        Dim listaDescontos

        Try

            'CARREGA OS DESCONTOS NORMAIS
            descontosNormais()

            'CARREGA OS DESCONTOS VINCULADOS À NF DE MEDIÇÕES APROVADAS
            descontosMedicoesAprovadas()

            'CARREGA AS DEDUÇÕES VINCULADAS A PROCESSOS DE MEDIÇÃO QUE ESTÃO MEDIDAS
            descontosMedicoesMedidas()

            'LISTA OS DESCONTOS E DEDUÇÕES
            If descontosDetalhados Then
                ' item and listaDescontos have no declared type, so the members of the anonymous
                ' group results are read by late binding.
                listaDescontos = (From c In _listaDescontosMedicao.Itens
                                  Group By c.nominal, c.descricaodesconto, c.medicao
                                  Into totalImposto = Sum(c.valorimposto)
                                  Select nominal, descricaodesconto, medicao, totalImposto).ToList()
            Else
                ' Without detail, items that differ only in description fall into one group per
                ' nominal and measurement.
                listaDescontos = (From c In _listaDescontosMedicao.Itens
                                  Group By c.nominal, c.medicao
                                  Into totalImposto = Sum(c.valorimposto)
                                  Select nominal, medicao, totalImposto).ToList()
            End If

            For Each item In listaDescontos
                If descontosDetalhados Then
                    ' In detailed mode the label is 'nominal (description)', so the same nominal
                    ' with different descriptions stays in separate rows.
                    If item.medicao = _medicao Then
                        'CARREGA OS DADOS PARA MONTAR OS DESCONTOS DE MEDIÇÃO ATUAL
                        _listaTotaisMedAtual.Adicionar(item.nominal & " (" & item.descricaodesconto & ")", Math.Round(item.totalImposto, 2), enTpTotal.descVinculado)
                    End If
                    'ACUMULADOS
                    posicao = _listaTotaisMedAcumulada.indice(item.nominal & " (" & item.descricaodesconto & ")")
                    ' Merging by label also matches rows the three loaders added earlier when
                    ' their text is equal. Each group is rounded to two decimals before it is
                    ' added.
                    If posicao <> -1 Then
                        With _listaTotaisMedAcumulada.itens(posicao)
                            .valorDesc += Math.Round(item.totalImposto, 2)
                        End With
                    Else
                        _listaTotaisMedAcumulada.Adicionar(item.nominal & " (" & item.descricaodesconto & ")", Math.Round(item.totalImposto, 2), enTpTotal.descVinculado)
                    End If
                Else
                    'ATUAL
                    If item.medicao = _medicao Then
                        'CARREGA OS DADOS PARA MONTAR OS DESCONTOS DE MEDIÇÃO ATUAL
                        _listaTotaisMedAtual.Adicionar(item.nominal, Math.Round(item.totalImposto, 2), enTpTotal.descVinculado)
                    End If
                    'ACUMULADOS
                    posicao = _listaTotaisMedAcumulada.indice(item.nominal)
                    If posicao <> -1 Then
                        With _listaTotaisMedAcumulada.itens(posicao)
                            .valorDesc += Math.Round(item.totalImposto, 2)
                        End With
                    Else
                        _listaTotaisMedAcumulada.Adicionar(item.nominal, Math.Round(item.totalImposto, 2), enTpTotal.descVinculado)
                    End If

                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Adds one 'Descontos da Medição' row to each list, holding the current-measurement or
    ''' accumulated sum of discounts that are not type 2. The aggregate always yields a single row,
    ''' and each list gets the row only when its value is above zero.
    ''' </summary>
    Public Sub descontosNormais()
        Dim sql As String
        Dim sqlDescvinc As New DAL.SqlClientEntity
        Dim rcs As New Recordset

        Try
            sql = String.Format("SELECT 'Descontos da Medição' AS nominal 
                        ,ISNULL(SUM(CASE WHEN CodMed_DescM = {0}  THEN Valor_DescM ELSE 0 END), 0) valorDescMedAtual
                           ,ISNULL(SUM(Valor_DescM), 0) valorDescAcumulado
                      FROM DescMedicao 
                     WHERE Empresa_DescM  = {1} 
                       AND Contrato_DescM = {2} 
                       AND CodMed_DescM  <= {3} 
                       AND ISNULL(Tipo_DescM, 0) <> 2",
                                _medicao,
                              _empresa,
                              _contrato,
                              _medicao)

            rcs = sqlDescvinc.LoadSqlRecordset(sql)
            While Not rcs.EOF
                If rcs.Fields("valorDescMedAtual").Value > 0 Then _listaTotaisMedAtual.Adicionar(rcs.Fields("nominal").Value, rcs.Fields("valorDescMedAtual").Value, enTpTotal.descNormal)
                If rcs.Fields("valorDescAcumulado").Value > 0 Then _listaTotaisMedAcumulada.Adicionar(rcs.Fields("nominal").Value, rcs.Fields("valorDescAcumulado").Value, enTpTotal.descNormal)

                rcs.MoveNext()
            End While

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads the deductions (Tipo_Acd 1, Modo_Acd 1) attached to measurement process parcels up to
    ''' the current measurement, grouped by payee and measurement. Rows of the current measurement
    ''' go to the current list. Every row merges by payee name into the accumulated list, rounded to
    ''' two decimals.
    ''' </summary>
    Public Sub descontosMedicoesMedidas()
        Dim sql As String
        Dim sqlDescvinc As New DAL.SqlClientEntity
        Dim rcs As New Recordset
        Dim posicao As Integer

        Try
            sql = String.Format("SELECT ParcProcMedicao.ChqNome_Proc,
                           ISNULL(SUM(AcresDescMedicao.Valor_Acd), 0) AS Valor, ParcProcMedicao.CodMed_Proc,
                           Modo_Acd
                      FROM ParcProcMedicao
                     INNER JOIN AcresDescMedicao
                        ON ParcProcMedicao.NumParc_Proc = AcresDescMedicao.NumParcFilho_Acd
                       AND ParcProcMedicao.Num_Proc = AcresDescMedicao.NumProcFilho_Acd
                       AND ParcProcMedicao.CodMed_Proc = AcresDescMedicao.CodMed_Acd
                       AND ParcProcMedicao.Contrato_Proc = AcresDescMedicao.Contrato_Acd
                       AND ParcProcMedicao.Empresa_Proc = AcresDescMedicao.Empresa_Acd
                     WHERE AcresDescMedicao.Tipo_Acd = 1
                       AND AcresDescMedicao.Modo_Acd = 1
                       AND ParcProcMedicao.Empresa_Proc = {0}
                       AND ParcProcMedicao.Contrato_Proc = {1}
                       AND ParcProcMedicao.CodMed_Proc <= {2}
                     GROUP BY ParcProcMedicao.ChqNome_Proc, Modo_ACD, CodMed_Proc",
                              _empresa,
                              _contrato,
                              _medicao)

            rcs = sqlDescvinc.LoadSqlRecordset(sql)
            While Not rcs.EOF

                If rcs.Fields("CodMed_Proc").Value = _medicao Then _listaTotaisMedAtual.Adicionar(rcs.Fields("ChqNome_Proc").Value, Math.Round(rcs.Fields("Valor").Value, 2), enTpTotal.descNormal)

                posicao = _listaTotaisMedAcumulada.indice(rcs.Fields("ChqNome_Proc").Value)
                If posicao <> -1 Then
                    With _listaTotaisMedAcumulada.itens(posicao)
                        .valorDesc += Math.Round(rcs.Fields("Valor").Value, 2)
                    End With
                Else
                    _listaTotaisMedAcumulada.Adicionar(rcs.Fields("ChqNome_Proc").Value, Math.Round(rcs.Fields("Valor").Value, 2), enTpTotal.descNormal)
                End If
                rcs.MoveNext()
            End While
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads the type 2 discounts of measurements with Status_med 1 up to the current one, grouped
    ''' by payee name and measurement. They are applied to the lists the same way as in
    ''' descontosMedicoesMedidas.
    ''' </summary>
    Public Sub descontosMedicoesAprovadas()
        Dim sql As String
        Dim sqlDescvinc As New DAL.SqlClientEntity
        Dim rcs As New Recordset
        Dim posicao As Integer

        Try
            ' The payee name comes from a contract discount or a tax code matched on
            ' CodDescI_DescM. Tax codes are reached through the IRRF, PIS, COFINS, INSS, CSLL and
            ' ISS columns of the fiscal service codes, while contract discounts carry Num_csf 0.
            ' The join also requires Num_csf to equal the fiscal code of a composition used in the
            ' measurement's items. With no match, the contracted person's name is used.
            sql = String.Format("SELECT ISNULL(ChqNominal_DescCon, nome_pes)   ChqNome_Proc, 
                           ISNULL(SUM(DescMedicao.Valor_DescM), 0)  AS Valor, DescMedicao.CodMed_DescM
                      FROM DescMedicao 
                      LEFT JOIN (SELECT DISTINCT Cod_DescCon, ChqNominal_DescCon, 0 Num_csf
                                   FROM DescontoContrato 
                                  UNION 
                                 SELECT DISTINCT CAST(Num_Cimp AS VARCHAR(10)) AS Cod_DescCon, NominalProc_Cimp AS ChqNominal_descCon, Num_csf 
                          FROM CodigoImposto 
                         INNER JOIN (SELECT Num_csf, NumCimpIRRF_csf AS NumImposto 
    		                        FROM CodigoServicoFiscal 
    		                        UNION ALL 
    		                       SELECT Num_csf, NumCimpPIS_csf AS NumImposto 
    	                             FROM CodigoServicoFiscal 
    		                        UNION SELECT Num_csf, NumCimpCOFINS_csf AS NumImposto 
    			                     FROM CodigoServicoFiscal 
    		                        UNION ALL                                  
    		                       SELECT Num_csf, NumCimpINSS_csf AS NumImposto 
    		                         FROM CodigoServicoFiscal 
    			                    UNION ALL                                  
    		                       SELECT Num_csf, NumCimpCSLL_csf AS NumImposto 
    			                     FROM CodigoServicoFiscal 
    		                        UNION ALL
    		                       SELECT Num_csf, NumCimpISS_csf AS NumImposto 
    			                     FROM CodigoServicoFiscal) AS TabAux 
                     ON CodigoImposto.Num_Cimp = TabAux.NumImposto) AS DescontoContrato 
                     ON DescMedicao.CodDescI_DescM = DescontoContrato.Cod_DescCon
                     AND Num_csf = (SELECT TOP 1 NumCsf_comp 
                                          FROM Composicoes INNER JOIN ItensMedicao ON Ins_item = Cod_comp 
                                         WHERE Empresa_item  = DescMedicao.Empresa_DescM 
                                           AND Contrato_item = DescMedicao.Contrato_DescM
                                           AND CodMed_item   = DescMedicao.CodMed_DescM) 
                     INNER JOIN Contratos 
                        ON Contratos.empresa_cont = DescMedicao.Empresa_DescM 
                       AND Contratos.cod_cont = DescMedicao.Contrato_DescM INNER JOIN Pessoas 
                        ON Pessoas.cod_pes = Contratos.CodPes_cont 
                     INNER JOIN Medicoes 
                        ON Medicoes.Contrato_med = DescMedicao.Contrato_DescM 
                       AND Medicoes.Cod_med = DescMedicao.CodMed_DescM 
                       AND Medicoes.Empresa_med = DescMedicao.Empresa_DescM
                     WHERE DescMedicao.Empresa_DescM = {0} 
                       AND DescMedicao.Contrato_DescM = {1} 
                       AND DescMedicao.CodMed_DescM <= {2} 
                       AND DescMedicao.Tipo_DescM = 2
                       AND Medicoes.Status_med = 1
                     GROUP BY DescontoContrato.ChqNominal_DescCon, Nome_pes, CodMed_DescM ",
                              _empresa,
                              _contrato,
                              _medicao)

            rcs = sqlDescvinc.LoadSqlRecordset(sql)
            While Not rcs.EOF

                If rcs.Fields("CodMed_DescM").Value = _medicao Then _listaTotaisMedAtual.Adicionar(rcs.Fields("ChqNome_Proc").Value, Math.Round(rcs.Fields("Valor").Value, 2), enTpTotal.descNormal)

                ' The accumulated row is merged by payee name, so the same payee across several
                ' measurements ends up as one row.
                posicao = _listaTotaisMedAcumulada.indice(rcs.Fields("ChqNome_Proc").Value)
                If posicao <> -1 Then
                    With _listaTotaisMedAcumulada.itens(posicao)
                        .valorDesc += Math.Round(rcs.Fields("Valor").Value, 2)
                    End With
                Else
                    _listaTotaisMedAcumulada.Adicionar(rcs.Fields("ChqNome_Proc").Value, Math.Round(rcs.Fields("Valor").Value, 2), enTpTotal.descNormal)
                End If
                rcs.MoveNext()
            End While
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' retorna o total de descontos contabilizados na medição 
    ''' </summary>
    ''' <returns></returns>
    Public Function totalDescontos() As Double
        ' Sums the values of current rows typed descNormal, descVinculado or adiantamento, leaving
        ' out the reajuste rows (type 0). Example: a discount of 100, an advance of 50 and a
        ' reajuste of 20 give 150.
        Try
            totalDescontos = listaTotaisMedAtual.itens.FindAll(Function(x)
                                                                   Return New Byte() {enTpTotal.descNormal, enTpTotal.descVinculado, enTpTotal.adiantamento}.Contains(x.tipo)
                                                               End Function).Sum(Function(x) x.valorDesc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' retorna o total de descontos acumulados desde a primeira medição até a medição selecionada
    ''' </summary>
    ''' <returns></returns>
    Public Function totalDescontosAcumulado() As Double
        ' Applies the same filter to the accumulated list, where merged rows count once with their
        ' summed value.
        Try
            totalDescontosAcumulado = listaTotaisMedAcumulada.itens.FindAll(Function(x)
                                                                                Return New Byte() {enTpTotal.descNormal, enTpTotal.descVinculado, enTpTotal.adiantamento}.Contains(x.tipo)
                                                                            End Function).Sum(Function(x) x.valorDesc)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region


End Class
