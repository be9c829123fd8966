' Plain data carriers for RevisaoProgramada records and their item lines, with two request shapes.
' As in the RevisaoPatrimonio models, every property only stores and returns a private field and
' every constructor is empty, so unassigned values keep their type defaults. Many fields are
' nullable (Int32?, Double?, Date?, Byte?), so Nothing can mark an absent value, while valorunit,
' origem and programacao fall back to 0. ConsultarRevisaoProgramadaRequest holds its filters as
' strings and non-nullable dates, and ConsultarItensRevisaoRequest pairs one item with a Boolean
' flag.
Namespace UAUApi.Models.RevisaoProgramada
    ''' <summary>
    ''' Item line model. Its private fields are reachable only through the pass-through properties
    ''' below.
    ''' </summary>
    Public Class ItensRevisaoProgramada

#Region "Declarações"

        ''' <summary>
        ''' These three Int32 values default to 0. Nothing here checks that they match the
        ''' numpat_revprog or num_revprog of any RevisaoProgramada.
        ''' </summary>
        Dim _codrevprog_itensrevprog As Int32
        Dim _numpat_itensrevprog As Int32
        Dim _numrevprog_itensrevprog As Int32
        Dim _numseq_itensrevprog As Int32
        Dim _codins_itensrevprog As String
        ''' <summary>
        ''' Double? here, while the RevisaoPatrimonio item uses Int32. Converting needs care with
        ''' Nothing and with fractions: CInt(2.5) gives 2 and CInt(3.5) gives 4, because CInt rounds
        ''' to even.
        ''' </summary>
        Dim _quantidade_itensrevprog As Double?
        Dim _codun_itensrevprog As String
        ''' <summary>
        ''' valorunit is non-nullable but quantidade is not. Lifted multiplication gives 4.0 * 12.5
        ''' = 50.0, but Nothing * 12.5 = Nothing, so a total built from them can be Nothing.
        ''' </summary>
        Dim _valorunit_itensrevprog As Double
        ''' <summary>
        ''' Unlike Tarefa_ItensRevPat, this is Byte?. Reading .Value while it is Nothing throws
        ''' InvalidOperationException, whereas GetValueOrDefault returns 0.
        ''' </summary>
        Dim _tarefa_itensrevprog As Byte?
        ''' <summary>
        ''' origem is a plain Byte, so an unassigned value reads as 0.
        ''' </summary>
        Dim _origem_itensrevprog As Byte
        Dim _codsubgrpat_itensrevprog As Int32
        ''' <summary>
        ''' A non-nullable Date, so it reads as Date.MinValue when never set.
        ''' </summary>
        Dim _dataalt_itensrevprog As Date
        Dim _usralt_itensrevprog As String

#End Region

#Region "Construtores"

        ''' <summary>
        ''' Empty: all fields keep their defaults until the caller assigns them.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Métodos Set & Get"

        ''' <summary>
        ''' Each property below only stores or returns its field. No range, null or consistency
        ''' checks happen on assignment.
        ''' </summary>
        Public Property codrevprog_itensrevprog As Int32
            Set(value As Int32)
                _codrevprog_itensrevprog = value
            End Set
            Get
                Return _codrevprog_itensrevprog
            End Get
        End Property

        Public Property numpat_itensrevprog As Int32
            Set(value As Int32)
                _numpat_itensrevprog = value
            End Set
            Get
                Return _numpat_itensrevprog
            End Get
        End Property

        Public Property numrevprog_itensrevprog As Int32
            Set(value As Int32)
                _numrevprog_itensrevprog = value
            End Set
            Get
                Return _numrevprog_itensrevprog
            End Get
        End Property

        Public Property numseq_itensrevprog As Int32
            Set(value As Int32)
                _numseq_itensrevprog = value
            End Set
            Get
                Return _numseq_itensrevprog
            End Get
        End Property

        Public Property codins_itensrevprog As String
            Set(value As String)
                _codins_itensrevprog = value
            End Set
            Get
                Return _codins_itensrevprog
            End Get
        End Property

        ''' <summary>
        ''' Exposes the nullable quantity unchanged, so Nothing passes through to whoever reads it.
        ''' </summary>
        Public Property quantidade_itensrevprog As Double?
            Set(value As Double?)
                _quantidade_itensrevprog = value
            End Set
            Get
                Return _quantidade_itensrevprog
            End Get
        End Property

        Public Property codun_itensrevprog As String
            Set(value As String)
                _codun_itensrevprog = value
            End Set
            Get
                Return _codun_itensrevprog
            End Get
        End Property

        Public Property valorunit_itensrevprog As Double
            Set(value As Double)
                _valorunit_itensrevprog = value
            End Set
            Get
                Return _valorunit_itensrevprog
            End Get
        End Property

        Public Property tarefa_itensrevprog As Byte?
            Set(value As Byte?)
                _tarefa_itensrevprog = value
            End Set
            Get
                Return _tarefa_itensrevprog
            End Get
        End Property

        Public Property origem_itensrevprog As Byte
            Set(value As Byte)
                _origem_itensrevprog = value
            End Set
            Get
                Return _origem_itensrevprog
            End Get
        End Property

        Public Property codsubgrpat_itensrevprog As Int32
            Set(value As Int32)
                _codsubgrpat_itensrevprog = value
            End Set
            Get
                Return _codsubgrpat_itensrevprog
            End Get
        End Property

        Public Property dataalt_itensrevprog As Date
            Set(value As Date)
                _dataalt_itensrevprog = value
            End Set
            Get
                Return _dataalt_itensrevprog
            End Get
        End Property

        Public Property usralt_itensrevprog As String
            Set(value As String)
                _usralt_itensrevprog = value
            End Set
            Get
                Return _usralt_itensrevprog
            End Get
        End Property
