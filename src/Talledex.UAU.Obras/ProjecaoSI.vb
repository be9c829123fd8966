Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio


<ComClass()> _
Partial Public Class ProjecaoSI

#Region "Events & Enums"
    Private _EventosAcoesValue As New ObrasEventos
    Public Property EventosAcoesValue As ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
        Set(ByVal value As ObrasEventos)
            _EventosAcoesValue = value
        End Set
    End Property
#End Region

#Region "Atributos"
    Private _listaVP As New VpSiPendente
    Private _listaPlanProd As New List(Of PlanProdInfo)
    Private _listaPagamentosSIMedicao As New List(Of PagamentosSIInfo)
    Private _listaAcresc As New ContratosServicos.Classes.ListaAcrescimos
    Private _stringLista As String = ""
    Private _empresa As Integer
    Private _obra As String
    Private _insumo As String = ""
    Private _servico As String = ""
    Private _contrato As Integer = 0
    Private _produto As Integer = 0
    Private _item As String = ""
    Private _mes As String = ""
    Private _encargo As Boolean = False
    Private _geraFolha As Boolean = False
    Private _executarComLista As Boolean = False
    Private _fechaAutomatico As Boolean = False
    Private _podeAlterarCusto As Boolean = True

#End Region

#Region "Propriedades"

    Public Property empresa() As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal value As Integer)
            _empresa = value
        End Set
    End Property
    Public Property obra() As String
        Get
            Return _obra
        End Get
        Set(ByVal value As String)
            _obra = value
        End Set
    End Property
    Public Property insumo() As String
        Get
            Return _insumo
        End Get
        Set(ByVal value As String)
            _insumo = value
        End Set
    End Property

    Public Property servico() As String
        Get
            Return _servico
        End Get
        Set(value As String)
            _servico = value
        End Set
    End Property

    Public Property contrato() As Integer
        Get
            Return _contrato
        End Get
        Set(ByVal value As Integer)
            _contrato = value
        End Set
    End Property
    Public Property produto() As Integer
        Get
            Return _produto
        End Get
        Set(ByVal value As Integer)
            _produto = value
        End Set
    End Property
    Public Property item() As String
        Get
            Return _item
        End Get
        Set(ByVal value As String)
            _item = value
        End Set
    End Property
    ''' <summary>
    ''' Mês e ano de referência da si a ser criada
    ''' </summary>
    ''' <remarks>
    ''' formato dd/mm/aaaa
    ''' </remarks>
    Public Property mes() As String
        Get
            Return _mes
        End Get
        Set(ByVal value As String)
            _mes = value
        End Set
    End Property

    Public Property encargo() As Boolean
        Get
            Return _encargo
        End Get
        Set(value As Boolean)
            _encargo = value
        End Set
    End Property
    Public Property geraFolha() As Boolean
        Get
            Return _geraFolha
        End Get
        Set(value As Boolean)
            _geraFolha = value
        End Set
    End Property

    Public Property recalculoEncargo() As Boolean
        Get
            Return _recalculoEncargo
        End Get
        Set(value As Boolean)
            _recalculoEncargo = value
        End Set
    End Property

    Private _recalculoEncargo As Boolean = False

    ''' <summary>
    ''' Indica a origem da geração desta projeção de SI
    ''' </summary>
    ''' <value>
    ''' 0 - Geração padrão
    ''' 1 - Geração na matriz de funcioários do contrato de mão de obra
    ''' 2 - Geração de MO fora de medição
    ''' 3 - Geração no Mapa de Mão de Obra
    ''' </value>
    Public Property origemGeracaoSi() As Byte
        Get
            Return _origemGeracaoSi
        End Get
        Set(value As Byte)
            _origemGeracaoSi = value
        End Set
    End Property

    Private _origemGeracaoSi As Byte
#End Region

#Region "Propriedades computadas"
    ''' <summary>
    ''' Retorna a String de insumos e meses que serão gerados insumos a receber
    ''' </summary>
    Public Property stringLista As String
        Get
            Dim aux As String

            If _stringLista = "" Then
                aux = ""
            Else
                ' The stored list always starts with a comma, so the getter drops that first
                ' character. For example, ",A|01/31/2020,B|02/29/2020" is returned as
                ' "A|01/31/2020,B|02/29/2020".
                aux = _stringLista.Remove(0, 1)
            End If

            Return aux
        End Get
        Set(ByVal value As String)
            ' The value is stored with a leading comma so that reading it back returns exactly
            ' what was set, and so that later entries from AdicionarInsumoLista keep the same
            ' ",insumo|MM/dd/yyyy" layout.
            _stringLista = "," & value
        End Set
    End Property

    Public Property listaVP As VpSiPendente
        Get
            Return _listaVP
        End Get
        Set(ByVal value As VpSiPendente)
            _listaVP = value
        End Set
    End Property

    ''' <summary>
    ''' Lista de Acréscimos Contratuais ao ser criado
    ''' </summary>
    Public Property listaAcresc As ContratosServicos.Classes.ListaAcrescimos
        Get
            Return _listaAcresc
        End Get
        Set(ByVal value As ContratosServicos.Classes.ListaAcrescimos)
            _listaAcresc = value
        End Set
    End Property
#End Region

#Region "Geração de SI"
    Private _listaInsumosMedicao As New List(Of String)
    Private _listaComando As New List(Of String)
    Private _listaInsumoPL As List(Of InsumoPL)
    Private mesesParaGerarSI As New List(Of Date)
    Dim _BuscarFechamentoAutomatico As Boolean = True

    ''' <summary>
    ''' Hidden from COM because generic lists cannot be exposed through the COM class interface.
    ''' </summary>
    <ComVisible(False)>
    Public Property listaSIGerar As New List(Of Repositorio.SiPendInfo)

