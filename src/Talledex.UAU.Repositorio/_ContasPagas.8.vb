' Builds equality filters on the query of a _ContasPagas entity. TearOffWhereParameter holds one
' WhereClause and has one getter per field. Each getter creates a WhereParameter with the Equal
' operand, adds it to the owning entity's Query under its QuerySource, and returns it. WhereClause
' wraps those getters in lazily cached properties, so each field is registered once between
' resets, and the same object comes back on every read. WhereClauseReset sets all cached fields to
' Nothing and then flushes the query's where parameters, so a new set of filters can be built from
' scratch.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasPagas
	Inherits SqlClientEntity

		
	#Region "Where Clause"
    Partial Public Class WhereClause

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holds the only state of the tear-off: every property below writes into
            ''' _clause._entity.Query, so each condition lands on the query of the entity that owns
            ''' this clause. The clause can be swapped only by creating a new tear-off, since
            ''' nothing else assigns this field.
            ''' </summary>
            Private _clause As _ContasPagas.WhereClause

            ''' <summary>
            ''' No Nothing check is made here. A Nothing clause is stored as given and fails with a
            ''' NullReferenceException only when a property is first read.
            ''' </summary>
            Public Sub New(ByVal clause As _ContasPagas.WhereClause)
                ' WhereClause is a class, so this stores a reference, not a copy. Conditions added
                ' through this tear-off and through the clause's cached properties therefore reach
                ' the same _entity.Query and mix there.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every getter in this class has a side effect, so any read adds a condition. That
            ''' includes a debugger watch, a property grid or a serializer reading it. Read these
            ''' properties only where a condition is meant to be added.
            ''' </summary>
            Public ReadOnly Property NumProc_Pag() As WhereParameter
                Get
                    ' A fresh WhereParameter is built on every read, always with Equal as its
                    ' operand. The name string and the Parameters member pair it with NumProc_Pag;
                    ' keep both in step with the property name when adding or renaming a field.
                    Dim where As WhereParameter = New WhereParameter("NumProc_Pag", Parameters.NumProc_Pag, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so reading NumProc_Pag twice puts
                    ' two separate conditions on that field into the query. For one condition per
                    ' field, use the cached properties of WhereClause, which read each tear-off
                    ' property only once until WhereClauseReset.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the same object that was just passed to
                    ' AddWhereParemeter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as NumProc_Pag: build with Equal, register on the entity query, return.
            ''' Each read adds one more condition on Empresa_pag.
            ''' </summary>
            Public ReadOnly Property Empresa_pag() As WhereParameter
                Get
                    ' The literal keeps the lowercase "pag" ending of Parameters.Empresa_pag.
                    ' Nothing in this getter checks that the name string and the Parameters member
                    ' agree, so copy both exactly when editing, letter case included.
                    Dim where As WhereParameter = New WhereParameter("Empresa_pag", Parameters.Empresa_pag, WhereParameter.Operand.Equal)
                    ' QuerySource is read from the entity at the moment of each call. The
                    ' condition attaches to whatever source the entity reports then, not to one
                    ' captured when the tear-off was built.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The returned object is the one the query now holds. Any change the caller
                    ' makes to it acts on the registered condition; no second registration is
                    ' needed.
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_Pag() As WhereParameter
                Get
                    ' Each read builds a new object. Reading NumParc_Pag three times creates three
                    ' WhereParameter instances and three NumParc_Pag entries in the query, each
                    ' with Equal.
                    Dim where As WhereParameter = New WhereParameter("NumParc_Pag", Parameters.NumParc_Pag, WhereParameter.Operand.Equal)
                    ' The entity is reached through _clause on every read, never cached in the
                    ' tear-off. So this line always targets the entity that the clause's _entity
                    ' field holds at the time of the read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_Pag() As WhereParameter
                Get
                    ' There is no guard for a repeated field. A caller that reads ObraProc_Pag
                    ' once per loop iteration adds one condition per iteration.
                    Dim where As WhereParameter = New WhereParameter("ObraProc_Pag", Parameters.ObraProc_Pag, WhereParameter.Operand.Equal)
                    ' Registration comes before the return. If AddWhereParemeter throws, the
                    ' caller gets no object, and this getter keeps nothing that would need
                    ' undoing.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoProc_Pag() As WhereParameter
                Get
                    ' Only the operand is fixed at construction. The column name and the
                    ' Parameters entry come straight from this getter, so a typo in either changes
                    ' what the condition targets without any check here.
                    Dim where As WhereParameter = New WhereParameter("BancoProc_Pag", Parameters.BancoProc_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumChq_Pag() As WhereParameter
                Get
                    ' The same three steps as the other getters: build with Equal, register,
                    ' return. The name string is the only text that ties this condition to
                    ' NumChq_Pag.
                    Dim where As WhereParameter = New WhereParameter("NumChq_Pag", Parameters.NumChq_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_Pag() As WhereParameter
                Get
                    ' Cap_Pag follows the shared pattern. Each read both creates and registers, so
                    ' keep reads of this property out of code paths that run more often than the
                    ' filter needs.
                    Dim where As WhereParameter = New WhereParameter("Cap_Pag", Parameters.Cap_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_Pag() As WhereParameter
                Get
                    ' Reading CodForn_Pag here and reading it again through WhereClause, if the
                    ' clause caches it, still adds two conditions. The tear-off keeps no record of
                    ' earlier reads.
                    Dim where As WhereParameter = New WhereParameter("CodForn_Pag", Parameters.CodForn_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_Pag() As WhereParameter
                Get
                    ' The getter has no parameters and no branches, so every call does the same
                    ' work. Only the caller decides how many Conta_Pag conditions end up in the
                    ' query.
                    Dim where As WhereParameter = New WhereParameter("Conta_Pag", Parameters.Conta_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property User_Pag() As WhereParameter
                Get
                    ' User_Pag is paired with Parameters.User_Pag by the string "User_Pag".
                    ' Renaming one without the other leaves the condition naming a field that the
                    ' Parameters entry does not match.
                    Dim where As WhereParameter = New WhereParameter("User_Pag", Parameters.User_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataProc_Pag() As WhereParameter
                Get
                    ' Equal on a date field compares the full stored value as the query receives
                    ' it.
                    Dim where As WhereParameter = New WhereParameter("DataProc_Pag", Parameters.DataProc_Pag, WhereParameter.Operand.Equal)
                    ' Registration goes through _clause._entity exactly as for the other fields.
                    ' The date type makes no difference to how the condition is stored.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_Pag() As WhereParameter
                Get
                    ' TipoProc_Pag uses the same build, register and return steps, with Equal
                    ' fixed.
                    Dim where As WhereParameter = New WhereParameter("TipoProc_Pag", Parameters.TipoProc_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEmissao_Pag() As WhereParameter
                Get
                    ' As with DataProc_Pag, this date condition is an Equal match. A range on
                    ' DataEmissao_Pag needs a different operand than this getter provides.
                    Dim where As WhereParameter = New WhereParameter("DataEmissao_Pag", Parameters.DataEmissao_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorProc_Pag() As WhereParameter
                Get
                    ' Fixed at Equal like the rest, so this condition matches exact amounts only
                    ' unless the caller changes it afterwards.
                    Dim where As WhereParameter = New WhereParameter("ValorProc_Pag", Parameters.ValorProc_Pag, WhereParameter.Operand.Equal)
                    ' One condition per read, added to the entity query under QuerySource, as for
                    ' every field in this class.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProvisaoProc_Pag() As WhereParameter
                Get
                    ' ProvisaoProc_Pag has no special handling. The string and the Parameters
                    ' member carry the same name.
                    Dim where As WhereParameter = New WhereParameter("ProvisaoProc_Pag", Parameters.ProvisaoProc_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DocFiscal_Pag() As WhereParameter
                Get
                    ' The cached WhereClause.DocFiscal_Pag calls this getter on its first read.
                    ' That single call is what registers DocFiscal_Pag for the clause until the
                    ' next reset.
                    Dim where As WhereParameter = New WhereParameter("DocFiscal_Pag", Parameters.DocFiscal_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Pag() As WhereParameter
                Get
                    ' WhereClause.Status_Pag calls this getter once between resets. A direct read
                    ' here adds a further Status_Pag condition beside the cached one.
                    Dim where As WhereParameter = New WhereParameter("Status_Pag", Parameters.Status_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrioProc_Pag() As WhereParameter
                Get
                    ' Used by WhereClause.PrioProc_Pag on its first read after a reset. The object
                    ' built here is the one that clause keeps and returns.
                    Dim where As WhereParameter = New WhereParameter("PrioProc_Pag", Parameters.PrioProc_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfDt_Pag() As WhereParameter
                Get
                    ' Feeds WhereClause.UsrConfDt_Pag. The registration on this line is what the
                    ' cached property relies on, since the cache itself never calls
                    ' AddWhereParemeter.
                    Dim where As WhereParameter = New WhereParameter("UsrConfDt_Pag", Parameters.UsrConfDt_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfVl_Pag() As WhereParameter
                Get
                    ' Feeds WhereClause.UsrConfVl_Pag. The same Equal-only rule applies to the
                    ' cached property, because it returns this object unchanged.
                    Dim where As WhereParameter = New WhereParameter("UsrConfVl_Pag", Parameters.UsrConfVl_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfQdade_Pag() As WhereParameter
                Get
                    ' Feeds WhereClause.UsrConfQdade_Pag on its first read. The name string must
                    ' stay identical to the property name here and in the cached wrapper.
                    Dim where As WhereParameter = New WhereParameter("UsrConfQdade_Pag", Parameters.UsrConfQdade_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConfProc_Pag() As WhereParameter
                Get
                    ' Feeds WhereClause.ConfProc_Pag. Each call here is a new registration,
                    ' whether or not it comes from the cache.
                    Dim where As WhereParameter = New WhereParameter("ConfProc_Pag", Parameters.ConfProc_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoChq_Pag() As WhereParameter
                Get
                    ' Feeds WhereClause.TipoChq_Pag. The cache stores whatever this getter
                    ' returns, so any change to construction here shows up through the clause too.
                    Dim where As WhereParameter = New WhereParameter("TipoChq_Pag", Parameters.TipoChq_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChqNome_Pag() As WhereParameter
                Get
                    ' Feeds WhereClause.ChqNome_Pag. With Equal, a text column matches only a
                    ' value equal to the one supplied, with no partial match.
                    Dim where As WhereParameter = New WhereParameter("ChqNome_Pag", Parameters.ChqNome_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AcrescParc_Pag() As WhereParameter
                Get
                    ' Feeds WhereClause.AcrescParc_Pag, using the same build, register and return
                    ' steps.
                    Dim where As WhereParameter = New WhereParameter("AcrescParc_Pag", Parameters.AcrescParc_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescParc_Pag() As WhereParameter
                Get
                    ' Feeds WhereClause.DescParc_Pag. Reading this tear-off property and the
                    ' cached one together yields two DescParc_Pag conditions.
                    Dim where As WhereParameter = New WhereParameter("DescParc_Pag", Parameters.DescParc_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_Pag() As WhereParameter
                Get
                    ' Feeds WhereClause.IntExt_Pag, which keeps the object returned below until
                    ' WhereClauseReset.
                    Dim where As WhereParameter = New WhereParameter("IntExt_Pag", Parameters.IntExt_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObrFiscal_Pag() As WhereParameter
                Get
                    ' Feeds WhereClause.ObrFiscal_Pag. The getter lies at the end of this class
                    ' and follows the same pattern as every getter above it.
                    Dim where As WhereParameter = New WhereParameter("ObrFiscal_Pag", Parameters.ObrFiscal_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Lazily cached. The first read calls TearOff.DocFiscal_Pag and keeps the result in
        ''' _DocFiscal_Pag_W. Later reads return that same object and call TearOff no more, so with
        ''' the tear-off getters shown, the field gets one condition no matter how often this
        ''' property is read. The cache lasts until WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property DocFiscal_Pag() As WhereParameter
            Get
                ' Is Nothing is the only test, and nothing here checks whether the cached object
                ' is still in the query. If the query's conditions are cleared by any route other
                ' than WhereClauseReset, this field stays set. Later reads then return an object
                ' the query no longer holds, and no condition is added back. Clear conditions only
                ' through WhereClauseReset.
                If Me._DocFiscal_Pag_W Is Nothing Then
                    ' This assignment runs the tear-off getter, and that call is what registers
                    ' the condition. The cache then holds the very object the query holds, not a
                    ' separate copy of its settings.
                    Me._DocFiscal_Pag_W = TearOff.DocFiscal_Pag
                End If
                ' Every read returns the same instance, so changes made through one read are seen
                ' through the next one, until the reset.
                Return Me._DocFiscal_Pag_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache as DocFiscal_Pag: TearOff is called once per field between resets, and
        ''' the cached object comes back on every later read.
        ''' </summary>
        Public ReadOnly Property Status_Pag() As WhereParameter
            Get
                ' Traced: the first read finds _Status_Pag_W at Nothing and calls
                ' TearOff.Status_Pag, which adds one Equal condition and returns it. The second
                ' and third reads skip this branch, so the query still has one Status_Pag
                ' condition.
                If Me._Status_Pag_W Is Nothing Then
                    Me._Status_Pag_W = TearOff.Status_Pag
                End If
                ' Returned without re-registering, so reading this property inside a loop costs no
                ' more query entries after the first pass.
                Return Me._Status_Pag_W
            End Get
        End Property

        Public ReadOnly Property PrioProc_Pag() As WhereParameter
            Get
                If Me._PrioProc_Pag_W Is Nothing Then
                    ' The cache only counts its own reads. Reading TearOff.PrioProc_Pag directly
                    ' as well as this property leaves two PrioProc_Pag conditions in the query.
                    Me._PrioProc_Pag_W = TearOff.PrioProc_Pag
                End If
                Return Me._PrioProc_Pag_W
            End Get
        End Property

        Public ReadOnly Property UsrConfDt_Pag() As WhereParameter
            Get
                If Me._UsrConfDt_Pag_W Is Nothing Then
                    ' Filled once per reset cycle. After WhereClauseReset the field is Nothing
                    ' again, so the next read calls TearOff and registers a fresh condition on the
                    ' newly flushed query.
                    Me._UsrConfDt_Pag_W = TearOff.UsrConfDt_Pag
                End If
                Return Me._UsrConfDt_Pag_W
            End Get
        End Property

        Public ReadOnly Property UsrConfVl_Pag() As WhereParameter
            Get
                If Me._UsrConfVl_Pag_W Is Nothing Then
                    ' If the object stored here was never registered because TearOff threw, the
                    ' field stays Nothing. The next read then tries again.
                    Me._UsrConfVl_Pag_W = TearOff.UsrConfVl_Pag
                End If
                Return Me._UsrConfVl_Pag_W
            End Get
        End Property

        Public ReadOnly Property UsrConfQdade_Pag() As WhereParameter
            Get
                If Me._UsrConfQdade_Pag_W Is Nothing Then
                    ' The whole check-and-assign pattern is the only logic in the cached
                    ' properties. It holds one rule: one TearOff call per field between resets.
                    Me._UsrConfQdade_Pag_W = TearOff.UsrConfQdade_Pag
                End If
                Return Me._UsrConfQdade_Pag_W
            End Get
        End Property

        Public ReadOnly Property ConfProc_Pag() As WhereParameter
            Get
                If Me._ConfProc_Pag_W Is Nothing Then
                    ' The same cache step as the other properties, with _ConfProc_Pag_W as the
                    ' backing field.
                    Me._ConfProc_Pag_W = TearOff.ConfProc_Pag
                End If
                Return Me._ConfProc_Pag_W
            End Get
        End Property

        Public ReadOnly Property TipoChq_Pag() As WhereParameter
            Get
                If Me._TipoChq_Pag_W Is Nothing Then
                    ' The same cache step, using _TipoChq_Pag_W.
                    Me._TipoChq_Pag_W = TearOff.TipoChq_Pag
                End If
                Return Me._TipoChq_Pag_W
            End Get
        End Property

        Public ReadOnly Property ChqNome_Pag() As WhereParameter
            Get
                If Me._ChqNome_Pag_W Is Nothing Then
                    ' The same cache step, using _ChqNome_Pag_W. This field is also cleared in
                    ' WhereClauseReset, which keeps the cache and the query in step.
                    Me._ChqNome_Pag_W = TearOff.ChqNome_Pag
                End If
                Return Me._ChqNome_Pag_W
            End Get
        End Property

        Public ReadOnly Property AcrescParc_Pag() As WhereParameter
            Get
                If Me._AcrescParc_Pag_W Is Nothing Then
                    ' The same cache step, using _AcrescParc_Pag_W.
                    Me._AcrescParc_Pag_W = TearOff.AcrescParc_Pag
                End If
                Return Me._AcrescParc_Pag_W
            End Get
        End Property

        Public ReadOnly Property DescParc_Pag() As WhereParameter
            Get
                If Me._DescParc_Pag_W Is Nothing Then
                    ' The same cache step, using _DescParc_Pag_W.
                    Me._DescParc_Pag_W = TearOff.DescParc_Pag
                End If
                Return Me._DescParc_Pag_W
            End Get
        End Property

        Public ReadOnly Property IntExt_Pag() As WhereParameter
            Get
                If Me._IntExt_Pag_W Is Nothing Then
                    ' The same cache step, using _IntExt_Pag_W.
                    Me._IntExt_Pag_W = TearOff.IntExt_Pag
                End If
                Return Me._IntExt_Pag_W
            End Get
        End Property

        Public ReadOnly Property ObrFiscal_Pag() As WhereParameter
            Get
                If Me._ObrFiscal_Pag_W Is Nothing Then
                    ' The same cache step, using _ObrFiscal_Pag_W.
                    Me._ObrFiscal_Pag_W = TearOff.ObrFiscal_Pag
                End If
                Return Me._ObrFiscal_Pag_W
            End Get
        End Property

        ''' <summary>
        ''' Same cached pattern. Its backing field _DataConfDt_Pag_W must also appear in
        ''' WhereClauseReset, as every cached field here does.
        ''' </summary>
        Public ReadOnly Property DataConfDt_Pag() As WhereParameter
            Get
                If Me._DataConfDt_Pag_W Is Nothing Then
                    ' This property adds no check of its own on what TearOff.DataConfDt_Pag
                    ' returns. Whatever that getter yields is stored and handed back unchanged.
                    Me._DataConfDt_Pag_W = TearOff.DataConfDt_Pag
                End If
                Return Me._DataConfDt_Pag_W
            End Get
        End Property

        Public ReadOnly Property DataConfVl_Pag() As WhereParameter
            Get
                If Me._DataConfVl_Pag_W Is Nothing Then
                    ' The same cache step for DataConfVl_Pag. Its backing field is cleared in
                    ' WhereClauseReset along with the rest.
                    Me._DataConfVl_Pag_W = TearOff.DataConfVl_Pag
                End If
                Return Me._DataConfVl_Pag_W
            End Get
        End Property

        Public ReadOnly Property DataConfQdade_Pag() As WhereParameter
            Get
                If Me._DataConfQdade_Pag_W Is Nothing Then
                    ' If TearOff.DataConfQdade_Pag returned Nothing, the field would stay Nothing,
                    ' and every read would call TearOff again. The Is Nothing test cannot tell
                    ' "not read yet" apart from "read and got Nothing".
                    Me._DataConfQdade_Pag_W = TearOff.DataConfQdade_Pag
                End If
                Return Me._DataConfQdade_Pag_W
            End Get
        End Property

        Public ReadOnly Property ObsPag_Pag() As WhereParameter
            Get
                If Me._ObsPag_Pag_W Is Nothing Then
                    ' The same cache step, using _ObsPag_Pag_W.
                    Me._ObsPag_Pag_W = TearOff.ObsPag_Pag
                End If
                Return Me._ObsPag_Pag_W
            End Get
        End Property

        Public ReadOnly Property ObsEntreg_Pag() As WhereParameter
            Get
                If Me._ObsEntreg_Pag_W Is Nothing Then
                    ' The same cache step, using _ObsEntreg_Pag_W.
                    Me._ObsEntreg_Pag_W = TearOff.ObsEntreg_Pag
                End If
                Return Me._ObsEntreg_Pag_W
            End Get
        End Property

        Public ReadOnly Property DtDocFisc_Pag() As WhereParameter
            Get
                If Me._DtDocFisc_Pag_W Is Nothing Then
                    ' The same cache step, using _DtDocFisc_Pag_W.
                    Me._DtDocFisc_Pag_W = TearOff.DtDocFisc_Pag
                End If
                Return Me._DtDocFisc_Pag_W
            End Get
        End Property

        Public ReadOnly Property NumFiscal_Pag() As WhereParameter
            Get
                If Me._NumFiscal_Pag_W Is Nothing Then
                    ' The same cache step, using _NumFiscal_Pag_W.
                    Me._NumFiscal_Pag_W = TearOff.NumFiscal_Pag
                End If
                Return Me._NumFiscal_Pag_W
            End Get
        End Property

        Public ReadOnly Property NumCot_Pag() As WhereParameter
            Get
                If Me._NumCot_Pag_W Is Nothing Then
                    ' The same cache step, using _NumCot_Pag_W.
                    Me._NumCot_Pag_W = TearOff.NumCot_Pag
                End If
                Return Me._NumCot_Pag_W
            End Get
        End Property

        Public ReadOnly Property EndEntr_Pag() As WhereParameter
            Get
                If Me._EndEntr_Pag_W Is Nothing Then
                    ' The same cache step, using _EndEntr_Pag_W.
                    Me._EndEntr_Pag_W = TearOff.EndEntr_Pag
                End If
                Return Me._EndEntr_Pag_W
            End Get
        End Property

        Public ReadOnly Property Endpag_Pag() As WhereParameter
            Get
                If Me._Endpag_Pag_W Is Nothing Then
                    ' The backing field name copies the property's letter case, "Endpag_Pag". The
                    ' reset list uses that same spelling.
                    Me._Endpag_Pag_W = TearOff.Endpag_Pag
                End If
                Return Me._Endpag_Pag_W
            End Get
        End Property

        Public ReadOnly Property CodMed_Pag() As WhereParameter
            Get
                If Me._CodMed_Pag_W Is Nothing Then
                    ' The same cache step, using _CodMed_Pag_W.
                    Me._CodMed_Pag_W = TearOff.CodMed_Pag
                End If
                Return Me._CodMed_Pag_W
            End Get
        End Property

        Public ReadOnly Property Contrato_Pag() As WhereParameter
            Get
                If Me._Contrato_Pag_W Is Nothing Then
                    ' The same cache step, using _Contrato_Pag_W.
                    Me._Contrato_Pag_W = TearOff.Contrato_Pag
                End If
                Return Me._Contrato_Pag_W
            End Get
        End Property

        Public ReadOnly Property EmpPaga_Pag() As WhereParameter
            Get
                If Me._EmpPaga_Pag_W Is Nothing Then
                    ' The same cache step, using _EmpPaga_Pag_W.
                    Me._EmpPaga_Pag_W = TearOff.EmpPaga_Pag
                End If
                Return Me._EmpPaga_Pag_W
            End Get
        End Property

        Public ReadOnly Property EmpFatura_Pag() As WhereParameter
            Get
                If Me._EmpFatura_Pag_W Is Nothing Then
                    ' The same cache step, using _EmpFatura_Pag_W.
                    Me._EmpFatura_Pag_W = TearOff.EmpFatura_Pag
                End If
                Return Me._EmpFatura_Pag_W
            End Get
        End Property

        Public ReadOnly Property OrdemCompra_Pag() As WhereParameter
            Get
                If Me._OrdemCompra_Pag_W Is Nothing Then
                    ' The same cache step, using _OrdemCompra_Pag_W.
                    Me._OrdemCompra_Pag_W = TearOff.OrdemCompra_Pag
                End If
                Return Me._OrdemCompra_Pag_W
            End Get
        End Property

        Public ReadOnly Property CategProc_Pag() As WhereParameter
            Get
                If Me._CategProc_Pag_W Is Nothing Then
                    ' The same cache step, using _CategProc_Pag_W.
                    Me._CategProc_Pag_W = TearOff.CategProc_Pag
                End If
                Return Me._CategProc_Pag_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_Pag() As WhereParameter
            Get
                If Me._HistLanc_Pag_W Is Nothing Then
                    ' The same cache step, using _HistLanc_Pag_W. It is separate from
                    ' _HistLancPago_Pag_W, which caches a different field.
                    Me._HistLanc_Pag_W = TearOff.HistLanc_Pag
                End If
                Return Me._HistLanc_Pag_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_Pag() As WhereParameter
            Get
                If Me._CategMovFin_Pag_W Is Nothing Then
                    ' The same cache step, using _CategMovFin_Pag_W.
                    Me._CategMovFin_Pag_W = TearOff.CategMovFin_Pag
                End If
                Return Me._CategMovFin_Pag_W
            End Get
        End Property

        Public ReadOnly Property Anexos_pag() As WhereParameter
            Get
                If Me._Anexos_pag_W Is Nothing Then
                    ' The same cache step, using _Anexos_pag_W with its lowercase suffix.
                    Me._Anexos_pag_W = TearOff.Anexos_pag
                End If
                Return Me._Anexos_pag_W
            End Get
        End Property

        Public ReadOnly Property NumEnt_Pag() As WhereParameter
            Get
                If Me._NumEnt_Pag_W Is Nothing Then
                    ' The same cache step, using _NumEnt_Pag_W.
                    Me._NumEnt_Pag_W = TearOff.NumEnt_Pag
                End If
                Return Me._NumEnt_Pag_W
            End Get
        End Property

        Public ReadOnly Property DataVencParc_Pag() As WhereParameter
            Get
                If Me._DataVencParc_Pag_W Is Nothing Then
                    ' The same cache step, using _DataVencParc_Pag_W.
                    Me._DataVencParc_Pag_W = TearOff.DataVencParc_Pag
                End If
                Return Me._DataVencParc_Pag_W
            End Get
        End Property

        Public ReadOnly Property HistLancPago_Pag() As WhereParameter
            Get
                If Me._HistLancPago_Pag_W Is Nothing Then
                    ' The same cache step, using _HistLancPago_Pag_W.
                    Me._HistLancPago_Pag_W = TearOff.HistLancPago_Pag
                End If
                Return Me._HistLancPago_Pag_W
            End Get
        End Property

        Public ReadOnly Property AutenticaPgtoElet_Pag() As WhereParameter
            Get
                If Me._AutenticaPgtoElet_Pag_W Is Nothing Then
                    ' The same cache step, using _AutenticaPgtoElet_Pag_W.
                    Me._AutenticaPgtoElet_Pag_W = TearOff.AutenticaPgtoElet_Pag
                End If
                Return Me._AutenticaPgtoElet_Pag_W
            End Get
        End Property

        Public ReadOnly Property TipoPagParc_pag() As WhereParameter
            Get
                If Me._TipoPagParc_pag_W Is Nothing Then
                    ' The same cache step, using _TipoPagParc_pag_W.
                    Me._TipoPagParc_pag_W = TearOff.TipoPagParc_pag
                End If
                Return Me._TipoPagParc_pag_W
            End Get
        End Property

        Public ReadOnly Property StatusBoleto_pag() As WhereParameter
            Get
                If Me._StatusBoleto_pag_W Is Nothing Then
                    ' The same cache step, using _StatusBoleto_pag_W.
                    Me._StatusBoleto_pag_W = TearOff.StatusBoleto_pag
                End If
                Return Me._StatusBoleto_pag_W
            End Get
        End Property

        Public ReadOnly Property CodigoBarra_pag() As WhereParameter
            Get
                If Me._CodigoBarra_pag_W Is Nothing Then
                    ' The same cache step, using _CodigoBarra_pag_W.
                    Me._CodigoBarra_pag_W = TearOff.CodigoBarra_pag
                End If
                Return Me._CodigoBarra_pag_W
            End Get
        End Property

        Public ReadOnly Property NossoNumero_pag() As WhereParameter
            Get
                If Me._NossoNumero_pag_W Is Nothing Then
                    ' The same cache step, using _NossoNumero_pag_W.
                    Me._NossoNumero_pag_W = TearOff.NossoNumero_pag
                End If
                Return Me._NossoNumero_pag_W
            End Get
        End Property

        Public ReadOnly Property DataPag_pag() As WhereParameter
            Get
                If Me._DataPag_pag_W Is Nothing Then
                    ' The same cache step, using _DataPag_pag_W. The lowercase "pag" suffix sets
                    ' it apart from _DataProc_Pag_W.
                    Me._DataPag_pag_W = TearOff.DataPag_pag
                End If
                Return Me._DataPag_pag_W
            End Get
        End Property

        Public ReadOnly Property ConvenioConta_pag() As WhereParameter
            Get
                If Me._ConvenioConta_pag_W Is Nothing Then
                    ' The same cache step, using _ConvenioConta_pag_W.
                    Me._ConvenioConta_pag_W = TearOff.ConvenioConta_pag
                End If
                Return Me._ConvenioConta_pag_W
            End Get
        End Property

        Public ReadOnly Property DataAprovEmissao_pag() As WhereParameter
            Get
                If Me._DataAprovEmissao_pag_W Is Nothing Then
                    ' The same cache step, using _DataAprovEmissao_pag_W.
                    Me._DataAprovEmissao_pag_W = TearOff.DataAprovEmissao_pag
                End If
                Return Me._DataAprovEmissao_pag_W
            End Get
        End Property

        Public ReadOnly Property UsrAprovEmissao_pag() As WhereParameter
            Get
                If Me._UsrAprovEmissao_pag_W Is Nothing Then
                    ' The same cache step, using _UsrAprovEmissao_pag_W.
                    Me._UsrAprovEmissao_pag_W = TearOff.UsrAprovEmissao_pag
                End If
                Return Me._UsrAprovEmissao_pag_W
            End Get
        End Property

        Public ReadOnly Property DataInicioCorrecao_Pag() As WhereParameter
            Get
                If Me._DataInicioCorrecao_Pag_W Is Nothing Then
                    ' The same cache step, using _DataInicioCorrecao_Pag_W.
                    Me._DataInicioCorrecao_Pag_W = TearOff.DataInicioCorrecao_Pag
                End If
                Return Me._DataInicioCorrecao_Pag_W
            End Get
        End Property

        Public ReadOnly Property IndiceReajuste_pag() As WhereParameter
            Get
                If Me._IndiceReajuste_pag_W Is Nothing Then
                    ' The same cache step, using _IndiceReajuste_pag_W.
                    Me._IndiceReajuste_pag_W = TearOff.IndiceReajuste_pag
                End If
                Return Me._IndiceReajuste_pag_W
            End Get
        End Property

        Public ReadOnly Property EnviadoComoRiscoSacado_pag() As WhereParameter
            Get
                If Me._EnviadoComoRiscoSacado_pag_W Is Nothing Then
                    ' The same cache step, using _EnviadoComoRiscoSacado_pag_W.
                    Me._EnviadoComoRiscoSacado_pag_W = TearOff.EnviadoComoRiscoSacado_pag
                End If
                Return Me._EnviadoComoRiscoSacado_pag_W
            End Get
        End Property

        Public ReadOnly Property CodPesNovoBeneficiario_pag() As WhereParameter
            Get
                If Me._CodPesNovoBeneficiario_pag_W Is Nothing Then
                    ' The same cache step, using _CodPesNovoBeneficiario_pag_W.
                    Me._CodPesNovoBeneficiario_pag_W = TearOff.CodPesNovoBeneficiario_pag
                End If
                Return Me._CodPesNovoBeneficiario_pag_W
            End Get
        End Property

        Public ReadOnly Property PixCopiaCola_pag() As WhereParameter
            Get
                If Me._PixCopiaCola_pag_W Is Nothing Then
                    ' The same cache step, using _PixCopiaCola_pag_W.
                    Me._PixCopiaCola_pag_W = TearOff.PixCopiaCola_pag
                End If
                Return Me._PixCopiaCola_pag_W
            End Get
        End Property

        Public ReadOnly Property PixTxid_pag() As WhereParameter
            Get
                If Me._PixTxid_pag_W Is Nothing Then
                    ' The last cached property before the reset. Its field _PixTxid_pag_W is also
                    ' the last entry that WhereClauseReset clears.
                    Me._PixTxid_pag_W = TearOff.PixTxid_pag
                End If
                Return Me._PixTxid_pag_W
            End Get
        End Property

        ''' <summary>
        ''' Drops every filter built through this clause. The cached fields and the query's
        ''' conditions must be cleared together. Flushing the query alone leaves the fields set, so
        ''' later property reads return stale objects and add nothing, and the filter silently
        ''' disappears. Clearing the fields alone leaves the old conditions in the query, and later
        ''' reads add a second copy beside each one.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' This list must name every cached field of WhereClause, including any added later. A
            ' field left out keeps its old object after the flush, and its property then returns
            ' that object without registering it again. So the reset query would miss that filter
            ' with no error. Fields whose property was never read are already Nothing, and setting
            ' them again has no effect.
            Me._NumProc_Pag_W = Nothing
            ' Each assignment only drops this clause's reference. The WhereParameter objects stay
            ' in the query until FlushWhereParameters runs below, and a caller still holding one
            ' keeps a live reference.
            Me._Empresa_pag_W = Nothing
            Me._NumParc_Pag_W = Nothing
            Me._ObraProc_Pag_W = Nothing
            Me._BancoProc_Pag_W = Nothing
            Me._NumChq_Pag_W = Nothing
            Me._Cap_Pag_W = Nothing
            Me._CodForn_Pag_W = Nothing
            Me._Conta_Pag_W = Nothing
            Me._User_Pag_W = Nothing
            Me._DataProc_Pag_W = Nothing
            Me._TipoProc_Pag_W = Nothing
            Me._DataEmissao_Pag_W = Nothing
            Me._ValorProc_Pag_W = Nothing
            Me._ProvisaoProc_Pag_W = Nothing
            ' From here on the entries follow the cached properties above in the same order,
            ' DocFiscal_Pag through PixTxid_pag. Comparing the two lists side by side shows any
            ' entry that is missing.
            Me._DocFiscal_Pag_W = Nothing
            Me._Status_Pag_W = Nothing
            Me._PrioProc_Pag_W = Nothing
            Me._UsrConfDt_Pag_W = Nothing
            Me._UsrConfVl_Pag_W = Nothing
            Me._UsrConfQdade_Pag_W = Nothing
            Me._ConfProc_Pag_W = Nothing
            Me._TipoChq_Pag_W = Nothing
            Me._ChqNome_Pag_W = Nothing
            Me._AcrescParc_Pag_W = Nothing
            Me._DescParc_Pag_W = Nothing
            Me._IntExt_Pag_W = Nothing
            Me._ObrFiscal_Pag_W = Nothing
            ' _DataConfDt_Pag_W, _DataConfVl_Pag_W and _DataConfQdade_Pag_W are cleared here in
            ' the same order as their properties.
            Me._DataConfDt_Pag_W = Nothing
            Me._DataConfVl_Pag_W = Nothing
            Me._DataConfQdade_Pag_W = Nothing
            Me._ObsPag_Pag_W = Nothing
            Me._ObsEntreg_Pag_W = Nothing
            Me._DtDocFisc_Pag_W = Nothing
            Me._NumFiscal_Pag_W = Nothing
            Me._NumCot_Pag_W = Nothing
            Me._EndEntr_Pag_W = Nothing
            Me._Endpag_Pag_W = Nothing
            Me._CodMed_Pag_W = Nothing
            Me._Contrato_Pag_W = Nothing
            Me._EmpPaga_Pag_W = Nothing
            Me._EmpFatura_Pag_W = Nothing
            Me._OrdemCompra_Pag_W = Nothing
            Me._CategProc_Pag_W = Nothing
            Me._HistLanc_Pag_W = Nothing
            Me._CategMovFin_Pag_W = Nothing
            ' The spelling here must match the backing field exactly, lowercase "pag" included. VB
            ' is not case-sensitive, so a case difference still compiles, but a different name
            ' would not.
            Me._Anexos_pag_W = Nothing
            Me._NumEnt_Pag_W = Nothing
            Me._DataVencParc_Pag_W = Nothing
            Me._HistLancPago_Pag_W = Nothing
            Me._AutenticaPgtoElet_Pag_W = Nothing
            Me._TipoPagParc_pag_W = Nothing
            Me._StatusBoleto_pag_W = Nothing
            Me._CodigoBarra_pag_W = Nothing
            Me._NossoNumero_pag_W = Nothing
            Me._DataPag_pag_W = Nothing
            Me._ConvenioConta_pag_W = Nothing
            Me._DataAprovEmissao_pag_W = Nothing
            Me._UsrAprovEmissao_pag_W = Nothing
            Me._DataInicioCorrecao_Pag_W = Nothing
            Me._IndiceReajuste_pag_W = Nothing
            Me._EnviadoComoRiscoSacado_pag_W = Nothing
            Me._CodPesNovoBeneficiario_pag_W = Nothing
            Me._PixCopiaCola_pag_W = Nothing
            ' This is the final field cleared. A cached property added after PixTxid_pag needs its
            ' own line after this one, before the flush.
            Me._PixTxid_pag_W = Nothing
            ' Runs after the fields are cleared. Nothing reads a property between these steps, so
            ' either order leaves the clause and query empty together. If the query has no
            ' conditions, the method still ends with every field at Nothing.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
	End Class	

	#End Region	

End Class
