' Gathers, for one company and one work code, the codes and their descriptions, a date range, a
' group code, a status, a transfer flag, two lists of MesFechamento entries and a
' VoltaAutomaticoInfo object. Both lists and the info object are created with the instance, so a
' fresh instance can be filled by adding items without assigning them first. The properties hand
' out and replace these references directly, so code holding a list sees every later change made
' through the property.
Imports Talledex.UAU.Repositorio

Public Class DadosObraFecharMes

#Region "Atributos"

    Private _empresa As Integer
    Private _descEmpresa As String
    Private _obra As String
    Private _descObra As String
    ''' <summary>
    ''' Starts as an empty list, but the setter can replace it with Nothing, after which adding
    ''' through the property throws NullReferenceException.
    ''' </summary>
    Private _listaMesesFechamento As New List(Of MesFechamento)
    Private _listaMesesDistribTransfSaldoSI As New List(Of MesFechamento)
    Private _dataInicio As Date
    Private _dataFim As Date
    Private _codigoGrupo As String
    ''' <summary>
    ''' Built with its parameterless constructor when this object is constructed, giving each
    ''' instance its own info object.
    ''' </summary>
    Private _infoVoltaAutomatico As New VoltaAutomaticoInfo
    Private _dadosParaTransferir As Boolean
    Private _statusObra As Byte

#End Region

#Region "Propriedades"

    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property DescEmpresa As String
        Get
            Return _descEmpresa
        End Get
        Set(value As String)
            _descEmpresa = value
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

    Public Property DescObra As String
        Get
            Return _descObra
        End Get
        Set(value As String)
            _descObra = value
        End Set
    End Property

    Public Property DataInicio As Date
        Get
            Return _dataInicio
        End Get
        Set(value As Date)
            _dataInicio = value
        End Set
    End Property

    Public Property DataFim As Date
        Get
            Return _dataFim
        End Get
        Set(value As Date)
            _dataFim = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored list itself, not a copy, so Add or Clear on the result changes this
    ''' object's state.
    ''' </summary>
    Public Property listaMesesFechamento As List(Of MesFechamento)
        Get
            Return _listaMesesFechamento
        End Get
        Set(value As List(Of MesFechamento))
            _listaMesesFechamento = value
        End Set
    End Property

    Public Property listaMesesDistribTransfSaldoSI As List(Of MesFechamento)
        Get
            Return _listaMesesDistribTransfSaldoSI
        End Get
        Set(value As List(Of MesFechamento))
            _listaMesesDistribTransfSaldoSI = value
        End Set
    End Property

    Public Property CodigoGrupo As String
        Get
            Return _codigoGrupo
        End Get
        Set(value As String)
            _codigoGrupo = value
        End Set
    End Property

    Public Property infoVoltaAutomatico As VoltaAutomaticoInfo
        Get
            Return _infoVoltaAutomatico
        End Get
        Set(value As VoltaAutomaticoInfo)
            _infoVoltaAutomatico = value
        End Set
    End Property

    Public Property DadosParaTransferir As Boolean
        Get
            Return _dadosParaTransferir
        End Get
        Set(value As Boolean)
            _dadosParaTransferir = value
        End Set
    End Property

    ''' <summary>
    ''' The text is kept in a Byte field, so an assigned string must convert to a whole number from
    ''' 0 to 255 or the assignment throws. Reading returns that number as text, so "03" comes back
    ''' as "3".
    ''' </summary>
    Public Property StatusObra As String
        Get
            Return _statusObra
        End Get
        Set(value As String)
            _statusObra = value
        End Set
    End Property

#End Region

End Class