#End Region

#Region "Construtores"
    Public Sub New()
    End Sub

    Public Sub New(empresa As Integer, obra As String, buscarFechamentoAutomatico As Boolean, podeAlterarCusto As Boolean)
        _empresa = empresa
        _obra = obra
        _executarComLista = False
        _fechaAutomatico = buscarFechamentoAutomatico
        ' This constructor turns off the automatic-closing lookup and uses the flag from the
        ' caller instead. The parameterless constructor keeps the lookup on and leaves
        ' _fechaAutomatico False.
        _BuscarFechamentoAutomatico = False
        _podeAlterarCusto = podeAlterarCusto
    End Sub

    ''' <summary>
    ''' This is shared, so turning it off affects every instance in the process. It stays off
    ''' until AtivarValidacaoValorLimite is called.
    ''' </summary>
    Private Shared Property ValidarValorLimiteObraGlobal As Boolean = True
    Public Shared Sub DesativarValidacaoValorLimite()
        ValidarValorLimiteObraGlobal = False
    End Sub

    Public Shared Sub AtivarValidacaoValorLimite()
        ValidarValorLimiteObraGlobal = True
    End Sub

#End Region

#Region "Métodos Públicos"

    Public Sub AdicionarInsumoLista(insumo As String, mes As String, Optional tipoPgtoIns As Byte = 0)
        With Me
            Dim insumoAux As String = insumo
            Dim mesAux As String = mes
            ' The leading comma in the search anchors each entry's start, so adding "A" is not
            ' mistaken for a duplicate of an existing "BA" entry. The month is parsed with
            ' CDate under the current culture and then rewritten as MM/dd/yyyy, so the same
            ' month given in different text forms is stored only once.
            If Not (_stringLista.Contains(("," & insumoAux & "|" & Format(CDate(mesAux), "MM/dd/yyyy")))) Then
                _stringLista = _stringLista & "," & insumoAux & "|" & Format(CDate(mesAux), "MM/dd/yyyy")
            End If

            ' Only items with payment type 1 also go into the measurement list. This list has
            ' its own duplicate check, separate from the string list.
            If tipoPgtoIns = 1 And _listaInsumosMedicao.FindIndex(Function(str) str.Equals((insumoAux & "|" & Format(CDate(mesAux), "MM/dd/yyyy")))) = -1 Then
                _listaInsumosMedicao.Add(insumo & "|" & Format(CDate(mes), "MM/dd/yyyy"))
            End If

            ' Set after any call, even when the item was already listed, so processing then
            ' uses the accumulated list.
            _executarComLista = True
        End With
    End Sub


    ''' <summary>
    ''' Método que adiciona os itens ao objeto de geração de SI,
    ''' tendo como base o ganho financeiro acumulado.
    ''' A propriedade SiPendInfo.Mes deve ser completada quando o item precisa ser
    ''' gerado em um mês específico.
    ''' </summary>
    ''' <param name="mes">
    ''' Mês de referência do item.
    ''' Para ignorar essa propriedade, passar o valor de 'DateTime.MinValue'
    ''' </param>
    Public Sub AdicionarInsumoListaSiGerar(empresa As Integer, obra As String, insumo As String, servico As String, item As String, contrato As Integer,
                                           produto As Integer, mes As Date)
        ' These properties are overwritten on every call, so afterwards they hold the values
        ' of the last item added.
        Me.empresa = empresa
        Me.obra = obra
        Me.insumo = insumo
        Me.servico = servico
        Me.item = item
        Me.contrato = contrato
        Me.produto = produto
        ' DateTime.MinValue means no specific month. In that case mes is left empty, while the
        ' item itself still carries MinValue.
        Me.mes = ""
        If Not DateTime.MinValue.Equals(mes) Then Me.mes = CStr(mes)

        ' Each call adds a new item without checking for duplicates. The company is narrowed
        ' to Int16, so a value outside -32768..32767 throws OverflowException.
        listaSIGerar.Add(
                   New SiPendInfo(CType(empresa, Int16), obra, insumo, servico, item, 0, 0, mes, contrato, produto, 0, 0, 0, 0))

    End Sub

    ''' <summary>
    ''' Método que adiciona os itens ao objeto de geração de SI,
    ''' tendo como base o ganho financeiro acumulado.
    ''' Os itens desse método serão inseridos na SI de meses: anterior e proximo.
    ''' </summary>
    Public Sub AdicionarInsumoListaSiGerarSemMes(empresa As Integer, obra As String, insumo As String, servico As String, item As String, contrato As Integer, produto As Integer)
        ' Date.MinValue is the marker for "no specific month" that AdicionarInsumoListaSiGerar
        ' checks for.
        AdicionarInsumoListaSiGerar(empresa, obra, insumo, servico, item, contrato, produto, Date.MinValue)
    End Sub

#End Region

End Class