#End Region

    End Class

    ''' <summary>
    ''' Header model for a RevisaoProgramada. Most optional values are nullable, so Nothing can be
    ''' told apart from a real zero.
    ''' </summary>
    Public Class RevisaoProgramada

#Region "Declarações"

        Dim _numpat_revprog As Int32
        Dim _codrevpat_revprog As Int32
        Dim _num_revprog As Int32
        ''' <summary>
        ''' programacao is a plain Byte while status below is Byte?: an unassigned programacao reads
        ''' as 0, but an unassigned status reads as Nothing.
        ''' </summary>
        Dim _programacao_revprog As Byte
        ''' <summary>
        ''' Comparisons on Int32? are lifted: if prioridade is Nothing, prioridade &gt; 3 yields
        ''' Nothing, and an If on that result takes the False branch.
        ''' </summary>
        Dim _prioridade_revprog As Int32?
        ''' <summary>
        ''' All three dates are Date?, so each can be absent on its own; nothing here orders
        ''' datainicio before datatermino.
        ''' </summary>
        Dim _dataprevista_revprog As Date?
        Dim _datainicio_revprog As Date?
        Dim _datatermino_revprog As Date?
        ''' <summary>
        ''' A difference taken from these two is lifted: 1620.5 - 1500.0 gives 120.5, but the result
        ''' is Nothing if either reading is Nothing.
        ''' </summary>
        Dim _hodometroparada_revprog As Double?
        Dim _hodometroretorno_revprog As Double?
        ''' <summary>
        ''' Nullable, so a missing value stays Nothing instead of being treated as 0.
        ''' </summary>
        Dim _valorprevisto_revprog As Double?
        Dim _status_revprog As Byte?
        ''' <summary>
        ''' Unlike the dates above, this one is non-nullable and defaults to Date.MinValue.
        ''' </summary>
        Dim _dataalt_revprog As Date
        Dim _usralt_revprog As String

#End Region

#Region "Construtores"

        Public Sub New()

        End Sub

#End Region

