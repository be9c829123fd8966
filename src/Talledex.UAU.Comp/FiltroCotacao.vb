' Picks from a list of quotations those the given user may approve, and stops once a maximum
' number has passed. FiltraCotacao works in batches. CarregaThreadsPool takes the next slice of
' the input and builds one thread per quotation. ExecutaThreads starts them and waits for all of
' them. Each thread runs AplicaFiltro, which puts its quotation into the valid or invalid list
' under a lock. Each batch after the first is sized by how many valid quotations are still
' missing, so CotacoesValidas never grows past the cap; its order follows thread completion, not
' input order.
Imports Talledex.UAU
Imports Talledex.UAU.Repositorio
Imports System.Threading

Public Class FiltroCotacao
    Implements IDisposable

    Private _Cotacoes As List(Of CotacaoDTO)
    Private _Usuario As String
    Private _MaxCotacoes As Integer

    Private _CotacoesValidas As List(Of CotacaoDTO)
    Private _CotacoesInvalidas As List(Of CotacaoDTO)
    Private _ThreadsPool As List(Of Thread)
    Private _MaxNumberThreads As Integer
    Private _SkipIndex As Integer
    ''' <summary>
    ''' Counts quotations handed to threads, not quotations found valid; the batch loop ends when
    ''' this reaches the input size.
    ''' </summary>
    Private _TotalValidados As Integer
    Private _ErroThread As Exception

    Private _departamento As String
    Private _cargo As String
    Private _permiteAprovForaSequencia As Boolean

    Public Sub New(ByVal Cotacoes As List(Of CotacaoDTO), ByVal Usuario As String, ByVal MaximoCotacoes As Integer, ByVal departamento As String, _
                   ByVal cargo As String, ByVal permiteAprovForaSequencia As Boolean)
        _Cotacoes = Cotacoes
        _Usuario = Usuario
        ' The cap is the smaller of the list size and MaximoCotacoes, so 10 quotations with a
        ' maximum of 3 give 3. A maximum of 0 gives 0, and FiltraCotacao then ends after one empty
        ' pass with no valid quotations.
        _MaxCotacoes = IIf(Cotacoes.Count < MaximoCotacoes, Cotacoes.Count, MaximoCotacoes)

        _departamento = departamento
        _cargo = cargo
        _permiteAprovForaSequencia = permiteAprovForaSequencia

        _CotacoesValidas = New List(Of CotacaoDTO)
        _CotacoesInvalidas = New List(Of CotacaoDTO)
        _ThreadsPool = New List(Of Thread)
        _MaxNumberThreads = _MaxCotacoes
        _SkipIndex = 0
    End Sub

    Public ReadOnly Property CotacoesValidas() As List(Of CotacaoDTO)
        Get
            Return _CotacoesValidas
        End Get
    End Property

    Public Sub FiltraCotacao()
        Try
            Dim total = _Cotacoes.Count
            Dim Validadas As New List(Of Thread)
            ' Trace with 10 quotations and a cap of 3: the first pass checks items 0–2. If one is
            ' valid, the next pass checks two items (3–4), and so on until 3 are valid or all 10
            ' have been dispatched.
            While _TotalValidados < total
                CarregaThreadsPool()
                ExecutaThreads()
                ' Valid quotations from the failing batch stay in the list when this throws.
                If _ErroThread IsNot Nothing Then
                    Throw _ErroThread
                End If

                If CotacoesValidas.Count >= _MaxCotacoes Then
                    Exit While
                Else
                    _MaxNumberThreads = _MaxCotacoes - CotacoesValidas.Count
                End If
            End While
            ' Once the pool is set to Nothing, the instance serves only a single run of
            ' FiltraCotacao.
            _ThreadsPool = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CarregaThreadsPool()
        ' Skip/Take keep the input order; the last slice may be shorter than _MaxNumberThreads.
        Dim ListaCotacoes = (From item In _Cotacoes Select ThreadIndex = item).Skip(_SkipIndex).Take(_MaxNumberThreads).ToList
        _ThreadsPool.Clear()
        For Each Cotacao In ListaCotacoes
            _ThreadsPool.Add(InstantiateThread(Cotacao))
            _TotalValidados += 1
        Next
        _SkipIndex += _MaxNumberThreads
    End Sub

    Private Sub ExecutaThreads()
        For Each t In _ThreadsPool
            t.Start()
        Next
        For Each t In _ThreadsPool
            ' Spins until each thread has ended, so the counts FiltraCotacao reads afterwards
            ' include every result of the batch.
            Do
            Loop While t.IsAlive
        Next
    End Sub

    Private Function InstantiateThread(ByVal oCotacao As CotacaoDTO) As Thread
        ' The lambda captures the parameter, so each thread checks its own quotation; the thread
        ' is only created here and is started in ExecutaThreads.
        Dim t = New Thread(Sub() AplicaFiltro(oCotacao))
        Return t
    End Function

    Private Sub AplicaFiltro(ByVal oCotacao As CotacaoDTO)
        Try
            If ValidaCotacaoFiltroMobile(oCotacao, _Usuario, _departamento, _cargo, _permiteAprovForaSequencia) Then
                ' Each list is locked on its own instance because several threads of one batch add
                ' to it at the same time.
                SyncLock _CotacoesValidas
                    _CotacoesValidas.Add(oCotacao)
                End SyncLock
            Else
                SyncLock _CotacoesInvalidas
                    _CotacoesInvalidas.Add(oCotacao)
                End SyncLock
            End If
        Catch ex As Exception
            ' This runs on the worker thread. The first error is kept and raised again by
            ' FiltraCotacao once the batch has ended.
            Interlocked.CompareExchange(_ErroThread, ex, Nothing)
        End Try
    End Sub

    Private Function ValidaCotacaoFiltroMobile(ByVal oCotacao As CotacaoDTO, ByVal Usuario As String, ByVal departamento As String, ByVal cargo As String, ByVal permiteAprovForaSequencia As Boolean) As Boolean
        Try

            Dim GerSimulacao As New GerSimulacao()

            'Valida se o usuário pode aprovar este tipo de cotação
            If Not GerSimulacao.ValidaPermissaoAprovacaoSimulacao(Usuario, oCotacao.CodTipo) Then
                Return False
            End If

            'Valida o parcelamento
            If Not GerSimulacao.ValidaParcelamentoHistoricoSimulacao(oCotacao.CodTipo, oCotacao, Usuario) Then
                Return False
            End If

            ' This is the last of three checks, and each returns False at the first failure. Later
            ' checks therefore run only for quotations that passed the earlier ones.
            If Not FiltraCotacoesPorSimulacoesAPP(oCotacao, Usuario, departamento, cargo, permiteAprovForaSequencia) Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function FiltraCotacoesPorSimulacoesAPP(ByVal Cotacao As CotacaoDTO, ByVal Usuario As String, ByVal departamento As String, _
                                                    ByVal cargo As String, ByVal permiteAprovForaSequencia As Boolean) As Boolean
        ' True when FiltraSimulacoesAPP returns at least one entry for this quotation's number,
        ' company and type, using the caller's department, role and out-of-sequence setting.
        Return (New GerSimulacao).FiltraSimulacoesAPP(Usuario, Cotacao.CodCotacao, False, Cotacao.CodEmpresa, Cotacao.CodTipo, True, departamento, _
                                            cargo, permiteAprovForaSequencia).Count > 0
    End Function

    Private Function VerificaCotacaoAprovadaPeloUsuario(ByVal Empresa As Integer, ByVal cotacao As Integer, ByVal Usuario As String)
        Try
            Dim cls As New AprovacaoSimulacao

            cls.Where.Empresa_apsim.Value = Empresa
            cls.Where.NumCot_apsim.Value = cotacao
            cls.Where.UsrAprov_apsim.Value = Usuario

            cls.Query.Load("AND")

            Dim Retorno = cls.RowCount <= 0

            'Retorno = True significa que não existe aprovação registrada com essas informações

            Return Retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código é adicionado por Visual Basic para implementar o padrão descartável adequadamente.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
