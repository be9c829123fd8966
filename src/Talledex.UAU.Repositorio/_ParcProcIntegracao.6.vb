' Builds the aggregate and join parts of a query over the columns of _ParcProcIntegracao. In
' AggregateClause, each cached column property asks TearOff once for an AggregateParameter. The
' tear-off builds that parameter from the column name and the matching Parameters member, and
' registers it on the entity's Query in the same step. AggregateClauseReset clears those caches
' and flushes the query together. JoinClause passes result columns and join conditions to one
' JoinParameter fixed at construction, keys conditions by column text so repeats reuse an entry,
' and ClearJoinConditions empties that collection along with its own cached conditions.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ParcProcIntegracao
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "AggregateClause"

    Partial Public Class AggregateClause

        ''' <summary>
        ''' Kept out of COM type libraries; callers use it from .NET only.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The properties reach the query through clause._entity. The clause passed in must
            ''' therefore already have its entity set before any property is read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' No check is made on clause. A Nothing value is stored as given and only fails,
                ' with a NullReferenceException, when the first property reaches for
                ' _clause._entity.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read registers a new parameter, as described on the class. The same applies
            ''' to every property below.
            ''' </summary>
            Public ReadOnly Property Empresa_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The string is the column name used in the aggregate. It must stay in
                    ' step with the matching Parameters member; renaming the property alone
                    ' does not change it.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Empresa_Proc", Parameters.Empresa_Proc)
                    ' Registration happens on every read of this getter, with no check for an
                    ' earlier entry for the same column. Reading Empresa_Proc twice here sends two
                    ' separate parameters to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller receives the same reference that was just passed to
                    ' AddAggregateParameter, not a second object.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Each read builds a new object, so two reads of Num_Proc give two distinct
                    ' instances and two AddAggregateParameter calls. The cached properties on
                    ' AggregateClause exist to turn repeated reads into a single registration.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Num_Proc", Parameters.Num_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Obra_Proc", Parameters.Obra_Proc)
                    ' If _clause._entity is still Nothing, this access throws after the new object
                    ' has been built, and that object is discarded without being registered.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Parameters.NumParc_Proc is evaluated on every read, so the new object is
                    ' paired with whatever that member returns at this moment.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumParc_Proc", Parameters.NumParc_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtVencParc_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Only the column name and its Parameters member are supplied. No aggregate
                    ' function is chosen in this getter.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DtVencParc_Proc", Parameters.DtVencParc_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtPagParc_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Every getter follows the same three steps: construct, register, return.
                    ' Because of that order, an exception from the constructor leaves the query
                    ' untouched.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DtPagParc_Proc", Parameters.DtPagParc_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorParc_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValorParc_Proc", Parameters.ValorParc_Proc)
                    ' Because the getter has this side effect, merely reading the property, for
                    ' example in a debugger watch, adds a parameter to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProvParc_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ProvParc_Proc", Parameters.ProvParc_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChqNome_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The first argument is a plain string, so a typo in it still compiles, while
                    ' a typo in the member access would not. Check both when editing a getter.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ChqNome_Proc", Parameters.ChqNome_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AcrescParc_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' AcrescParc_Proc and DescParc_Proc, the next getter, are separate columns
                    ' with separate parameters. Registering one never registers the other.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("AcrescParc_Proc", Parameters.AcrescParc_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescParc_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DescParc_Proc", Parameters.DescParc_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsPag_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ObsPag_Proc", Parameters.ObsPag_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntreg_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Reads of different tear-off properties do not interfere with each other.
                    ' Each read adds only the column named in its own string.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ObsEntreg_Proc", Parameters.ObsEntreg_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraFisc_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ObraFisc_Proc", Parameters.ObraFisc_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndEntr_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("EndEntr_Proc", Parameters.EndEntr_Proc)
                    ' This is the call that the clause's cached EndEntr_Proc triggers on its first
                    ' read. AggregateClauseReset later flushes this registration and clears that
                    ' cache.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndPag_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("EndPag_Proc", Parameters.EndPag_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' HistLanc_Proc and HistLancPago_Proc differ only by a suffix. Each getter
                    ' registers its own column string, so choosing the wrong property quietly
                    ' aggregates the other column.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("HistLanc_Proc", Parameters.HistLanc_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategMovFin_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The column text and the Parameters member share the name CategMovFin_Proc
                    ' here, as in every getter of this class. That one-to-one naming is what keeps
                    ' the query column and its parameter aligned.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CategMovFin_Proc", Parameters.CategMovFin_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLancPago_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("HistLancPago_Proc", Parameters.HistLancPago_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfDt_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("UsrConfDt_Proc", Parameters.UsrConfDt_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfVl_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("UsrConfVl_Proc", Parameters.UsrConfVl_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfQdade_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("UsrConfQdade_Proc", Parameters.UsrConfQdade_Proc)
                    ' Reading UsrConfQdade_Proc here and then through the cached clause property
                    ' registers the column twice. The cache only knows about objects it obtained
                    ' itself.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Banco_Proc", Parameters.Banco_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Banco_Proc and Conta_Proc are registered independently. Asking for both adds
                    ' two parameters, one per column.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Conta_Proc", Parameters.Conta_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoChq_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipoChq_Proc", Parameters.TipoChq_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EspecieDoc_proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The lowercase "proc" suffix is part of the name and is passed as
                    ' written. The same holds for the other "_proc" properties here.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("EspecieDoc_proc", Parameters.EspecieDoc_proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FormaPgto_proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' VB identifiers ignore case, so the lowercase suffix on
                    ' Parameters.FormaPgto_proc and on the property name matters only for
                    ' readability. The quoted string is the one place where the spelling reaches
                    ' the query as text.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("FormaPgto_proc", Parameters.FormaPgto_proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPgto_proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipoPgto_proc", Parameters.TipoPgto_proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoBarra_proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodigoBarra_proc", Parameters.CodigoBarra_proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConvenioConta_Proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ConvenioConta_Proc", Parameters.ConvenioConta_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesNovoBeneficiario_proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodPesNovoBeneficiario_proc", Parameters.CodPesNovoBeneficiario_proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PixCopiaCola_proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The getter does not look at the column's contents. It only describes the
                    ' column to the query.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PixCopiaCola_proc", Parameters.PixCopiaCola_proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PixTxid_proc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Any column added after this one must follow the same three-step body.
                    ' Leaving out the AddAggregateParameter call would produce a parameter the
                    ' query never sees, and the caller would get no error.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PixTxid_proc", Parameters.PixTxid_proc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The owning clause, used to reach its entity's query. It is set only by the
            ''' constructor.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Returns the clause to its empty state. The cached _W fields and the query's
        ''' aggregate list must be cleared together, because each cached property only registers
        ''' a parameter on its first access.
        ''' </summary>
        Public Sub AggregateClauseReset()
            ' Each of the tear-off's thirty-three columns has its field cleared in this list, from
            ' Empresa_Proc first to PixTxid_proc last, in the same order as the getters. For
            ' example, after Banco_Proc has been read once, a reset followed by one more read
            ' produces a fresh object and exactly one new AddAggregateParameter call.
            Me._Empresa_Proc_W = Nothing
            Me._Num_Proc_W = Nothing
            Me._Obra_Proc_W = Nothing
            Me._NumParc_Proc_W = Nothing
            Me._DtVencParc_Proc_W = Nothing
            Me._DtPagParc_Proc_W = Nothing
            Me._ValorParc_Proc_W = Nothing
            Me._ProvParc_Proc_W = Nothing
            Me._ChqNome_Proc_W = Nothing
            Me._AcrescParc_Proc_W = Nothing
            Me._DescParc_Proc_W = Nothing
            Me._ObsPag_Proc_W = Nothing
            Me._ObsEntreg_Proc_W = Nothing
            Me._ObraFisc_Proc_W = Nothing
            Me._EndEntr_Proc_W = Nothing
            Me._EndPag_Proc_W = Nothing
            Me._HistLanc_Proc_W = Nothing
            Me._CategMovFin_Proc_W = Nothing
            ' Setting a field to Nothing drops only this clause's reference. The object can still
            ' sit in the query until the flush below runs.
            Me._HistLancPago_Proc_W = Nothing
            Me._UsrConfDt_Proc_W = Nothing
            Me._UsrConfVl_Proc_W = Nothing
            Me._UsrConfQdade_Proc_W = Nothing
            Me._Banco_Proc_W = Nothing
            Me._Conta_Proc_W = Nothing
            Me._TipoChq_Proc_W = Nothing
            Me._EspecieDoc_proc_W = Nothing
            Me._FormaPgto_proc_W = Nothing
            Me._TipoPgto_proc_W = Nothing
            Me._CodigoBarra_proc_W = Nothing
            Me._ConvenioConta_Proc_W = Nothing
            Me._CodPesNovoBeneficiario_proc_W = Nothing
            Me._PixCopiaCola_proc_W = Nothing
            Me._PixTxid_proc_W = Nothing
            ' This flush is paired with the field resets above. If the fields were cleared
            ' without it, the old parameters would stay in the query, and reading the
            ' properties again would add a second set. If it ran without clearing the fields,
            ' the cached properties would return parameters the query no longer holds, and
            ' those columns would silently drop out of the aggregate.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The first read creates the parameter through TearOff, which also registers it with
        ''' the query. Later reads return the same instance, so the column is added only once
        ''' until AggregateClauseReset. Any new column property needs both its _W field and a
        ''' line in AggregateClauseReset to keep this rule.
        ''' </summary>
        Public ReadOnly Property EndEntr_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Three reads of EndEntr_Proc make one TearOff call and one registration. The
                ' second and third reads return the cached reference.
                If Me._EndEntr_Proc_W Is Nothing Then
                    ' Storing the result before returning is what stops repeat registrations. If
                    ' TearOff throws here, for instance because the entity is not set, the field
                    ' stays Nothing and the next read tries again.
                    Me._EndEntr_Proc_W = TearOff.EndEntr_Proc
                End If
                Return Me._EndEntr_Proc_W
            End Get
        End Property

        Public ReadOnly Property EndPag_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same rule as EndEntr_Proc. This field is one of the thirty-three cleared by
                ' AggregateClauseReset.
                If Me._EndPag_Proc_W Is Nothing Then
                    Me._EndPag_Proc_W = TearOff.EndPag_Proc
                End If
                Return Me._EndPag_Proc_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' HistLanc_Proc has its own field, so a cached HistLancPago_Proc does not stop
                ' this property from registering its column on first read.
                If Me._HistLanc_Proc_W Is Nothing Then
                    Me._HistLanc_Proc_W = TearOff.HistLanc_Proc
                End If
                Return Me._HistLanc_Proc_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' The first read of CategMovFin_Proc on a clause also reads TearOff. That read is
                ' the point by which the entity must already be in place.
                If Me._CategMovFin_Proc_W Is Nothing Then
                    Me._CategMovFin_Proc_W = TearOff.CategMovFin_Proc
                End If
                Return Me._CategMovFin_Proc_W
            End Get
        End Property

        Public ReadOnly Property HistLancPago_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Once set, the field is returned even if the query has been flushed by some other
                ' call. Only AggregateClauseReset pairs the flush with clearing the field.
                If Me._HistLancPago_Proc_W Is Nothing Then
                    Me._HistLancPago_Proc_W = TearOff.HistLancPago_Proc
                End If
                Return Me._HistLancPago_Proc_W
            End Get
        End Property

        Public ReadOnly Property UsrConfDt_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._UsrConfDt_Proc_W Is Nothing Then
                    Me._UsrConfDt_Proc_W = TearOff.UsrConfDt_Proc
                End If
                Return Me._UsrConfDt_Proc_W
            End Get
        End Property

        Public ReadOnly Property UsrConfVl_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' After AggregateClauseReset this test succeeds again, so the property gets a new
                ' object from TearOff rather than the one registered before the flush.
                If Me._UsrConfVl_Proc_W Is Nothing Then
                    Me._UsrConfVl_Proc_W = TearOff.UsrConfVl_Proc
                End If
                Return Me._UsrConfVl_Proc_W
            End Get
        End Property

        Public ReadOnly Property UsrConfQdade_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._UsrConfQdade_Proc_W Is Nothing Then
                    ' After a reset, and until the next read, the clause holds no parameter for
                    ' this column and the flushed query holds none either. The column stays out of
                    ' the aggregate until it is read again.
                    Me._UsrConfQdade_Proc_W = TearOff.UsrConfQdade_Proc
                End If
                Return Me._UsrConfQdade_Proc_W
            End Get
        End Property

        Public ReadOnly Property Banco_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' A caller holding a reference from before a reset still holds the old object. The
                ' property hands out a different one afterwards.
                If Me._Banco_Proc_W Is Nothing Then
                    Me._Banco_Proc_W = TearOff.Banco_Proc
                End If
                Return Me._Banco_Proc_W
            End Get
        End Property

        Public ReadOnly Property Conta_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' For Conta_Proc, the first read calls TearOff.Conta_Proc, which registers and
                ' returns the object, and this line stores it. Later reads skip straight to the
                ' return.
                If Me._Conta_Proc_W Is Nothing Then
                    Me._Conta_Proc_W = TearOff.Conta_Proc
                End If
                Return Me._Conta_Proc_W
            End Get
        End Property

        Public ReadOnly Property TipoChq_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._TipoChq_Proc_W Is Nothing Then
                    Me._TipoChq_Proc_W = TearOff.TipoChq_Proc
                End If
                Return Me._TipoChq_Proc_W
            End Get
        End Property

        Public ReadOnly Property EspecieDoc_proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Nothing is the only state that triggers creation. The property never checks
                ' whether the cached object is still in the query.
                If Me._EspecieDoc_proc_W Is Nothing Then
                    Me._EspecieDoc_proc_W = TearOff.EspecieDoc_proc
                End If
                Return Me._EspecieDoc_proc_W
            End Get
        End Property

        Public ReadOnly Property FormaPgto_proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Reading this property is enough to put FormaPgto_proc into the aggregate. The
                ' caller does not need to use the returned object.
                If Me._FormaPgto_proc_W Is Nothing Then
                    Me._FormaPgto_proc_W = TearOff.FormaPgto_proc
                End If
                Return Me._FormaPgto_proc_W
            End Get
        End Property

        Public ReadOnly Property TipoPgto_proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._TipoPgto_proc_W Is Nothing Then
                    Me._TipoPgto_proc_W = TearOff.TipoPgto_proc
                End If
                Return Me._TipoPgto_proc_W
            End Get
        End Property

        Public ReadOnly Property CodigoBarra_proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' The registration for CodigoBarra_proc is reached only through the tear-off. This
                ' property never calls the query itself.
                If Me._CodigoBarra_proc_W Is Nothing Then
                    Me._CodigoBarra_proc_W = TearOff.CodigoBarra_proc
                End If
                Return Me._CodigoBarra_proc_W
            End Get
        End Property

        Public ReadOnly Property ConvenioConta_Proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Reads of different properties are independent. ConvenioConta_Proc and Banco_Proc
                ' each register their own column once, so reading both gives two aggregate
                ' parameters.
                If Me._ConvenioConta_Proc_W Is Nothing Then
                    Me._ConvenioConta_Proc_W = TearOff.ConvenioConta_Proc
                End If
                Return Me._ConvenioConta_Proc_W
            End Get
        End Property

        Public ReadOnly Property CodPesNovoBeneficiario_proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' The long name appears in the field, the tear-off property and the reset line.
                ' Because VB identifiers ignore case, only the spelling, not the capitalisation,
                ' has to match for these to line up.
                If Me._CodPesNovoBeneficiario_proc_W Is Nothing Then
                    Me._CodPesNovoBeneficiario_proc_W = TearOff.CodPesNovoBeneficiario_proc
                End If
                Return Me._CodPesNovoBeneficiario_proc_W
            End Get
        End Property

        Public ReadOnly Property PixCopiaCola_proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Reading PixCopiaCola_proc does not register PixTxid_proc. Each column enters the
                ' aggregate only through its own property.
                If Me._PixCopiaCola_proc_W Is Nothing Then
                    Me._PixCopiaCola_proc_W = TearOff.PixCopiaCola_proc
                End If
                Return Me._PixCopiaCola_proc_W
            End Get
        End Property

        Public ReadOnly Property PixTxid_proc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' This is the last cached property of the clause. Like the others, it adds to the
                ' query only while its field is Nothing.
                If Me._PixTxid_proc_W Is Nothing Then
                    Me._PixTxid_proc_W = TearOff.PixTxid_proc
                End If
                Return Me._PixTxid_proc_W
            End Get
        End Property
    End Class

#End Region	

#Region "JoinClause"

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' Every result column and join condition added through this clause is passed on to
        ''' this JoinParameter. The clause holds no conditions of its own apart from the cached
        ''' _J fields.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            ' No Nothing check is made. A Nothing JParameter is stored and only fails, with a
            ' NullReferenceException, on the first delegated call or condition lookup.
            Me._joinparameter = JParameter
        End Sub	

        ''' <summary>
        ''' Created on first use and bound to the same JoinParameter as this clause. Conditions
        ''' built through it therefore land in this join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Only one tear-off exists per JoinClause, so the cached condition properties
                ' below all draw from the same instance.
                If Me._tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter, not this clause, so it works on the
                    ' same join without going through the clause.
                    Me._tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                ' ClearJoinConditions leaves _tearOff in place, so the same tear-off serves the
                ' clause both before and after a clear.
                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column is added as a result column of the joined table. ClearResultColumn is the
        ''' only way shown here to remove it again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Delegate this call to the inner JoinParameter
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' No column name is taken, so this cannot remove a single column that was added through
        ''' AddResultColumn.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' Delegate this call to the inner JoinParameter
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's collection and sets the cached _J fields back to
        ''' Nothing, so after this call the properties register new conditions on their next
        ''' read. AddJoinCondition, which checks the collection, also creates new ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Delegate this call to the inner JoinParameter
            Me._joinparameter.JoinConditions.Clear()
            ' A cached property checks only its own field, never JoinConditions. A field left set
            ' after the Clear above would go on returning a condition that the collection no
            ' longer holds.
            Me._Empresa_Proc_J = Nothing
            Me._Num_Proc_J = Nothing
            Me._Obra_Proc_J = Nothing
            Me._NumParc_Proc_J = Nothing
            Me._DtVencParc_Proc_J = Nothing
            Me._DtPagParc_Proc_J = Nothing
            Me._ValorParc_Proc_J = Nothing
            Me._ProvParc_Proc_J = Nothing
            Me._ChqNome_Proc_J = Nothing
            Me._AcrescParc_Proc_J = Nothing
            Me._DescParc_Proc_J = Nothing
            Me._ObsPag_Proc_J = Nothing
            Me._ObsEntreg_Proc_J = Nothing
            Me._ObraFisc_Proc_J = Nothing
            Me._EndEntr_Proc_J = Nothing
            Me._EndPag_Proc_J = Nothing
            Me._HistLanc_Proc_J = Nothing
            ' Every _J field declared in this class is listed here: the thirty-three from
            ' Empresa_Proc to PixTxid_proc.
            Me._CategMovFin_Proc_J = Nothing
            Me._HistLancPago_Proc_J = Nothing
            Me._UsrConfDt_Proc_J = Nothing
            Me._UsrConfVl_Proc_J = Nothing
            Me._UsrConfQdade_Proc_J = Nothing
            Me._Banco_Proc_J = Nothing
            Me._Conta_Proc_J = Nothing
            Me._TipoChq_Proc_J = Nothing
            Me._EspecieDoc_proc_J = Nothing
            Me._FormaPgto_proc_J = Nothing
            Me._TipoPgto_proc_J = Nothing
            Me._CodigoBarra_proc_J = Nothing
            Me._ConvenioConta_Proc_J = Nothing
            Me._CodPesNovoBeneficiario_proc_J = Nothing
            Me._PixCopiaCola_proc_J = Nothing
            Me._PixTxid_proc_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds or reuses the join condition for one column of this joined table. The key in
        ''' JoinConditions is the column text built below, so two calls that produce the same
        ''' text share one JoinCondition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _ParcProcIntegracao.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            ' Parameter "From" Column prefixed with Column name
            Dim ColumnName As String
            
            ' With no FromJoinClause, the key is the bare parameter name with every "@"
            ' removed. For example, "@Banco_Proc" gives "Banco_Proc", with no table alias in
            ' front.
            If FromJoinClause Is Nothing Then
                ' Replace strips every "@" in the name, not just a leading one. If ColumnParameter
                ' is Nothing, reading Name throws before any key is built or any condition is
                ' stored.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause, the key names the other side's column through its
                ' joined alias. Alias "p" and parameter "@Conta_Proc" give "[p].[Conta_Proc]".
                ' The alias is inserted as it stands, so an alias containing "]" would break
                ' the bracketing.
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + CType(ColumnParameter,UAUADODB._Parameter).Name.Replace("@", "") + "]"
            End If
            
            ' Two calls with alias "p" and parameter "@Conta_Proc" both give the key
            ' "[p].[Conta_Proc]", so the second call returns the first call's condition, even if
            ' it passes a different Operand. A call with no FromJoinClause gives "Conta_Proc",
            ' which is a different key, and so it gets a separate condition.
            Dim jcond As Talledex.UAU.DAL.JoinCondition
            
            ' A repeated key returns the condition already stored and adds nothing. The
            ' ColumnParameter of the later call is not applied to it. A repeat never creates a
            ' second entry for the same column text.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
            
                ' If the same join is added again, return the already added join condition.
                jcond = Me._joinparameter.JoinConditions(ColumnName)
                

            Else

                ' New Join Condition to add
                jcond = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)

                ' Delegate this call to the inner JoinParameter
                Me._joinparameter.AddJoinCondition(jcond)

            End If

            ' The caller gets the stored instance in both branches. Settings made on it change
            ' the condition the JoinParameter already holds.
            Return jcond
        End Function

        ''' <summary>
        ''' The first read takes the condition from TearOff and caches it in the _J field. Later
        ''' reads return that same instance until ClearJoinConditions sets the field back to
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' This test looks only at the field, not at JoinConditions. A condition already
                ' stored for this column through AddJoinCondition is not picked up here.
                If Me._Empresa_Proc_J Is Nothing Then
                    ' Reading TearOff here creates the clause's tear-off if no earlier call has,
                    ' so the first column property used on a clause also sets _tearOff.
                    Me._Empresa_Proc_J = TearOff.Empresa_Proc
                End If
                Return Me._Empresa_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Holds the cached condition for Empresa_Proc; it stays Nothing until the property is
        ''' first read.
        ''' </summary>
        Private _Empresa_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Reading Num_Proc twice returns one object. After ClearJoinConditions, the next read asks
        ''' the tear-off again.
        ''' </summary>
        Public ReadOnly Property Num_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Num_Proc_J Is Nothing Then
                    Me._Num_Proc_J = TearOff.Num_Proc
                End If
                Return Me._Num_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Starts as Nothing and is set back to Nothing by ClearJoinConditions. In between, it
        ''' holds the single condition that Num_Proc hands out.
        ''' </summary>
        Private _Num_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Obra_Proc and ObraFisc_Proc are separate properties with separate fields. Caching one
        ''' leaves the other Nothing until it is read.
        ''' </summary>
        Public ReadOnly Property Obra_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Obra_Proc_J Is Nothing Then
                    Me._Obra_Proc_J = TearOff.Obra_Proc
                End If
                Return Me._Obra_Proc_J
            End Get
        End Property

        Private _Obra_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property NumParc_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumParc_Proc_J Is Nothing Then
                    Me._NumParc_Proc_J = TearOff.NumParc_Proc
                End If
                Return Me._NumParc_Proc_J
            End Get
        End Property

        Private _NumParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The returned condition is a reference. Changing it changes what later reads of
        ''' DtVencParc_Proc return, because they give back the same object.
        ''' </summary>
        Public ReadOnly Property DtVencParc_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DtVencParc_Proc_J Is Nothing Then
                    Me._DtVencParc_Proc_J = TearOff.DtVencParc_Proc
                End If
                Return Me._DtVencParc_Proc_J
            End Get
        End Property

        Private _DtVencParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Returns the same condition on every read until a clear, so settings applied to it once
        ''' stay in force for later users of DtPagParc_Proc.
        ''' </summary>
        Public ReadOnly Property DtPagParc_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DtPagParc_Proc_J Is Nothing Then
                    Me._DtPagParc_Proc_J = TearOff.DtPagParc_Proc
                End If
                Return Me._DtPagParc_Proc_J
            End Get
        End Property

        Private _DtPagParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Nothing checks the tear-off's result. If it returns Nothing, the field stays Nothing and
        ''' the next read asks again.
        ''' </summary>
        Public ReadOnly Property ValorParc_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValorParc_Proc_J Is Nothing Then
                    Me._ValorParc_Proc_J = TearOff.ValorParc_Proc
                End If
                Return Me._ValorParc_Proc_J
            End Get
        End Property

        Private _ValorParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Only the first read reaches the tear-off. From then on this getter does no work beyond
        ''' the field test.
        ''' </summary>
        Public ReadOnly Property ProvParc_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ProvParc_Proc_J Is Nothing Then
                    Me._ProvParc_Proc_J = TearOff.ProvParc_Proc
                End If
                Return Me._ProvParc_Proc_J
            End Get
        End Property

        Private _ProvParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Each column has its own field, so reading ChqNome_Proc does not affect the cached
        ''' condition of any other column.
        ''' </summary>
        Public ReadOnly Property ChqNome_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ChqNome_Proc_J Is Nothing Then
                    Me._ChqNome_Proc_J = TearOff.ChqNome_Proc
                End If
                Return Me._ChqNome_Proc_J
            End Get
        End Property

        Private _ChqNome_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property AcrescParc_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._AcrescParc_Proc_J Is Nothing Then
                    Me._AcrescParc_Proc_J = TearOff.AcrescParc_Proc
                End If
                Return Me._AcrescParc_Proc_J
            End Get
        End Property

        Private _AcrescParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The property takes no operand, so whatever operand the returned condition carries comes
        ''' from the tear-off. This differs from AddJoinCondition, where the caller passes the
        ''' operand.
        ''' </summary>
        Public ReadOnly Property DescParc_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DescParc_Proc_J Is Nothing Then
                    Me._DescParc_Proc_J = TearOff.DescParc_Proc
                End If
                Return Me._DescParc_Proc_J
            End Get
        End Property

        Private _DescParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property ObsPag_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ObsPag_Proc_J Is Nothing Then
                    Me._ObsPag_Proc_J = TearOff.ObsPag_Proc
                End If
                Return Me._ObsPag_Proc_J
            End Get
        End Property

        Private _ObsPag_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' A JoinClause built on a different JoinParameter has its own fields and its own tear-off,
        ''' so it keeps its own cached ObsEntreg_Proc.
        ''' </summary>
        Public ReadOnly Property ObsEntreg_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ObsEntreg_Proc_J Is Nothing Then
                    Me._ObsEntreg_Proc_J = TearOff.ObsEntreg_Proc
                End If
                Return Me._ObsEntreg_Proc_J
            End Get
        End Property

        Private _ObsEntreg_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Reading ObraFisc_Proc after ClearJoinConditions asks the tear-off again rather than
        ''' returning the cleared condition.
        ''' </summary>
        Public ReadOnly Property ObraFisc_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ObraFisc_Proc_J Is Nothing Then
                    Me._ObraFisc_Proc_J = TearOff.ObraFisc_Proc
                End If
                Return Me._ObraFisc_Proc_J
            End Get
        End Property

        Private _ObraFisc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' EndEntr_Proc here is a JoinCondition, while the AggregateClause property of the same
        ''' name is an AggregateParameter. The two caches are unrelated and are cleared by different
        ''' methods.
        ''' </summary>
        Public ReadOnly Property EndEntr_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._EndEntr_Proc_J Is Nothing Then
                    Me._EndEntr_Proc_J = TearOff.EndEntr_Proc
                End If
                Return Me._EndEntr_Proc_J
            End Get
        End Property

        Private _EndEntr_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The property is read-only. The only way to replace the cached condition is
        ''' ClearJoinConditions, which is Protected and so reachable only from this class or a class
        ''' derived from it.
        ''' </summary>
        Public ReadOnly Property EndPag_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._EndPag_Proc_J Is Nothing Then
                    Me._EndPag_Proc_J = TearOff.EndPag_Proc
                End If
                Return Me._EndPag_Proc_J
            End Get
        End Property

        Private _EndPag_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property HistLanc_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._HistLanc_Proc_J Is Nothing Then
                    Me._HistLanc_Proc_J = TearOff.HistLanc_Proc
                End If
                Return Me._HistLanc_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' This is the last field tied to a property. ClearJoinConditions resets it together with
        ''' the fields that follow.
        ''' </summary>
        Private _HistLanc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' These fields follow the same naming as the cached condition fields above. No
        ''' property in this class reads or sets them.
        ''' </summary>
        Private _CategMovFin_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' These fields are declared with an explicit Nothing initializer, like the cached fields
        ''' above. In VB a reference-type field would start as Nothing without it.
        ''' </summary>
        Private _HistLancPago_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrConfDt_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrConfVl_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrConfQdade_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Banco_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Conta_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoChq_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _EspecieDoc_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _FormaPgto_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoPgto_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodigoBarra_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ConvenioConta_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodPesNovoBeneficiario_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PixCopiaCola_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PixTxid_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Set once in the constructor and never replaced. All delegated calls in this class
        ''' act on this one JoinParameter.
        ''' </summary>
        Private _joinparameter as Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' Stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

#End Region

End Class