#Region "Métodos Set & Get"

        Public Property numpat_revprog As Int32
            Set(value As Int32)
                _numpat_revprog = value
            End Set
            Get
                Return _numpat_revprog
            End Get
        End Property

        Public Property codrevpat_revprog As Int32
            Set(value As Int32)
                _codrevpat_revprog = value
            End Set
            Get
                Return _codrevpat_revprog
            End Get
        End Property

        Public Property num_revprog As Int32
            Set(value As Int32)
                _num_revprog = value
            End Set
            Get
                Return _num_revprog
            End Get
        End Property

        Public Property programacao_revprog As Byte
            Set(value As Byte)
                _programacao_revprog = value
            End Set
            Get
                Return _programacao_revprog
            End Get
        End Property

        Public Property prioridade_revprog As Int32?
            Set(value As Int32?)
                _prioridade_revprog = value
            End Set
            Get
                Return _prioridade_revprog
            End Get
        End Property

        Public Property dataprevista_revprog As Date?
            Set(value As Date?)
                _dataprevista_revprog = value
            End Set
            Get
                Return _dataprevista_revprog
            End Get
        End Property

        Public Property datainicio_revprog As Date?
            Set(value As Date?)
                _datainicio_revprog = value
            End Set
            Get
                Return _datainicio_revprog
            End Get
        End Property

        Public Property datatermino_revprog As Date?
            Set(value As Date?)
                _datatermino_revprog = value
            End Set
            Get
                Return _datatermino_revprog
            End Get
        End Property

        Public Property hodometroparada_revprog As Double?
            Set(value As Double?)
                _hodometroparada_revprog = value
            End Set
            Get
                Return _hodometroparada_revprog
            End Get
        End Property

        Public Property hodometroretorno_revprog As Double?
            Set(value As Double?)
                _hodometroretorno_revprog = value
            End Set
            Get
                Return _hodometroretorno_revprog
            End Get
        End Property

        Public Property valorprevisto_revprog As Double?
            Set(value As Double?)
                _valorprevisto_revprog = value
            End Set
            Get
                Return _valorprevisto_revprog
            End Get
        End Property

        Public Property status_revprog As Byte?
            Set(value As Byte?)
                _status_revprog = value
            End Set
            Get
                Return _status_revprog
            End Get
        End Property

        Public Property dataalt_revprog As Date
            Set(value As Date)
                _dataalt_revprog = value
            End Set
            Get
                Return _dataalt_revprog
            End Get
        End Property

        Public Property usralt_revprog As String
            Set(value As String)
                _usralt_revprog = value
            End Set
            Get
                Return _usralt_revprog
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Filter request. status, programacao and numero_patrimonio are Strings here, while the entity
    ''' stores Byte?, Byte and Int32. Consumers must convert them: Integer.Parse turns "3" into 3
    ''' but throws FormatException on "abc".
    ''' </summary>
    Public Class ConsultarRevisaoProgramadaRequest

        Public Sub New()

        End Sub

        Public Property placa As String
        Public Property status As String
        Public Property programacao As String
        ''' <summary>
        ''' Both bounds are non-nullable Dates, so an omitted bound reads as Date.MinValue. Nothing
        ''' here checks that dataprev_inicio is not after dataprev_fim.
        ''' </summary>
        Public Property dataprev_inicio As Date
        Public Property dataprev_fim As Date
        ''' <summary>
        ''' codigo_empresa is numeric and defaults to 0, while codigo_obra is a String that defaults
        ''' to Nothing.
        ''' </summary>
        Public Property codigo_empresa As Int32
        Public Property codigo_obra As String
        Public Property numero_patrimonio As String

    End Class

    ''' <summary>
    ''' Same class name as the one in the RevisaoPatrimonio namespace, but a different shape: it
    ''' wraps a single item instead of separate key fields.
    ''' </summary>
    Public Class ConsultarItensRevisaoRequest
        Public Sub New()

        End Sub

        ''' <summary>
        ''' item_revisao stays Nothing unless assigned, and existerevisao_programada defaults to
        ''' False.
        ''' </summary>
        Public Property item_revisao As ItensRevisaoProgramada
        Public Property existerevisao_programada As Boolean

    End Class

End Namespace
