' Holds one planning line keyed by empresa, obra, produto, contrato, item and servico, with an
' input, a month, and an editable quantity and price. Either filling constructor stores the month
' three ways: as CStr text, as month/day/year text from FormatarData, and as the Date itself. It
' also copies the starting quantity into an Original field. Nested ServicoPlanejamento and Compins
' objects hang off ServicoPL and InsumoPL and stay Nothing until assigned.
Namespace UAUApi.Models.Planejamento
Public Class PlanejamentoModelo
    ''' <summary>
    ''' Full constructor. qtde and preco are each written twice, so the current and Original values
    ''' start equal; for example, qtde 12.5 gives Qtde = QtdeOriginal = 12.5.
    ''' </summary>
    Sub New(empresa As Integer, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, descricaoServico As String, insumo As String, descricaoInsumo As String, mes As Date, qtde As Double, preco As Double)
        _empresa = empresa
        _obra = obra
        _produto = produto
        _contrato = contrato
        _item = item
        _servico = servico
        _descricaoServico = descricaoServico
        _insumo = insumo
        _descricaoInsumo = descricaoInsumo
        ' CStr follows the current culture's short date format and omits the time when it is
        ' midnight. As a result, Mes can differ in layout from MesFormatado.
        _mes = CStr(mes)
        ' False selects the date-only pattern, so no time appears in MesFormatado even if mes
        ' carries one.
        _mesFormatado = FormatarData(mes, False)
        _MesDate = mes
        _qtde = qtde
        _Preco = preco
        ' The snapshot is taken here only. The Qtde and Preco setters never touch the Original
        ' fields, so these keep the constructor values unless set directly.
        _qtdeOriginal = qtde
        _PrecoOriginal = preco
    End Sub
    ''' <summary>
    ''' Shorter constructor. insumo, descricaoInsumo, Preco and PrecoOriginal are not assigned, so
    ''' they stay Nothing or 0, and PrecoOriginal cannot be compared with a real starting price.
    ''' </summary>
    Sub New(empresa As Integer, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As Date, qtde As Double)
        _empresa = empresa
        _obra = obra
        _produto = produto
        _contrato = contrato
        _item = item
        _servico = servico
        _descricaoServico = DescricaoServico
        _mes = CStr(mes)
        _mesFormatado = FormatarData(mes, False)
        _MesDate = mes
        _qtde = qtde
        _qtdeOriginal = qtde

    End Sub
    ''' <summary>
    ''' Leaves every field at its default. MesDate is the default Date, and Mes and MesFormatado are
    ''' Nothing because FormatarData is never called.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' Turns a Date into text with a fixed month/day/year layout, adding a 24-hour time when
    ''' dataComHora is True. The constructors, its only callers, always pass False.
    ''' </summary>
    Private Function FormatarData(_data As Date, dataComHora As Boolean) As String

        ' In VB, comparing a Date with Nothing tests against the default Date value. An unset date
        ' therefore yields no text instead of a formatted year-one value.
        If _data <> Nothing Then
            Dim _dataFormatada As String

            If dataComHora = True Then
                _dataFormatada = "MM/dd/yyyy HH:mm:ss"
            Else
                _dataFormatada = "MM/dd/yyyy"
            End If

            ' In a custom format string, '/' and ':' become the current culture's separators, so
            ' the result is not always slash-separated. MM and dd pad to two digits; for example,
            ' month 3 becomes 03.
            FormatarData = _data.ToString(_dataFormatada)
        Else
            FormatarData = ""
        End If
    End Function

    Private _empresa As Integer
    Private _obra As String
    Private _produto As Integer
    Private _contrato As Integer
    Private _item As String
    Private _servico As String
    Private _descricaoServico As String
    Private _insumo As String
    Private _descricaoInsumo As String
    ''' <summary>
    ''' Mes, MesFormatado and MesDate are set together only in the constructors. Their setters are
    ''' independent, so assigning MesDate later refreshes neither string.
    ''' </summary>
    Private _mes As String
    Private _mesFormatado As String
    Private _MesDate As Date
    Private _qtde As Double
    Private _qtdeOriginal As Double
    Private _Preco As Double
    Private _PrecoOriginal As Double
    ''' <summary>
    ''' Neither _NumSolicitacao nor _PlanejamentoControlado is set by a constructor, so both read 0
    ''' until assigned.
    ''' </summary>
    Private _NumSolicitacao As Integer
    Private _PlanejamentoControlado As Byte

    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property Obra As String
        Get
            Return _obra
        End Get
        Set(value As String)
            _obra = value
        End Set
    End Property

    Public Property Produto As Integer
        Get
            Return _produto
        End Get
        Set(value As Integer)
            _produto = value
        End Set
    End Property

    Public Property Contrato As Integer
        Get
            Return _contrato
        End Get
        Set(value As Integer)
            _contrato = value
        End Set
    End Property

    Public Property Item As String
        Get
            Return _item
        End Get
        Set(value As String)
            _item = value
        End Set
    End Property

    Public Property Servico As String
        Get
            Return _servico
        End Get
        Set(value As String)
            _servico = value
        End Set
    End Property

    Public Property DescricaoServico As String
        Get
            Return _descricaoServico
        End Get
        Set(value As String)
            _descricaoServico = value
        End Set
    End Property

    Public Property Insumo As String
        Get
            Return _insumo
        End Get
        Set(value As String)
            _insumo = value
        End Set
    End Property

    Public Property DescricaoInsumo As String
        Get
            Return _descricaoInsumo
        End Get
        Set(value As String)
            _descricaoInsumo = value
        End Set
    End Property

    Public Property Mes As String
        Get
            Return _mes
        End Get
        Set(value As String)
            _mes = value
        End Set
    End Property

    Public Property MesFormatado As String
        Get
            Return _mesFormatado
        End Get
        Set(value As String)
            _mesFormatado = value
        End Set
    End Property

    Public Property MesDate As Date
        Get
            Return _MesDate
        End Get
        Set(value As Date)
            _MesDate = value
        End Set
    End Property

    Public Property Qtde As Double
        Get
            Return _qtde
        End Get
        Set(value As Double)
            _qtde = value
        End Set
    End Property
    Public Property QtdeOriginal As Double
        Get
            Return _qtdeOriginal
        End Get
        Set(value As Double)
            _qtdeOriginal = value
        End Set
    End Property

    Public Property Preco As Double
        Get
            Return _Preco
        End Get
        Set(value As Double)
            _Preco = value
        End Set
    End Property

    Public Property PrecoOriginal As Double
        Get
            Return _PrecoOriginal
        End Get
        Set(value As Double)
            _PrecoOriginal = value
        End Set
    End Property

    Public Property NumSolicitacao As Integer
        Get
            Return _NumSolicitacao
        End Get
        Set(value As Integer)
            _NumSolicitacao = value
        End Set
    End Property

    Public Property PlanejamentoControlado As Byte
        Get
            Return _PlanejamentoControlado
        End Get
        Set(value As Byte)
            _PlanejamentoControlado = value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented private property used as the backing store for InsumoPL. Reading a flag
    ''' through InsumoPL needs a non-Nothing value here.
    ''' </summary>
    Private Property _Compins As Compins
    Public Property InsumoPL() As Compins
        Get
            Return _Compins
        End Get
        Set(ByVal model As Compins)
            _Compins = model
        End Set
    End Property

    ''' <summary>
    ''' Backing store for ServicoPL. No constructor creates one.
    ''' </summary>
    Private Property _ServicoPL As ServicoPlanejamento
    Public Property ServicoPL() As ServicoPlanejamento
        Get
            Return _ServicoPL
        End Get
        Set(ByVal model As ServicoPlanejamento)
            _ServicoPL = model
        End Set
    End Property

    ''' <summary>
    ''' Three Double values, a dataInicio/dataFim pair and a ValidarCusto byte. Nothing here checks
    ''' that dataFim follows dataInicio.
    ''' </summary>
    Public Class ServicoPlanejamento
        Public Property Qdade_pls As Double
        Public Property QdadeAlterada As Double
        Public Property prodEquipe As Double
        Public Property dataFim As Date
        Public Property dataInicio As Date
        Public Property ValidarCusto As Byte

    End Class
    ''' <summary>
    ''' Three Byte values, each 0 by default. The values they may take are not constrained here.
    ''' </summary>
    Public Class Compins
        Public Property tipoInsumo As Byte
        Public Property encargo As Byte
        Public Property G1G2 As Byte


    End Class

    ''' <summary>
    ''' Sequencia, JustificativaAprovPl and QtdeTotalDistribuidoPl are only set through their
    ''' properties; no constructor fills them.
    ''' </summary>
    Private _sequencia As String
    Public Property Sequencia As String
        Get
            Return _sequencia
        End Get
        Set(value As String)
            _sequencia = value
        End Set
    End Property


    Private _justificativaAprovPl As String
    Public Property JustificativaAprovPl As String
        Get
            Return _justificativaAprovPl
        End Get
        Set(value As String)
            _justificativaAprovPl = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of Qtde. Nothing here keeps this total in step with the line's own quantity.
    ''' </summary>
    Private _QtdeTotalDistribuidoPl As Double
    Public Property QtdeTotalDistribuidoPl As Double
        Get
            Return _QtdeTotalDistribuidoPl
        End Get
        Set(value As Double)
            _QtdeTotalDistribuidoPl = value
        End Set
    End Property

End Class
End Namespace
