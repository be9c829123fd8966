' Caches, per sale, the plan rows that are read from the database and joined to the Indices table
' (date, index code, group and index type), and hands callers sorted copies of them. Two caches
' share ChavePlano objects. One is a ConcurrentDictionary keyed by sale, which loads every sale of
' a company and project in one query for current plans, or a single sale for a history number. The
' other is a list that is searched field by field. GetPlanoIndexadorParaParcela reads through the
' dictionary path, and AddItemPlanoParcela appends in-memory items that become visible to later
' dictionary lookups. Empty results are remembered as well, so a repeated miss does not query
' again.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Public Class GerPlanoIndexador
    Implements IDisposable
    ''' <summary>
    ''' One sale's cached plan together with its key fields. A ChavePlano whose ListaPlanoIndexador
    ''' is Nothing stands for a sale that was looked up and had no rows, and GetListaPlanoIndexador
    ''' then returns Nothing.
    ''' </summary>
    Protected Class ChavePlano
        Public Property ListaPlanoIndexador As List(Of ItemPlanoIndexador) = Nothing
        Public Function GetListaPlanoIndexador() As List(Of ItemPlanoIndexador)
            Try
                If ListaPlanoIndexador Is Nothing Then
                    Return Nothing
                Else
                    ' The lock is taken on the same list object that AddItemPlanoParcela locks
                    ' while appending, so an append cannot change the list while it is being
                    ' copied here.
                    SyncLock ListaPlanoIndexador
                        ' ToList builds a new List, so callers cannot add to or remove from the
                        ' cached one. The second OrderBy becomes the primary sort, and because
                        ' LINQ ordering is stable the earlier group order survives among equal
                        ' dates. For example, (G2,d1),(G1,d1),(G1,d0) comes out as
                        ' (G1,d0),(G1,d1),(G2,d1).
                        Return ListaPlanoIndexador.Select(Function(item) item).OrderBy(Function(i) i.GrupoIdx_pidx).OrderBy(Function(i) i.Data_pidx).ToList
                    End SyncLock
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Property Empresa_pidx As Integer
        Public Property ObraVen_pidx As String
        Public Property NumVen_pidx As Integer
        Public Property Historico As Boolean
    End Class
    ''' <summary>
    ''' Only the list cache is created here, because both dictionaries are initialised where they
    ''' are declared.
    ''' </summary>
    Public Sub New(Optional CArregarCachePlanoIndexadores As Boolean = False)
        Try
            ListaVendas = New List(Of ChavePlano)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Returns a sorted copy of one sale's plan, or Nothing. It checks DicVendas first, then the
    ''' set of company/project pairs already bulk-loaded, and only then queries. For history 0 it
    ''' loads every sale of the pair at once. For a positive history number it loads just that sale
    ''' and history.
    ''' </summary>
    Private Function BuscarPlanoIndexadorComCacheEmpresaEEobra(ByVal Empresa_pidx As Integer, ByVal ObraVen_pidx As String, ByVal NumVen_pidx As Integer, ByVal NumHistorico_ven As Integer) As List(Of ItemPlanoIndexador)
        Try
            ' This is the dictionary key for one sale. For company 1, project "OB01", sale 25 and
            ' history 0, the key is "1-OB01-25-False". A positive history number is appended, as in
            ' "1-OB01-25-True-2", so each history number of a sale has its own entry.
            Dim ChaveVendas As String = Empresa_pidx & "-" & ObraVen_pidx & "-" & NumVen_pidx & "-" & (NumHistorico_ven > 0) & If(NumHistorico_ven > 0, "-" & NumHistorico_ven, "")
            ' Key for the whole company/project pair with its history flag, for example
            ' "1-OB01-False". Only the history-0 branch below ever adds such keys.
            Dim ChaveempresaObraCache As String = Empresa_pidx & "-" & ObraVen_pidx & "-" & (NumHistorico_ven > 0)
            ' The New value is discarded, because TryGetValue overwrites it and sets it to Nothing
            ' on a miss.
            Dim ChavePlanoEncontrada As New ChavePlano
            If DicVendas.TryGetValue(ChaveVendas, ChavePlanoEncontrada) Then
                Return ChavePlanoEncontrada.GetListaPlanoIndexador
            End If
            ' After a bulk load, every sale of the pair that had rows is already in DicVendas. A
            ' sale that is still missing therefore has no plan, and the database is not asked
            ' again.
            If DicEmpObraCarregadas.Keys.Contains(ChaveempresaObraCache) Then
                Return Nothing
            End If
            Dim NovoItem As ItemPlanoIndexador
            Dim NovaChavePlano As New ChavePlano
            NovaChavePlano.Empresa_pidx = Empresa_pidx
            NovaChavePlano.ObraVen_pidx = ObraVen_pidx
            NovaChavePlano.NumVen_pidx = NumVen_pidx
            NovaChavePlano.Historico = NumHistorico_ven > 0
            If NumHistorico_ven = 0 Then
                ' Holding DicVendas serialises all loaders. The lookup is repeated inside the lock
                ' because another thread may have finished loading this pair while this one was
                ' waiting.
                SyncLock DicVendas
                    Dim Prz As New Repositorio.PlanoIndexador
                    If DicVendas.TryGetValue(ChaveVendas, ChavePlanoEncontrada) Then
                        ' This covers an entry that exists but holds Nothing, which
                        ' AddItemPlanoParcela can store. If the pair is not yet marked as loaded,
                        ' execution falls through and the pair is queried.
                        If ChavePlanoEncontrada Is Nothing Then
                            If DicEmpObraCarregadas.Keys.Contains(ChaveempresaObraCache) Then
                                Return Nothing
                            End If
                        Else
                            Return ChavePlanoEncontrada.GetListaPlanoIndexador
                        End If

                    End If
                    ' The query filters only by company and project, not by sale. Sorting by sale
                    ' first keeps each sale's rows contiguous, which the grouping loop below
                    ' relies on to split them.
                    With Prz.Query
                        .AddResultColumn("Empresa_pidx")
                        .AddResultColumn("ObraVen_pidx")
                        .AddResultColumn("NumVen_pidx")
                        .AddResultColumn("Data_pidx")
                        .AddResultColumn("IdxReaj_pidx")
                        .AddResultColumn("GrupoIdx_pidx")
                        .AddResultColumn("Tipo_idx")
                        Prz.Joins.Add("Indices", JoinParameter.enumJoinType.Inner)
                        Prz.Joins("Indices").IdxReaj_pidx.JoinColumn = "Cod_idx"
                        Prz.Where.Empresa_pidx.Value = Empresa_pidx
                        Prz.Where.ObraVen_pidx.Value = ObraVen_pidx
                        .AddOrderBy("Empresa_pidx", WhereParameter.Dir.ASC)
                        .AddOrderBy("ObraVen_pidx", WhereParameter.Dir.ASC)
                        .AddOrderBy("NumVen_pidx", WhereParameter.Dir.ASC)
                        .AddOrderBy("GrupoIdx_pidx", WhereParameter.Dir.ASC)
                        .AddOrderBy("Data_pidx", WhereParameter.Dir.ASC)
                        .Load("AND")
                    End With
                    ' No rows for the pair at all. Marking it as loaded makes every later call for
                    ' any of its sales return Nothing at the check above, without querying.
                    If Prz.DefaultView.EOF Then
                        DicEmpObraCarregadas.TryAdd(ChaveempresaObraCache, False)
                        Return Nothing
                    End If
                    Do While Not Prz.DefaultView.EOF
                        ' This key is built from the current row. In this branch the flag is
                        ' always False, so the key has the same form as ChaveVendas for history 0.
                        Dim ChaveVendaCarregando As String = Prz.Empresa_pidx & "-" & Prz.ObraVen_pidx & "-" & Prz.NumVen_pidx & "-" & (NumHistorico_ven > 0)
                        Dim NovaChaveNome As String = ChaveVendaCarregando
                        NovaChavePlano = New ChavePlano
                        NovaChavePlano.Empresa_pidx = Empresa_pidx
                        NovaChavePlano.ObraVen_pidx = ObraVen_pidx
                        NovaChavePlano.NumVen_pidx = Prz.NumVen_pidx
                        NovaChavePlano.Historico = NumHistorico_ven > 0
                        NovaChavePlano.ListaPlanoIndexador = New List(Of ItemPlanoIndexador)
                        SyncLock NovaChavePlano.ListaPlanoIndexador
                            ' Consumes rows while the next row's key still equals this group's
                            ' key. At EOF, NovaChaveNome becomes "", which matches no key, so the
                            ' inner loop ends and then the outer one does too. For example, rows
                            ' for sales 25, 25 and 26 give "1-OB01-25-False" with two items and
                            ' "1-OB01-26-False" with one.
                            Do While ChaveVendaCarregando = NovaChaveNome
                                NovoItem = New ItemPlanoIndexador(Prz.Data_pidx, Prz.IdxReaj_pidx, Prz.GrupoIdx_pidx, CInt(Prz.DefaultView.Fields("Tipo_idx").Value), NumHistorico_ven, NovaChavePlano.Empresa_pidx, NovaChavePlano.ObraVen_pidx, NovaChavePlano.NumVen_pidx)
                                NovaChavePlano.ListaPlanoIndexador.Add(NovoItem)
                                Prz.MoveNext()
                                If Prz.DefaultView.EOF Then
                                    NovaChaveNome = ""
                                Else
                                    NovaChaveNome = Prz.Empresa_pidx & "-" & Prz.ObraVen_pidx & "-" & Prz.NumVen_pidx & "-" & (NumHistorico_ven > 0)
                                End If
                            Loop
                            ' TryAdd leaves any entry that is already present untouched, such as
                            ' one created by AddItemPlanoParcela.
                            DicVendas.TryAdd(ChaveVendaCarregando, NovaChavePlano)
                        End SyncLock
                        ' Remembers the group for the requested sale. If the pair's rows contain
                        ' no such sale, this variable stays Nothing from the failed TryGetValue,
                        ' and the method returns Nothing.
                        If NovaChavePlano.NumVen_pidx = NumVen_pidx Then
                            ChavePlanoEncontrada = NovaChavePlano
                        End If
                    Loop
                    ' Recorded only after every group has been added, so the check at the top
                    ' never treats a half-filled pair as complete.
                    DicEmpObraCarregadas.TryAdd(ChaveempresaObraCache, False)
                End SyncLock
            Else
                SyncLock DicVendas
                    Dim Prz As New Repositorio.PlanoIndexadorHist
                    ' A history plan is loaded per sale and history number, so this check under
                    ' the lock is the only shortcut and no pair-level marker is involved.
                    If DicVendas.TryGetValue(ChaveVendas, ChavePlanoEncontrada) Then
                        Return ChavePlanoEncontrada.GetListaPlanoIndexador
                    End If
                    With Prz.Query
                        .AddResultColumn("Data_pidxh")
                        .AddResultColumn("IdxReaj_pidxh")
                        .AddResultColumn("GrupoIdx_pidxh")
                        .AddResultColumn("Tipo_idx")
                        Prz.Joins.Add("Indices", JoinParameter.enumJoinType.Inner)
                        Prz.Joins("Indices").IdxReaj_pidxh.JoinColumn = "Cod_idx"
                        Prz.Where.Empresa_pidxh.Value = Empresa_pidx
                        Prz.Where.ObraVen_pidxh.Value = ObraVen_pidx
                        Prz.Where.NumVen_pidxh.Value = NumVen_pidx
                        Prz.Where.NumVhist_pidxh.Value = NumHistorico_ven
                        .AddOrderBy("GrupoIdx_pidxh", WhereParameter.Dir.ASC)
                        .AddOrderBy("Data_pidxh", WhereParameter.Dir.ASC)
                        .Load("AND")
                    End With
                    If Prz.DefaultView.EOF Then
                        ' Stores a ChavePlano with no list. Repeated lookups then find it at the
                        ' first TryGetValue and receive Nothing from GetListaPlanoIndexador
                        ' without querying.
                        DicVendas.TryAdd(ChaveVendas, NovaChavePlano)
                        Return Nothing
                    Else
                        NovaChavePlano.ListaPlanoIndexador = New List(Of ItemPlanoIndexador)
                        Do While Not Prz.DefaultView.EOF
                            NovoItem = New ItemPlanoIndexador(Prz.Data_pidxh, Prz.IdxReaj_pidxh, Prz.GrupoIdx_pidxh, CInt(Prz.DefaultView.Fields("Tipo_idx").Value), NumHistorico_ven, Empresa_pidx, ObraVen_pidx, NumVen_pidx)
                            NovaChavePlano.ListaPlanoIndexador.Add(NovoItem)
                            Prz.MoveNext()
                        Loop
                        DicVendas.TryAdd(ChaveVendas, NovaChavePlano)
                        ChavePlanoEncontrada = NovaChavePlano
                    End If
                End SyncLock
            End If
            If ChavePlanoEncontrada Is Nothing Then
                Return Nothing
            End If
            Return ChavePlanoEncontrada.GetListaPlanoIndexador
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Preloads current plans by taking each distinct company/project pair found in ContasReceber
    ''' and loading all of that pair's sales into DicVendas.
    ''' </summary>
    Private Sub CArregarCacheListaPlanoIndexadorDasParcelasAReceber()
        Try
            Dim Parcelas As New ContasReceber
            With Parcelas.Query()
                .AddGroupBy("Empresa_prc")
                .AddGroupBy("Obra_Prc")
                .AddResultColumn("Empresa_prc")
                .AddResultColumn("Obra_Prc")
                .AddOrderBy("Empresa_prc", WhereParameter.Dir.ASC)
                .AddOrderBy("Obra_prc", WhereParameter.Dir.ASC)
                .Load("AND")
            End With
            Do While Not Parcelas.DefaultView.EOF
                CArregarListaPlanoIndexadorDasParcelasAReceber(Parcelas.Empresa_prc, Parcelas.Obra_Prc, 0)
                Parcelas.MoveNext()
            Loop
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub CArregarListaPlanoIndexadorDasParcelasAReceber(ByVal empresa_prc As Short, ByVal obra_Prc As String, ByVal NumHistorico_ven As Integer)
        ' ToArray takes a snapshot of the dictionary to scan. Any key with the pair's prefix, for
        ' example "1-OB01-" matching "1-OB01-25-False", means the pair is treated as already
        ' cached and nothing is loaded.
        If Not DicVendas.ToArray.Any(Function(x) x.Key.StartsWith(empresa_prc & "-" & obra_Prc & "-")) Then
            Dim NovoItem As ItemPlanoIndexador
            Dim NovaChavePlano As New ChavePlano
            NovaChavePlano.Historico = NumHistorico_ven > 0
            SyncLock DicVendas
                ' Only history 0 is handled. Any other value leaves DicVendas unchanged.
                If NumHistorico_ven = 0 Then
                    Dim Prz As New Repositorio.PlanoIndexador
                    With Prz.Query
                        .AddResultColumn("Empresa_pidx")
                        .AddResultColumn("ObraVen_pidx")
                        .AddResultColumn("NumVen_pidx")
                        .AddResultColumn("Data_pidx")
                        .AddResultColumn("IdxReaj_pidx")
                        .AddResultColumn("GrupoIdx_pidx")
                        .AddResultColumn("Tipo_idx")
                        Prz.Joins.Add("Indices", JoinParameter.enumJoinType.Inner)
                        Prz.Joins("Indices").IdxReaj_pidx.JoinColumn = "Cod_idx"
                        Prz.Where.Empresa_pidx.Value = empresa_prc
                        Prz.Where.ObraVen_pidx.Value = obra_Prc
                        .AddOrderBy("Empresa_pidx", WhereParameter.Dir.ASC)
                        .AddOrderBy("ObraVen_pidx", WhereParameter.Dir.ASC)
                        .AddOrderBy("NumVen_pidx", WhereParameter.Dir.ASC)
                        .AddOrderBy("GrupoIdx_pidx", WhereParameter.Dir.ASC)
                        .AddOrderBy("Data_pidx", WhereParameter.Dir.ASC)
                        .Load("AND")
                    End With
                    ' Unlike the lookup method, an empty result is not recorded here, so the pair
                    ' will be queried again later.
                    If Prz.DefaultView.EOF Then
                        Return
                    End If
                    ' This is the same grouping as in BuscarPlanoIndexadorComCacheEmpresaEEobra:
                    ' rows are ordered by sale and split into one ChavePlano per run of equal
                    ' keys.
                    Do While Not Prz.DefaultView.EOF
                        Dim ChaveVendaCarregando As String = Prz.Empresa_pidx & "-" & Prz.ObraVen_pidx & "-" & Prz.NumVen_pidx & "-" & (NumHistorico_ven > 0)
                        Dim NovaChaveNome As String = ChaveVendaCarregando
                        NovaChavePlano = New ChavePlano
                        NovaChavePlano.Empresa_pidx = empresa_prc
                        NovaChavePlano.ObraVen_pidx = obra_Prc
                        NovaChavePlano.NumVen_pidx = Prz.NumVen_pidx
                        NovaChavePlano.Historico = NumHistorico_ven > 0
                        NovaChavePlano.ListaPlanoIndexador = New List(Of ItemPlanoIndexador)
                        SyncLock NovaChavePlano.ListaPlanoIndexador
                            Do While ChaveVendaCarregando = NovaChaveNome
                                NovoItem = New ItemPlanoIndexador(Prz.Data_pidx, Prz.IdxReaj_pidx, Prz.GrupoIdx_pidx, CInt(Prz.DefaultView.Fields("Tipo_idx").Value), NumHistorico_ven, NovaChavePlano.Empresa_pidx, NovaChavePlano.ObraVen_pidx, NovaChavePlano.NumVen_pidx)
                                NovaChavePlano.ListaPlanoIndexador.Add(NovoItem)
                                Prz.MoveNext()
                                If Prz.DefaultView.EOF Then
                                    NovaChaveNome = ""
                                Else
                                    NovaChaveNome = Prz.Empresa_pidx & "-" & Prz.ObraVen_pidx & "-" & Prz.NumVen_pidx & "-" & (NumHistorico_ven > 0)
                                End If
                            Loop
                            ' An existing entry for the key is kept, and the group just built is
                            ' then dropped.
                            DicVendas.TryAdd(ChaveVendaCarregando, NovaChavePlano)
                        End SyncLock
                    Loop
                End If
            End SyncLock
        End If
    End Sub
    ''' <summary>
    ''' This lookup uses the list cache, searching ListaVendas by company, project, sale and history
    ''' flag. The history number itself is not compared, so every positive history number of a sale
    ''' matches the same cached entry.
    ''' </summary>
    Private Function BuscarPlanoIndexador(ByVal Empresa_pidx As Integer, ByVal ObraVen_pidx As String, ByVal NumVen_pidx As Integer, ByVal NumHistorico_ven As Integer) As List(Of ItemPlanoIndexador)
        Try

            ' The whole search-and-load runs under the ListaVendas lock, so two callers cannot
            ' both load and add the same sale.
            SyncLock ListaVendas
                ' The variable is declared As Object, so the GetListaPlanoIndexador call below is
                ' resolved at run time through late binding.
                Dim ChavePlanoExistente As Object = (From item In ListaVendas
                          Where item.Empresa_pidx = Empresa_pidx AndAlso
                                item.ObraVen_pidx = ObraVen_pidx AndAlso
                                item.NumVen_pidx = NumVen_pidx AndAlso
                                (item.Historico = (NumHistorico_ven > 0))).FirstOrDefault

                If ChavePlanoExistente IsNot Nothing Then
                    Return ChavePlanoExistente.GetListaPlanoIndexador
                Else
                    Dim NovoItem As ItemPlanoIndexador
                    Dim NovaChavePlano As New ChavePlano
                    NovaChavePlano.Empresa_pidx = Empresa_pidx
                    NovaChavePlano.ObraVen_pidx = ObraVen_pidx
                    NovaChavePlano.NumVen_pidx = NumVen_pidx
                    NovaChavePlano.Historico = NumHistorico_ven > 0
                    If NumHistorico_ven = 0 Then
                        Dim Prz As New Repositorio.PlanoIndexador
                        SyncLock Prz
                            With Prz.Query
                                .AddResultColumn("Data_pidx")
                                .AddResultColumn("IdxReaj_pidx")
                                .AddResultColumn("GrupoIdx_pidx")
                                .AddResultColumn("Tipo_idx")
                                Prz.Joins.Add("Indices", JoinParameter.enumJoinType.Inner)
                                Prz.Joins("Indices").IdxReaj_pidx.JoinColumn = "Cod_idx"
                                Prz.Where.Empresa_pidx.Value = Empresa_pidx
                                Prz.Where.ObraVen_pidx.Value = ObraVen_pidx
                                Prz.Where.NumVen_pidx.Value = NumVen_pidx
                                .AddOrderBy("GrupoIdx_pidx", WhereParameter.Dir.ASC)
                                .AddOrderBy("Data_pidx", WhereParameter.Dir.ASC)
                                .Load("AND")
                            End With
                            ' A sale with no rows is cached as a ChavePlano with no list, so the
                            ' next search finds it and returns Nothing without querying.
                            If Prz.DefaultView.EOF Then
                                ListaVendas.Add(NovaChavePlano)
                                Return Nothing
                            Else
                                NovaChavePlano.ListaPlanoIndexador = New List(Of ItemPlanoIndexador)
                                SyncLock NovaChavePlano.ListaPlanoIndexador
                                    Do While Not Prz.DefaultView.EOF
                                        NovoItem = New ItemPlanoIndexador(Prz.Data_pidx, Prz.IdxReaj_pidx, Prz.GrupoIdx_pidx, CInt(Prz.DefaultView.Fields("Tipo_idx").Value), NumHistorico_ven, Empresa_pidx, ObraVen_pidx, NumVen_pidx)
                                        NovaChavePlano.ListaPlanoIndexador.Add(NovoItem)
                                        Prz.MoveNext()
                                    Loop
                                End SyncLock

                            End If
                        End SyncLock
                    Else
                        Dim Prz As New Repositorio.PlanoIndexadorHist
                        SyncLock Prz
                            With Prz.Query
                                .AddResultColumn("Data_pidxh")
                                .AddResultColumn("IdxReaj_pidxh")
                                .AddResultColumn("GrupoIdx_pidxh")
                                .AddResultColumn("Tipo_idx")
                                Prz.Joins.Add("Indices", JoinParameter.enumJoinType.Inner)
                                Prz.Joins("Indices").IdxReaj_pidxh.JoinColumn = "Cod_idx"
                                Prz.Where.Empresa_pidxh.Value = Empresa_pidx
                                Prz.Where.ObraVen_pidxh.Value = ObraVen_pidx
                                Prz.Where.NumVen_pidxh.Value = NumVen_pidx
                                Prz.Where.NumVhist_pidxh.Value = NumHistorico_ven
                                .AddOrderBy("GrupoIdx_pidxh", WhereParameter.Dir.ASC)
                                .AddOrderBy("Data_pidxh", WhereParameter.Dir.ASC)
                                .Load("AND")
                            End With
                            If Prz.DefaultView.EOF Then
                                ListaVendas.Add(NovaChavePlano)
                                Return Nothing
                            Else
                                NovaChavePlano.ListaPlanoIndexador = New List(Of ItemPlanoIndexador)
                                SyncLock NovaChavePlano.ListaPlanoIndexador
                                    Do While Not Prz.DefaultView.EOF
                                        NovoItem = New ItemPlanoIndexador(Prz.Data_pidxh, Prz.IdxReaj_pidxh, Prz.GrupoIdx_pidxh, CInt(Prz.DefaultView.Fields("Tipo_idx").Value), NumHistorico_ven, Empresa_pidx, ObraVen_pidx, NumVen_pidx)
                                        NovaChavePlano.ListaPlanoIndexador.Add(NovoItem)
                                        Prz.MoveNext()
                                    Loop
                                End SyncLock

                            End If
                        End SyncLock
                    End If
                    ' Adds the loaded sale to the cache and returns a sorted copy rather than the
                    ' cached list itself.
                    ListaVendas.Add(NovaChavePlano)
                    Return NovaChavePlano.GetListaPlanoIndexador
                End If
            End SyncLock
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The public lookup. The list, or Nothing, from the dictionary-backed cache is wrapped in a
    ''' PlanoIndexadorParcela.
    ''' </summary>
    Public Function GetPlanoIndexadorParaParcela(ByVal Empresa As Integer, ByVal Obra As String, ByVal NumVenda As Integer, Optional ByVal NumHistorico_ven As Integer = 0) As PlanoIndexadorParcela
        Try
            Return New PlanoIndexadorParcela(BuscarPlanoIndexadorComCacheEmpresaEEobra(Empresa, Obra, NumVenda, NumHistorico_ven))
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Appends one current-plan item to a sale in memory. The sale's ChavePlano is created on first
    ''' use and registered under the history-0 dictionary key, so later GetPlanoIndexadorParaParcela
    ''' calls return these items without a query. For example, two calls for (1,"OB01",25) add to
    ''' the same list, and the second TryAdd does nothing.
    ''' </summary>
    Public Sub AddItemPlanoParcela(ByVal Data_pidx As Date, _
                                           ByVal IdxReaj_pidx As String, _
                                           ByVal GrupoIdx_pidx As Integer, _
                                           ByVal Tipo_idx As Integer, _
                                           ByVal Empresa_pidx As Integer, _
                                           ByVal ObraVen_pidx As String, _
                                           ByVal NumVen_pidx As Integer)
        Try
            Data_pidx = ConverterDataNulaVb6ParaNet(Data_pidx)
            SyncLock ListaVendas
                ' The match ignores Historico, so an existing history entry for the sale is reused
                ' and reset to current by the assignments below.
                Dim I = ListaVendas.FindIndex(Function(x) x.Empresa_pidx = Empresa_pidx AndAlso x.ObraVen_pidx = ObraVen_pidx AndAlso x.NumVen_pidx = NumVen_pidx)
                Dim temp As New ChavePlano
                Dim ChaveDic As String = Empresa_pidx & "-" & ObraVen_pidx & "-" & NumVen_pidx & "-" & False
                If I = -1 Then
                    ' When the sale is new, temp is both the list element and, at the end, the
                    ' dictionary value, so both caches share one object and one item list.
                    ListaVendas.Add(temp)
                    I = ListaVendas.Count - 1
                Else
                    ' TryGetValue writes the current dictionary entry into temp, or Nothing when
                    ' there was none. The TryAdd at the end adds it only when the key is absent.
                    DicVendas.TryGetValue(ChaveDic, temp)
                End If
                ListaVendas.Item(I).Historico = False
                ListaVendas.Item(I).Empresa_pidx = Empresa_pidx
                ListaVendas.Item(I).ObraVen_pidx = ObraVen_pidx
                ListaVendas.Item(I).NumVen_pidx = NumVen_pidx
                If ListaVendas.Item(I).ListaPlanoIndexador Is Nothing Then
                    ListaVendas.Item(I).ListaPlanoIndexador = New List(Of ItemPlanoIndexador)
                End If
                Dim Novo As ItemPlanoIndexador
                ' The history number is always 0 here, so items added this way belong only to the
                ' current plan.
                Novo = New ItemPlanoIndexador(Data_pidx, IdxReaj_pidx, GrupoIdx_pidx, Tipo_idx, 0, Empresa_pidx, ObraVen_pidx, NumVen_pidx)
                SyncLock ListaVendas.Item(I).ListaPlanoIndexador
                    ListaVendas.Item(I).ListaPlanoIndexador.Add(Novo)
                End SyncLock
                ' This key carries no history suffix and matches the ChaveVendas form that the
                ' lookup builds for history 0.
                DicVendas.TryAdd(ChaveDic, temp)
            End SyncLock
        Catch ex As Exception
            Throw
        End Try
    End Sub
#Region " IDisposable Support "
    ''' <summary>
    ''' Set by Dispose. Nothing is released, so the caches last as long as the instance is
    ''' referenced.
    ''' </summary>
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub
    ''' <summary>
    ''' List cache used by BuscarPlanoIndexador and AddItemPlanoParcela. Its own lock guards both
    ''' the search and the add.
    ''' </summary>
    Private ListaVendas As List(Of ChavePlano)
    ''' <summary>
    ''' The main cache, keyed as "company-project-sale-flag" with "-history" added for positive
    ''' history numbers. A value can hold a ChavePlano with no list, which means a known empty plan.
    ''' </summary>
    Private DicVendas As New Concurrent.ConcurrentDictionary(Of String, ChavePlano)
    ''' <summary>
    ''' Used as a set of "company-project-flag" pairs whose full plan was queried. The Boolean value
    ''' is always False and carries no meaning.
    ''' </summary>
    Private DicEmpObraCarregadas As New Concurrent.ConcurrentDictionary(Of String, Boolean)
    ' Este código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
