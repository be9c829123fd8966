''' <summary>
''' Serves as both a single ParcelaViabilidadeDTO record and a container of them. It exposes to COM
''' a flat set of read/write fields (dates, rates, codes and counters) with no logic, plus
''' listaGeral, a list of further ParcelaViabilidadeDTO instances. Callers fill the fields through
''' the properties, append records with AdicionarParcelaListaGeral, and read the total with
''' RetornaQtdeParcelasGeradas. Nested instances carry their own listaGeral, but nothing here walks
''' into them, so each list is handled one level deep only.
''' </summary>
<ComClass()> _
Public Class ParcelaViabilidadeDTO
    ''' <summary>
    ''' Created with the instance, so a new object always starts with its own empty list and the add
    ''' and count methods work without setup. Only assigning Nothing through listaGeral makes them
    ''' throw NullReferenceException.
    ''' </summary>
    Private _listaGeral As New List(Of ParcelaViabilidadeDTO)
    ''' <summary>
    ''' Date fields hold Date.MinValue until set. In VB, Date and DateTime are the same type, so the
    ''' DateTime properties below return these fields without conversion.
    ''' </summary>
    Private _DataJuros As Date
    Private _VencimentoParcela As Date
    ''' <summary>
    ''' String fields stay Nothing until their property is set.
    ''' </summary>
    Private _Frequencia As String
    Private _TxJuros As Double
    Private _Amortizacao As Integer
    ''' <summary>
    ''' Byte-typed, like _ValidaFeriado, _JurosProRata and _CobrarJurosProRataPrimeiroMes: any value
    ''' from 0 to 255 is stored as given, with no check here.
    ''' </summary>
    Private _DtJurosComJuros As Byte
    Private _SegTxJuros As Double
    Private _SegTxJurosAux As Double
    Private _ValorJurosAtual As Double
    Private _NumAcrecimoPeriodo As Integer
    Private _ValorParcela As Double
    Private _DataInicioJuros As Date
    Private _DataInicioParcela As Date
    Private _DataInicioReajuste As Date
    Private _ValidaFeriado As Byte
    Private _CodEmpresa As Integer
    Private _CodObra As String
    Private _PorcParcela As Double
    Private _QtdeParcelas As Integer
    Private _IdxReajuste As String
    Private _PlanoIdx As Integer
    ''' <summary>
    ''' Declared DateTime while the other date fields use Date; both name the same type, so it
    ''' behaves identically.
    ''' </summary>
    Private _DataSegJuros As DateTime
    Private _Contador As Integer
    ''' <summary>
    ''' Int32 and Integer are the same 32-bit type, as with _NumParcela.
    ''' </summary>
    Private _CategoriaReceita As Int32
    Private _NumBloco As Integer
    Private _NumModeVenda As Integer
    Private _QualParcela As Integer
    Private _ChaveUnidade As String
    Private _NumParcela As Int32
    Private _JurosProRata As Byte
    Private _CobrarJurosProRataPrimeiroMes As Byte


    ''' <summary>
    ''' The getter returns the stored list itself, not a copy, so callers that change it change this
    ''' instance. The setter can share one list between instances or replace it with Nothing.
    ''' </summary>
    Public Property listaGeral() As List(Of ParcelaViabilidadeDTO)
        Get
            Return _listaGeral
        End Get
        Set(ByVal value As List(Of ParcelaViabilidadeDTO))
            _listaGeral = value
        End Set
    End Property

    Public Property DataJuros() As DateTime
        Get
            Return _DataJuros
        End Get
        Set(ByVal value As DateTime)
            _DataJuros = value
        End Set
    End Property

    Public Property VencimentoParcela() As DateTime
        Get
            Return _VencimentoParcela
        End Get
        Set(ByVal value As DateTime)
            _VencimentoParcela = value
        End Set
    End Property

    Public Property Frequencia() As String
        Get
            Return _Frequencia
        End Get
        Set(ByVal value As String)
            _Frequencia = value
        End Set
    End Property

    Public Property TxJuros() As Double
        Get
            Return _TxJuros
        End Get
        Set(ByVal value As Double)
            _TxJuros = value
        End Set
    End Property

    Public Property Amortizacao() As Integer
        Get
            Return _Amortizacao
        End Get
        Set(ByVal value As Integer)
            _Amortizacao = value
        End Set
    End Property

    Public Property DtJurosComJuros() As Byte
        Get
            Return _DtJurosComJuros
        End Get
        Set(ByVal value As Byte)
            _DtJurosComJuros = value
        End Set
    End Property

    Public Property SegTxJuros() As Double
        Get
            Return _SegTxJuros
        End Get
        Set(ByVal value As Double)
            _SegTxJuros = value
        End Set
    End Property

    Public Property SegTxJurosAux() As Double
        Get
            Return _SegTxJurosAux
        End Get
        Set(ByVal value As Double)
            _SegTxJurosAux = value
        End Set
    End Property

    Public Property ValorJurosAtual() As Double
        Get
            Return _ValorJurosAtual
        End Get
        Set(ByVal value As Double)
            _ValorJurosAtual = value
        End Set
    End Property

    Public Property NumAcrecimoPeriodo() As Integer
        Get
            Return _NumAcrecimoPeriodo
        End Get
        Set(ByVal value As Integer)
            _NumAcrecimoPeriodo = value
        End Set
    End Property

    Public Property ValorParcela() As Double
        Get
            Return _ValorParcela
        End Get
        Set(ByVal value As Double)
            _ValorParcela = value
        End Set
    End Property

    Public Property DataInicioJuros() As DateTime
        Get
            Return _DataInicioJuros
        End Get
        Set(ByVal value As DateTime)
            _DataInicioJuros = value
        End Set
    End Property

    Public Property DataInicioParcela() As DateTime
        Get
            Return _DataInicioParcela
        End Get
        Set(ByVal value As DateTime)
            _DataInicioParcela = value
        End Set
    End Property

    Public Property DataInicioReajuste() As DateTime
        Get
            Return _DataInicioReajuste
        End Get
        Set(ByVal value As DateTime)
            _DataInicioReajuste = value
        End Set
    End Property

    Public Property ValidaFeriado() As Byte
        Get
            Return _ValidaFeriado
        End Get
        Set(ByVal value As Byte)
            _ValidaFeriado = value
        End Set
    End Property

    Public Property CodEmpresa() As Integer
        Get
            Return _CodEmpresa
        End Get
        Set(ByVal value As Integer)
            _CodEmpresa = value
        End Set
    End Property

    Public Property CodObra() As String
        Get
            Return _CodObra
        End Get
        Set(ByVal value As String)
            _CodObra = value
        End Set
    End Property

    Public Property PorcParcela() As Double
        Get
            Return _PorcParcela
        End Get
        Set(ByVal value As Double)
            _PorcParcela = value
        End Set
    End Property

    Public Property QtdeParcelas() As Integer
        Get
            Return _QtdeParcelas
        End Get
        Set(ByVal value As Integer)
            _QtdeParcelas = value
        End Set
    End Property

    Public Property IdxReajuste() As String
        Get
            Return _IdxReajuste
        End Get
        Set(ByVal value As String)
            _IdxReajuste = value
        End Set
    End Property

    Public Property PlanoIdx() As Integer
        Get
            Return _PlanoIdx
        End Get
        Set(ByVal value As Integer)
            _PlanoIdx = value
        End Set
    End Property

    Public Property DataSegJuros() As DateTime
        Get
            Return _DataSegJuros
        End Get
        Set(ByVal value As DateTime)
            _DataSegJuros = value
        End Set
    End Property

    Public Property Contador() As Integer
        Get
            Return _Contador
        End Get
        Set(ByVal value As Integer)
            _Contador = value
        End Set
    End Property

    Public Property CategoriaReceita() As Int32
        Get
            Return _CategoriaReceita
        End Get
        Set(ByVal value As Int32)
            _CategoriaReceita = value
        End Set
    End Property

    Public Property NumBloco() As Integer
        Get
            Return _NumBloco
        End Get
        Set(ByVal value As Integer)
            _NumBloco = value
        End Set
    End Property

    Public Property NumModeVenda() As Integer
        Get
            Return _NumModeVenda
        End Get
        Set(ByVal value As Integer)
            _NumModeVenda = value
        End Set
    End Property

    Public Property QualParcela() As Integer
        Get
            Return _QualParcela
        End Get
        Set(ByVal value As Integer)
            _QualParcela = value
        End Set
    End Property


    Public Property ChaveUnidade() As String
        Get
            Return _ChaveUnidade
        End Get
        Set(ByVal value As String)
            _ChaveUnidade = value
        End Set
    End Property

    Public Property NumParcela() As Int32
        Get
            Return _NumParcela
        End Get
        Set(ByVal value As Int32)
            _NumParcela = value
        End Set
    End Property

    Public Property JurosProRata() As Byte
        Get
            Return _JurosProRata
        End Get
        Set(ByVal value As Byte)
            _JurosProRata = value
        End Set
    End Property

    Public Property CobrarJurosProRataPrimeiroMes() As Byte
        Get
            Return _CobrarJurosProRataPrimeiroMes
        End Get
        Set(ByVal value As Byte)
            _CobrarJurosProRataPrimeiroMes = value
        End Set
    End Property


    ''' <summary>
    ''' Public single-item add: Nothing is skipped silently, while duplicates, or even this instance
    ''' itself, are appended without checks.
    ''' </summary>
    Public Sub AdicionarParcelaListaGeral(oParcelaDto As ParcelaViabilidadeDTO)
        Try
            If oParcelaDto IsNot Nothing Then Me.listaGeral.Add(oParcelaDto)
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so the Try block passes errors
            ' through unchanged.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Protected Friend bulk add, reachable only within this assembly or from derived classes, so
    ''' COM and outside callers see just the single-item overload. Unlike that overload, Nothing
    ''' entries inside the list are appended, and a Nothing list fails on Count with
    ''' NullReferenceException.
    ''' </summary>
    Protected Friend Sub AdicionarParcelaListaGeral(ListaParcelaDto As List(Of ParcelaViabilidadeDTO))
        Try
            ' An empty list is skipped. A list of 3 items grows listaGeral by 3, for example from
            ' 2 to 5, keeping the given order.
            If ListaParcelaDto.Count > 0 Then Me.listaGeral.AddRange(ListaParcelaDto)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Counts only direct entries of listaGeral: a container holding 2 records that each hold 3 of
    ''' their own returns 2, not 8.
    ''' </summary>
    Public Function RetornaQtdeParcelasGeradas() As Integer
        Try
            Return Me._listaGeral.Count
        Catch ex As Exception
            ' Rethrows unchanged; reading Count can only fail here when listaGeral was set to
            ' Nothing.
            Throw
        End Try
    End Function
End Class
