''' <summary>
''' Holds one entry of an index plan: a date, an IdxReaj_pidx string, a group number and a Tipo_idx,
''' together with the Empresa_pidx, ObraVen_pidx, NumVen_pidx and Historico values shared by the
''' entries of the same plan. PlanoIndexadorParcela builds these in one of two ways: in a single
''' step through the full constructor, or through the header-only constructor followed by setting
''' the date, group, string and type through the writable properties. Historico is the only value
''' that cannot change after construction.
''' </summary>
Public Class ItemPlanoIndexador
    Implements IDisposable

#Region "Construtores"
    ''' <summary>
    ''' Full constructor, used when an entry is added with all its values; it stores each argument
    ''' as given with no checks, so a Nothing ObraVen_pidx or IdxReaj_pidx is kept as Nothing.
    ''' </summary>
    Public Sub New(ByVal Data_pidx As Date, ByVal IdxReaj_pidx As String, ByVal GrupoIdx_pidx As Integer, ByVal Tipo_idx As Integer, ByVal Historico As Integer, ByVal Empresa_pidx As Integer, ByVal ObraVen_pidx As String, ByVal NumVen_pidx As Integer)
        Try
            Data_pidxValue = Data_pidx
            IdxReaj_pidxValue = IdxReaj_pidx
            GrupoIdx_pidxValue = GrupoIdx_pidx
            Tipo_idxValue = Tipo_idx
            HistoricoValue = Historico
            Empresa_pidxValue = Empresa_pidx
            ObraVen_pidxValue = ObraVen_pidx
            NumVen_pidxValue = NumVen_pidx
        Catch excecao As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Header-only constructor: the per-entry values start at Date.MinValue, an empty string, group
    ''' 0 and type 0, so callers must assign Data_pidx, IdxReaj_pidx, GrupoIdx_pidx and Tipo_idx
    ''' afterwards, as BuscaGrupoPlanoIndexadorCorrecao does.
    ''' </summary>
    Public Sub New(ByVal Empresa_pidx As Integer, ByVal ObraVen_pidx As String, ByVal NumVen_pidx As Integer, ByVal Historico As Integer)
        Try
            Data_pidxValue = Date.MinValue
            IdxReaj_pidxValue = String.Empty
            GrupoIdx_pidxValue = 0
            Tipo_idxValue = 0
            HistoricoValue = Historico
            Empresa_pidxValue = Empresa_pidx
            ObraVen_pidxValue = ObraVen_pidx
            NumVen_pidxValue = NumVen_pidx
        Catch excecao As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Props"
    Private Data_pidxValue As Date
    Private IdxReaj_pidxValue As String
    Private GrupoIdx_pidxValue As Integer
    Private Tipo_idxValue As Integer
    Private HistoricoValue As Integer
    Private Empresa_pidxValue As Integer
    Private ObraVen_pidxValue As String
    Private NumVen_pidxValue As Integer

    Public Property Data_pidx() As Date
        Get
            Return Data_pidxValue
        End Get
        Set(ByVal Value As Date)
            Data_pidxValue = Value
        End Set
    End Property

    Public Property IdxReaj_pidx() As String
        Get
            Return IdxReaj_pidxValue
        End Get
        Set(ByVal Value As String)
            IdxReaj_pidxValue = Value
        End Set
    End Property

    Public Property GrupoIdx_pidx() As Integer
        Get
            Return GrupoIdx_pidxValue
        End Get
        Set(ByVal Value As Integer)
            GrupoIdx_pidxValue = Value
        End Set
    End Property

    Public Property Tipo_idx() As Integer
        Get
            Return Tipo_idxValue
        End Get
        Set(ByVal Value As Integer)
            Tipo_idxValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only because only the constructors set it; the other header values can still be
    ''' reassigned per entry.
    ''' </summary>
    Public ReadOnly Property Historico() As Integer
        Get
            Return HistoricoValue
        End Get
    End Property

    Public Property Empresa_pidx() As Integer
        Get
            Return Empresa_pidxValue
        End Get
        Set(ByVal Value As Integer)
            Empresa_pidxValue = Value
        End Set
    End Property

    Public Property ObraVen_pidx() As String
        Get
            Return ObraVen_pidxValue
        End Get
        Set(ByVal Value As String)
            ObraVen_pidxValue = Value
        End Set
    End Property

    Public Property NumVen_pidx() As Integer
        Get
            Return NumVen_pidxValue
        End Get
        Set(ByVal Value As Integer)
            NumVen_pidxValue = Value
        End Set
    End Property
#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean

    ' Esse código é adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Nothing is released here; the method only records that Dispose has run, so a disposed
        ' entry keeps all its properties readable.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código é adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza acima em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
