' Keeps the index-plan entries of one sale, identified by Empresa_pidx, ObraVen_pidx, NumVen_pidx
' and Historico, in a list guarded by SyncLock, and answers two queries over it. A plan is built
' from an existing list, whose first entry supplies the header values, and is grown with AddItem
' and trimmed with DeleteAt, each of which recomputes the ComPlanoIndexador flag. RetornarTipoIdx
' picks the type in force for a group at a given date, while BuscaGrupoPlanoIndexadorCorrecao
' derives a new plan for one group with its dates moved to a base or due date. Both read entries
' in list order, so insertion order matters.
Imports Talledex.UAU.Comp

Public Class PlanoIndexadorParcela
    Implements IDisposable

    <Obsolete("Esse método não deve ser utilizado, somente existe para que o VB6 possa enchergar essa classe.")>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The passed list is stored by reference, not copied, so later changes made through the
    ''' caller's list show up here; a Nothing list becomes an empty plan with no header values and
    ''' ComPlanoIndexador False.
    ''' </summary>
    Public Sub New(Lista As List(Of ItemPlanoIndexador))
        Try
            If Lista Is Nothing Then
                ListaValueOriginal = New List(Of ItemPlanoIndexador)
            Else
                ListaValueOriginal = Lista
            End If

            SyncLock ListaValueOriginal
                ComPlanoIndexadorValue = ListaValueOriginal.Count > 0
                If ComPlanoIndexador Then
                    ' Header values come only from the first entry; the other entries are not
                    ' checked against them.
                    Empresa_pidxValue = ListaValueOriginal(0).Empresa_pidx
                    ObraVen_pidxValue = ListaValueOriginal(0).ObraVen_pidx
                    NumVen_pidxValue = ListaValueOriginal(0).NumVen_pidx
                    HistoricoValue = ListaValueOriginal(0).Historico
                End If

            End SyncLock
        Catch excecao As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Reports the group's first entry in list order as the start date and type, and, as the found
    ''' type, the Tipo_idx of the latest-dated entry among those whose day difference from Data, as
    ''' MetodosGerais.DateDiff reports it, is zero or less. Example: with entries D1 type 2 and D2
    ''' type 3 where only D1 passes that test, the result is DataInicioReaj D1, TipoIdxInicio 2,
    ''' TipoIdxEncontrado 2.
    ''' </summary>
    Public Function RetornarTipoIdx(ByVal Data As Date, ByVal GrupoIdx As Integer) As ResultadoRetornarTipoIdx
        Try
            Data = MetodosGerais.ConverterDataNulaVb6ParaNet(Data)
            SyncLock ListaValueOriginal
                Dim TempListaItemPlanoIndexador As List(Of ItemPlanoIndexador) = ListaValueOriginal.Where(Function(i) i.GrupoIdx_pidx = GrupoIdx).ToList
                SyncLock TempListaItemPlanoIndexador
                    Dim DataInicio As Date = Date.MinValue
                    Dim TipoIdxInicio As String = String.Empty
                    If TempListaItemPlanoIndexador IsNot Nothing AndAlso TempListaItemPlanoIndexador.Count > 0 Then
                        ' The start values use Item(0), the first entry added for the group, not
                        ' the earliest date, so a plan filled out of date order reports a start
                        ' that is not the earliest.
                        DataInicio = TempListaItemPlanoIndexador.Item(0).Data_pidx
                        TipoIdxInicio = CStr(TempListaItemPlanoIndexador.Item(0).Tipo_idx)
                    End If
                    Dim ResultadoRetornarTipoIdx As New ResultadoRetornarTipoIdx
                    Dim TipoIdx As ItemPlanoIndexador
                    Dim TempLista = TempListaItemPlanoIndexador.Where(Function(i) MetodosGerais.DateDiff(DateInterval.Day, Data, i.Data_pidx) <= 0).ToList
                    SyncLock TempLista
                        If TempLista IsNot Nothing AndAlso TempLista.Count > 0 Then
                            TipoIdx = TempLista.OrderByDescending(Function(i) i.Data_pidx).FirstOrDefault
                            ResultadoRetornarTipoIdx.DataInicioReaj = DataInicio
                            ResultadoRetornarTipoIdx.TipoIdxInicio = CInt(TipoIdxInicio)
                            ResultadoRetornarTipoIdx.TipoIdxEncontrado = TipoIdx.Tipo_idx
                        ElseIf TempListaItemPlanoIndexador IsNot Nothing AndAlso TempListaItemPlanoIndexador.Count > 0 Then
                            TipoIdx = TempListaItemPlanoIndexador.OrderByDescending(Function(i) i.Data_pidx).FirstOrDefault
                            ResultadoRetornarTipoIdx.DataInicioReaj = DataInicio
                            ResultadoRetornarTipoIdx.TipoIdxInicio = CInt(TipoIdxInicio)
                            ResultadoRetornarTipoIdx.TipoIdxEncontrado = TipoIdx.Tipo_idx
                        Else
                            ' Empty group: the start date stays Date.MinValue, TipoIdxInicio is 0
                            ' and TipoIdxEncontrado defaults to 1.
                            ResultadoRetornarTipoIdx.DataInicioReaj = DataInicio
                            ResultadoRetornarTipoIdx.TipoIdxInicio = 0
                            ResultadoRetornarTipoIdx.TipoIdxEncontrado = 1
                        End If
                        Return ResultadoRetornarTipoIdx
                    End SyncLock
                End SyncLock
            End SyncLock
        Catch excecao As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a fresh plan holding only the entries of GrupoIdx, each as a new ItemPlanoIndexador
    ''' carrying this plan's header values, so the source list is not altered. For TipoParc R, A or
    ''' 1, dates are aligned to DataBaseIdx; otherwise, when CalcCorrecaoAtr is True, they are
    ''' aligned to DataVencimento; in any other case dates are copied unchanged.
    ''' </summary>
    Public Function BuscaGrupoPlanoIndexadorCorrecao(ByVal GrupoIdx As Integer, ByVal TipoParc As String, ByVal DataBaseIdx As Date, ByVal DataVencimento As Date, ByVal CalcCorrecaoAtr As Boolean) As PlanoIndexadorParcela
        Try
            SyncLock ListaValueOriginal
                DataBaseIdx = MetodosGerais.ConverterDataNulaVb6ParaNet(DataBaseIdx)
                DataVencimento = MetodosGerais.ConverterDataNulaVb6ParaNet(DataVencimento)

                Dim TempListaItemPlanoIndexador As List(Of ItemPlanoIndexador) = ListaValueOriginal.Where(Function(i) i.GrupoIdx_pidx = GrupoIdx).ToList
                Dim NovoListaItemPlanoIndexador As New List(Of ItemPlanoIndexador)
                If TempListaItemPlanoIndexador Is Nothing Then
                    Return New PlanoIndexadorParcela(NovoListaItemPlanoIndexador) With {
                        .ComPlanoIndexadorValue = ComPlanoIndexador,
                        .Empresa_pidxValue = Empresa_pidx,
                        .ObraVen_pidxValue = ObraVen_pidx,
                        .NumVen_pidxValue = NumVen_pidx,
                        .HistoricoValue = Historico
                    }
                End If

                For Each ItemPlanoIndexador As ItemPlanoIndexador In TempListaItemPlanoIndexador
                    If ItemPlanoIndexador.GrupoIdx_pidx = GrupoIdx Then
                        Dim NovoItemPlanoIndexador = New ItemPlanoIndexador(Empresa_pidx, ObraVen_pidx, NumVen_pidx, Historico)
                        NovoItemPlanoIndexador.Data_pidx = ItemPlanoIndexador.Data_pidx
                        ' The first entry always takes DataBaseIdx, whether it is earlier or
                        ' later. Each later entry dated before DataBaseIdx also takes it and
                        ' replaces the previous result entry, so a run of early entries collapses
                        ' into one dated DataBaseIdx carrying the last one's type. Example: dates
                        ' 1, 5, 9 with types a, b, c and base 6 give [6 b, 9 c].
                        If TipoParc = "R" OrElse TipoParc = "A" OrElse TipoParc = "1" Then
                            If NovoListaItemPlanoIndexador.Count = 0 Then
                                NovoItemPlanoIndexador.Data_pidx = DataBaseIdx
                            Else
                                If NovoItemPlanoIndexador.Data_pidx < DataBaseIdx Then
                                    NovoItemPlanoIndexador.Data_pidx = DataBaseIdx
                                    NovoListaItemPlanoIndexador.RemoveAt(NovoListaItemPlanoIndexador.Count - 1)
                                End If
                            End If
                        ElseIf CalcCorrecaoAtr Then
                            ' Same collapse against DataVencimento, except that the first entry
                            ' only moves forward when it is earlier, and later entries replace the
                            ' previous one when on or before it, not only strictly before.
                            If NovoListaItemPlanoIndexador.Count = 0 Then
                                If NovoItemPlanoIndexador.Data_pidx < DataVencimento Then
                                    NovoItemPlanoIndexador.Data_pidx = DataVencimento
                                End If
                            Else
                                If NovoItemPlanoIndexador.Data_pidx <= DataVencimento Then
                                    NovoItemPlanoIndexador.Data_pidx = DataVencimento
                                    NovoListaItemPlanoIndexador.RemoveAt(NovoListaItemPlanoIndexador.Count - 1)
                                End If
                            End If
                        End If
                        NovoItemPlanoIndexador.GrupoIdx_pidx = GrupoIdx
                        NovoItemPlanoIndexador.IdxReaj_pidx = ItemPlanoIndexador.IdxReaj_pidx
                        NovoItemPlanoIndexador.Tipo_idx = ItemPlanoIndexador.Tipo_idx
                        NovoListaItemPlanoIndexador.Add(NovoItemPlanoIndexador)
                    End If
                Next
                ' The object initializer overwrites what the constructor derived from the new
                ' list, so the result copies this plan's ComPlanoIndexador flag and header values
                ' even when the group yields no entries.
                Return New PlanoIndexadorParcela(NovoListaItemPlanoIndexador) With {
                    .ComPlanoIndexadorValue = ComPlanoIndexador,
                    .Empresa_pidxValue = Empresa_pidx,
                    .ObraVen_pidxValue = ObraVen_pidx,
                    .NumVen_pidxValue = NumVen_pidx,
                    .HistoricoValue = Historico
                }
            End SyncLock
        Catch excecao As Exception
            Throw
        End Try
    End Function

    Private ComPlanoIndexadorValue As Boolean
    Public ReadOnly Property ComPlanoIndexador() As Boolean
        Get
            Return ComPlanoIndexadorValue
        End Get
    End Property

    ''' <summary>
    ''' Sets the flag regardless of the list contents; the next AddItem or DeleteAt recomputes it
    ''' from the count.
    ''' </summary>
    Public Sub SetPossuiPlanoIndexador(ByVal Valor As Boolean)
        Me.ComPlanoIndexadorValue = Valor
    End Sub

    ''' <summary>
    ''' Reads the list without taking the lock; a position outside 0 to ItemCount - 1 makes List
    ''' throw ArgumentOutOfRangeException.
    ''' </summary>
    Public Function Item(Posicao As Int32) As ItemPlanoIndexador
        Return ListaValueOriginal(Posicao)
    End Function

    Public ReadOnly Property ItemCount() As Int32
        Get
            Return ListaValueOriginal.Count
        End Get
    End Property

    ''' <summary>
    ''' The new entry inherits this plan's header values instead of taking them as arguments, so a
    ''' plan built from Nothing adds entries with default header values.
    ''' </summary>
    Public Sub AddItem(ByVal Data_pidx As Date, ByVal IdxReaj_pidx As String, ByVal GrupoIdx_pidx As Integer, ByVal Tipo_idx As Integer)
        Try
            SyncLock ListaValueOriginal
                Data_pidx = MetodosGerais.ConverterDataNulaVb6ParaNet(Data_pidx)

                Dim ItemPlanoIndexador As New ItemPlanoIndexador(Data_pidx, IdxReaj_pidx, GrupoIdx_pidx, Tipo_idx, HistoricoValue, Empresa_pidxValue, ObraVen_pidxValue, NumVen_pidxValue)
                ListaValueOriginal.Add(ItemPlanoIndexador)
                ComPlanoIndexadorValue = ListaValueOriginal.Count > 0
            End SyncLock
        Catch excecao As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removing the last entry turns ComPlanoIndexador False; an invalid position throws from
    ''' List.RemoveAt before the flag is touched.
    ''' </summary>
    Public Sub DeleteAt(Posicao As Int32)

        SyncLock ListaValueOriginal
            ListaValueOriginal.RemoveAt(Posicao)
            ComPlanoIndexadorValue = ListaValueOriginal.Count > 0
        End SyncLock
    End Sub

    Private ListaValueOriginal As List(Of ItemPlanoIndexador)

    Private HistoricoValue As Integer
    Public ReadOnly Property Historico() As Integer
        Get
            Return HistoricoValue
        End Get
    End Property

    Private Empresa_pidxValue As Integer
    Public ReadOnly Property Empresa_pidx() As Integer
        Get
            Return Empresa_pidxValue
        End Get
    End Property

    Private ObraVen_pidxValue As String
    Public ReadOnly Property ObraVen_pidx() As String
        Get
            Return ObraVen_pidxValue
        End Get
    End Property

    Private NumVen_pidxValue As Integer
    Public ReadOnly Property NumVen_pidx() As Integer
        Get
            Return NumVen_pidxValue
        End Get
    End Property


#Region "IDisposable Support"
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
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

    ''' <summary>
    ''' Result of RetornarTipoIdx, marked ComClass so COM clients can create and read it; that
    ''' method fills all three values.
    ''' </summary>
    <ComClass()>
    Public Class ResultadoRetornarTipoIdx

        Public Sub New()

        End Sub

        Private DataInicioReajValue As Date
        Public Property DataInicioReaj() As Date
            Get
                Return DataInicioReajValue
            End Get
            Set(ByVal Value As Date)
                DataInicioReajValue = Value
            End Set
        End Property

        Private TipoIdxInicioValue As Integer
        Public Property TipoIdxInicio() As Integer
            Get
                Return TipoIdxInicioValue
            End Get
            Set(ByVal Value As Integer)
                TipoIdxInicioValue = Value
            End Set
        End Property

        Private TipoIdxEncontradoValue As Integer
        Public Property TipoIdxEncontrado() As Integer
            Get
                Return TipoIdxEncontradoValue
            End Get
            Set(ByVal Value As Integer)
                TipoIdxEncontradoValue = Value
            End Set
        End Property
    End Class

End Class
