' Builds the column-by-column filter and aggregate helpers for the _ParcProcIntegracao entity. In
' WhereClause, each TearOffWhereParameter property creates an equality WhereParameter for one
' column, registers it with the owning entity's Query under its QuerySource, and returns it. The
' WhereClause properties wrap those tear-offs in per-column cache fields, so a column is
' registered once until WhereClauseReset clears both the caches and the Query's where list.
' AggregateClause keeps the entity it serves, creates its TearOffAggregateParameter lazily on
' first use, and caches each column's AggregateParameter the same way.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ParcProcIntegracao
    Inherits SqlClientEntity

#Region " Where Clause "
    Partial Public Class WhereClause

#Region " TearOff's "

        ''' <summary>
        ''' ComVisible(False) keeps this type out of COM type export, so only .NET code can reach
        ''' it.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Every property reaches the entity's Query and QuerySource through this clause's
            ''' _entity, so the clause passed here must already be tied to its entity before any
            ''' property is read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the cached WhereClause properties, each read here builds and registers a
            ''' fresh condition. Reading Empresa_Proc twice therefore adds two Empresa_Proc equality
            ''' conditions to the query, not one.
            ''' </summary>
            Public ReadOnly Property Empresa_Proc() As WhereParameter
                Get
                    ' The first argument is the column text that reaches the query, and the second
                    ' is the matching entry from Parameters. If a column is renamed, both must be
                    ' changed together.
                    Dim where As WhereParameter = New WhereParameter("Empresa_Proc", Parameters.Empresa_Proc, WhereParameter.Operand.Equal)
                    ' Registration happens before the object is returned, so the condition is part
                    ' of the query even when the caller discards the return value.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the same object that was just registered, not a copy
                    ' built afterwards.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' There is no guard or cache here. Code that reads this inside a loop adds one
            ''' Num_Proc condition on every pass.
            ''' </summary>
            Public ReadOnly Property Num_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Num_Proc", Parameters.Num_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Obra_Proc", Parameters.Obra_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumParc_Proc", Parameters.NumParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The operand set here is Equal, as for every column in this class. As built, the
            ''' condition matches one exact DtVencParc_Proc value, and no date range comes from this
            ''' property alone.
            ''' </summary>
            Public ReadOnly Property DtVencParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtVencParc_Proc", Parameters.DtVencParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtPagParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtPagParc_Proc", Parameters.DtPagParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorParc_Proc", Parameters.ValorParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProvParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ProvParc_Proc", Parameters.ProvParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChqNome_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ChqNome_Proc", Parameters.ChqNome_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AcrescParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AcrescParc_Proc", Parameters.AcrescParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DescParc_Proc", Parameters.DescParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsPag_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObsPag_Proc", Parameters.ObsPag_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntreg_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObsEntreg_Proc", Parameters.ObsEntreg_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraFisc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraFisc_Proc", Parameters.ObraFisc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndEntr_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EndEntr_Proc", Parameters.EndEntr_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndPag_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EndPag_Proc", Parameters.EndPag_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("HistLanc_Proc", Parameters.HistLanc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The cached WhereClause properties below, from CategMovFin_Proc onward, call this
            ''' tear-off and each one after it, so reading through them registers each column only
            ''' once.
            ''' </summary>
            Public ReadOnly Property CategMovFin_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CategMovFin_Proc", Parameters.CategMovFin_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLancPago_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("HistLancPago_Proc", Parameters.HistLancPago_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfDt_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrConfDt_Proc", Parameters.UsrConfDt_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfVl_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrConfVl_Proc", Parameters.UsrConfVl_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfQdade_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrConfQdade_Proc", Parameters.UsrConfQdade_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Banco_Proc", Parameters.Banco_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Conta_Proc", Parameters.Conta_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoChq_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoChq_Proc", Parameters.TipoChq_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column text keeps the lowercase "_proc" suffix exactly as written. That string,
            ''' not the property name, is what the query receives, so the two must not drift apart.
            ''' </summary>
            Public ReadOnly Property EspecieDoc_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EspecieDoc_proc", Parameters.EspecieDoc_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FormaPgto_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("FormaPgto_proc", Parameters.FormaPgto_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPgto_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoPgto_proc", Parameters.TipoPgto_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoBarra_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodigoBarra_proc", Parameters.CodigoBarra_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConvenioConta_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ConvenioConta_Proc", Parameters.ConvenioConta_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesNovoBeneficiario_proc() As WhereParameter
                Get
                    ' The literal passed here must match the Parameters member used beside it. A
                    ' mismatch would pair one column's name with another column's parameter entry.
                    Dim where As WhereParameter = New WhereParameter("CodPesNovoBeneficiario_proc", Parameters.CodPesNovoBeneficiario_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PixCopiaCola_proc() As WhereParameter
                Get
                    ' Built and registered on every read, like the rest of this tear-off class.
                    ' The cached PixCopiaCola_proc property is the one to use when a single
                    ' condition is wanted.
                    Dim where As WhereParameter = New WhereParameter("PixCopiaCola_proc", Parameters.PixCopiaCola_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PixTxid_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PixTxid_proc", Parameters.PixTxid_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only by the constructor, this field is the sole route from a tear-off property
            ''' to the entity's Query. If Nothing was passed in, every property read fails with a
            ''' NullReferenceException.
            ''' </summary>
            Private _clause As WhereClause
        End Class

#End Region

        ''' <summary>
        ''' Reads through a cache. The first read calls TearOff.CategMovFin_Proc, which registers
        ''' the condition; later reads return the stored parameter. Reading this three times
        ''' therefore adds one condition, not three.
        ''' </summary>
        Public ReadOnly Property CategMovFin_Proc() As WhereParameter
            Get
                ' This Nothing test is what limits registration to once per reset cycle. After
                ' WhereClauseReset sets the field back to Nothing, the next read registers a new
                ' condition.
                If _CategMovFin_Proc_W Is Nothing Then
                    _CategMovFin_Proc_W = TearOff.CategMovFin_Proc
                End If
                Return _CategMovFin_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache-then-return step as CategMovFin_Proc. Its field is one of those
        ''' WhereClauseReset clears, which is what lets this column be registered again after a
        ''' reset.
        ''' </summary>
        Public ReadOnly Property HistLancPago_Proc() As WhereParameter
            Get
                If _HistLancPago_Proc_W Is Nothing Then
                    _HistLancPago_Proc_W = TearOff.HistLancPago_Proc
                End If
                Return _HistLancPago_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' The first read both registers the condition and fills the cache. Later reads touch
        ''' neither the Query nor TearOff.
        ''' </summary>
        Public ReadOnly Property UsrConfDt_Proc() As WhereParameter
            Get
                If _UsrConfDt_Proc_W Is Nothing Then
                    _UsrConfDt_Proc_W = TearOff.UsrConfDt_Proc
                End If
                Return _UsrConfDt_Proc_W
            End Get
        End Property

        Public ReadOnly Property UsrConfVl_Proc() As WhereParameter
            Get
                If _UsrConfVl_Proc_W Is Nothing Then
                    _UsrConfVl_Proc_W = TearOff.UsrConfVl_Proc
                End If
                Return _UsrConfVl_Proc_W
            End Get
        End Property

        Public ReadOnly Property UsrConfQdade_Proc() As WhereParameter
            Get
                If _UsrConfQdade_Proc_W Is Nothing Then
                    _UsrConfQdade_Proc_W = TearOff.UsrConfQdade_Proc
                End If
                Return _UsrConfQdade_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' Repeated reads of Banco_Proc between resets return one object. Every such read refers to
        ''' the single condition added on the first read.
        ''' </summary>
        Public ReadOnly Property Banco_Proc() As WhereParameter
            Get
                If _Banco_Proc_W Is Nothing Then
                    _Banco_Proc_W = TearOff.Banco_Proc
                End If
                Return _Banco_Proc_W
            End Get
        End Property

        Public ReadOnly Property Conta_Proc() As WhereParameter
            Get
                If _Conta_Proc_W Is Nothing Then
                    _Conta_Proc_W = TearOff.Conta_Proc
                End If
                Return _Conta_Proc_W
            End Get
        End Property

        Public ReadOnly Property TipoChq_Proc() As WhereParameter
            Get
                If _TipoChq_Proc_W Is Nothing Then
                    _TipoChq_Proc_W = TearOff.TipoChq_Proc
                End If
                Return _TipoChq_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' The property keeps the lowercase "_proc" spelling of its tear-off and cache field. All
        ''' three names must agree for the cache pattern to compile.
        ''' </summary>
        Public ReadOnly Property EspecieDoc_proc() As WhereParameter
            Get
                If _EspecieDoc_proc_W Is Nothing Then
                    _EspecieDoc_proc_W = TearOff.EspecieDoc_proc
                End If
                Return _EspecieDoc_proc_W
            End Get
        End Property

        Public ReadOnly Property FormaPgto_proc() As WhereParameter
            Get
                If _FormaPgto_proc_W Is Nothing Then
                    _FormaPgto_proc_W = TearOff.FormaPgto_proc
                End If
                Return _FormaPgto_proc_W
            End Get
        End Property

        Public ReadOnly Property TipoPgto_proc() As WhereParameter
            Get
                If _TipoPgto_proc_W Is Nothing Then
                    _TipoPgto_proc_W = TearOff.TipoPgto_proc
                End If
                Return _TipoPgto_proc_W
            End Get
        End Property

        Public ReadOnly Property CodigoBarra_proc() As WhereParameter
            Get
                If _CodigoBarra_proc_W Is Nothing Then
                    _CodigoBarra_proc_W = TearOff.CodigoBarra_proc
                End If
                Return _CodigoBarra_proc_W
            End Get
        End Property

        ''' <summary>
        ''' Between resets, ConvenioConta_Proc is registered at most once, however many times this
        ''' property is read.
        ''' </summary>
        Public ReadOnly Property ConvenioConta_Proc() As WhereParameter
            Get
                If _ConvenioConta_Proc_W Is Nothing Then
                    _ConvenioConta_Proc_W = TearOff.ConvenioConta_Proc
                End If
                Return _ConvenioConta_Proc_W
            End Get
        End Property

        Public ReadOnly Property CodPesNovoBeneficiario_proc() As WhereParameter
            Get
                If _CodPesNovoBeneficiario_proc_W Is Nothing Then
                    _CodPesNovoBeneficiario_proc_W = TearOff.CodPesNovoBeneficiario_proc
                End If
                Return _CodPesNovoBeneficiario_proc_W
            End Get
        End Property

        Public ReadOnly Property PixCopiaCola_proc() As WhereParameter
            Get
                If _PixCopiaCola_proc_W Is Nothing Then
                    _PixCopiaCola_proc_W = TearOff.PixCopiaCola_proc
                End If
                Return _PixCopiaCola_proc_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last cached column here. Its field is cleared by WhereClauseReset just like
        ''' the others.
        ''' </summary>
        Public ReadOnly Property PixTxid_proc() As WhereParameter
            Get
                If _PixTxid_proc_W Is Nothing Then
                    _PixTxid_proc_W = TearOff.PixTxid_proc
                End If
                Return _PixTxid_proc_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the where clause to an empty state, so a new filter can be built on the same
        ''' entity without the old conditions.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Each cache is cleared so the next read of its property goes back through TearOff and
            ' registers again. A cache left filled would hand back a parameter that the flush
            ' below has removed from the query, and that column could not be re-added through its
            ' property.
            _Empresa_Proc_W = Nothing
            _Num_Proc_W = Nothing
            _Obra_Proc_W = Nothing
            _NumParc_Proc_W = Nothing
            _DtVencParc_Proc_W = Nothing
            _DtPagParc_Proc_W = Nothing
            _ValorParc_Proc_W = Nothing
            _ProvParc_Proc_W = Nothing
            _ChqNome_Proc_W = Nothing
            _AcrescParc_Proc_W = Nothing
            _DescParc_Proc_W = Nothing
            _ObsPag_Proc_W = Nothing
            _ObsEntreg_Proc_W = Nothing
            _ObraFisc_Proc_W = Nothing
            _EndEntr_Proc_W = Nothing
            _EndPag_Proc_W = Nothing
            _HistLanc_Proc_W = Nothing
            _CategMovFin_Proc_W = Nothing
            _HistLancPago_Proc_W = Nothing
            _UsrConfDt_Proc_W = Nothing
            _UsrConfVl_Proc_W = Nothing
            _UsrConfQdade_Proc_W = Nothing
            _Banco_Proc_W = Nothing
            _Conta_Proc_W = Nothing
            _TipoChq_Proc_W = Nothing
            _EspecieDoc_proc_W = Nothing
            _FormaPgto_proc_W = Nothing
            _TipoPgto_proc_W = Nothing
            _CodigoBarra_proc_W = Nothing
            _ConvenioConta_Proc_W = Nothing
            _CodPesNovoBeneficiario_proc_W = Nothing
            _PixCopiaCola_proc_W = Nothing
            _PixTxid_proc_W = Nothing

            ' Clearing the caches alone would leave every earlier condition in the Query, and
            ' later reads would add new ones beside them. Both the caches and the Query's where
            ' list are emptied so the two stay in step.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

#End Region

#Region " Aggregate Clause "
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity this aggregate clause serves. The TearOffAggregateParameter created
        ''' later receives this clause, not the entity directly.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the tear-off once per clause and reuses it afterwards. Every cached aggregate
        ''' property below goes through this single instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' On the first read of this property, or of any column property below, the
                ' tear-off is built. Every later read returns that same instance.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read fetches the AggregateParameter from TearOff and stores it. Later reads
        ''' return the stored object without calling TearOff again, so the tear-off is asked for
        ''' Empresa_Proc at most once.
        ''' </summary>
        Public ReadOnly Property Empresa_Proc() As AggregateParameter
            Get
                If _Empresa_Proc_W Is Nothing Then
                    _Empresa_Proc_W = TearOff.Empresa_Proc
                End If
                Return _Empresa_Proc_W
            End Get
        End Property

        Public ReadOnly Property Num_Proc() As AggregateParameter
            Get
                If _Num_Proc_W Is Nothing Then
                    _Num_Proc_W = TearOff.Num_Proc
                End If
                Return _Num_Proc_W
            End Get
        End Property

        Public ReadOnly Property Obra_Proc() As AggregateParameter
            Get
                If _Obra_Proc_W Is Nothing Then
                    _Obra_Proc_W = TearOff.Obra_Proc
                End If
                Return _Obra_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy caching as Empresa_Proc. A second read returns exactly the object the first
        ''' read stored.
        ''' </summary>
        Public ReadOnly Property NumParc_Proc() As AggregateParameter
            Get
                If _NumParc_Proc_W Is Nothing Then
                    _NumParc_Proc_W = TearOff.NumParc_Proc
                End If
                Return _NumParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DtVencParc_Proc() As AggregateParameter
            Get
                If _DtVencParc_Proc_W Is Nothing Then
                    _DtVencParc_Proc_W = TearOff.DtVencParc_Proc
                End If
                Return _DtVencParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DtPagParc_Proc() As AggregateParameter
            Get
                If _DtPagParc_Proc_W Is Nothing Then
                    _DtPagParc_Proc_W = TearOff.DtPagParc_Proc
                End If
                Return _DtPagParc_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' After its first read, ValorParc_Proc keeps returning the same AggregateParameter for the
        ''' life of this clause, unless its field is set back to Nothing.
        ''' </summary>
        Public ReadOnly Property ValorParc_Proc() As AggregateParameter
            Get
                If _ValorParc_Proc_W Is Nothing Then
                    _ValorParc_Proc_W = TearOff.ValorParc_Proc
                End If
                Return _ValorParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property ProvParc_Proc() As AggregateParameter
            Get
                If _ProvParc_Proc_W Is Nothing Then
                    _ProvParc_Proc_W = TearOff.ProvParc_Proc
                End If
                Return _ProvParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property ChqNome_Proc() As AggregateParameter
            Get
                If _ChqNome_Proc_W Is Nothing Then
                    _ChqNome_Proc_W = TearOff.ChqNome_Proc
                End If
                Return _ChqNome_Proc_W
            End Get
        End Property

        Public ReadOnly Property AcrescParc_Proc() As AggregateParameter
            Get
                If _AcrescParc_Proc_W Is Nothing Then
                    _AcrescParc_Proc_W = TearOff.AcrescParc_Proc
                End If
                Return _AcrescParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DescParc_Proc() As AggregateParameter
            Get
                If _DescParc_Proc_W Is Nothing Then
                    _DescParc_Proc_W = TearOff.DescParc_Proc
                End If
                Return _DescParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property ObsPag_Proc() As AggregateParameter
            Get
                If _ObsPag_Proc_W Is Nothing Then
                    _ObsPag_Proc_W = TearOff.ObsPag_Proc
                End If
                Return _ObsPag_Proc_W
            End Get
        End Property

        Public ReadOnly Property ObsEntreg_Proc() As AggregateParameter
            Get
                If _ObsEntreg_Proc_W Is Nothing Then
                    _ObsEntreg_Proc_W = TearOff.ObsEntreg_Proc
                End If
                Return _ObsEntreg_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same first-read-fills, later-reads-reuse pattern as the other aggregate
        ''' properties.
        ''' </summary>
        Public ReadOnly Property ObraFisc_Proc() As AggregateParameter
            Get
                If _ObraFisc_Proc_W Is Nothing Then
                    _ObraFisc_Proc_W = TearOff.ObraFisc_Proc
                End If
                Return _ObraFisc_Proc_W
            End Get
        End Property


        ''' <summary>
        ''' One cache slot per column, all starting as Nothing. Each slot holds the
        ''' AggregateParameter its property got on first read, and the field names keep the _W
        ''' suffix used by the where clause.
        ''' </summary>
        Private _Empresa_Proc_W As AggregateParameter = Nothing
        Private _Num_Proc_W As AggregateParameter = Nothing
        Private _Obra_Proc_W As AggregateParameter = Nothing
        Private _NumParc_Proc_W As AggregateParameter = Nothing
        Private _DtVencParc_Proc_W As AggregateParameter = Nothing
        Private _DtPagParc_Proc_W As AggregateParameter = Nothing
        Private _ValorParc_Proc_W As AggregateParameter = Nothing
        Private _ProvParc_Proc_W As AggregateParameter = Nothing
        Private _ChqNome_Proc_W As AggregateParameter = Nothing
        Private _AcrescParc_Proc_W As AggregateParameter = Nothing
        Private _DescParc_Proc_W As AggregateParameter = Nothing
        Private _ObsPag_Proc_W As AggregateParameter = Nothing
        Private _ObsEntreg_Proc_W As AggregateParameter = Nothing
        Private _ObraFisc_Proc_W As AggregateParameter = Nothing
        Private _EndEntr_Proc_W As AggregateParameter = Nothing
        Private _EndPag_Proc_W As AggregateParameter = Nothing
        Private _HistLanc_Proc_W As AggregateParameter = Nothing
        Private _CategMovFin_Proc_W As AggregateParameter = Nothing
        Private _HistLancPago_Proc_W As AggregateParameter = Nothing
        Private _UsrConfDt_Proc_W As AggregateParameter = Nothing
        Private _UsrConfVl_Proc_W As AggregateParameter = Nothing
        Private _UsrConfQdade_Proc_W As AggregateParameter = Nothing
        Private _Banco_Proc_W As AggregateParameter = Nothing
        Private _Conta_Proc_W As AggregateParameter = Nothing
        Private _TipoChq_Proc_W As AggregateParameter = Nothing
        Private _EspecieDoc_proc_W As AggregateParameter = Nothing
        Private _FormaPgto_proc_W As AggregateParameter = Nothing
        Private _TipoPgto_proc_W As AggregateParameter = Nothing
        Private _CodigoBarra_proc_W As AggregateParameter = Nothing
        Private _ConvenioConta_Proc_W As AggregateParameter = Nothing
        Private _CodPesNovoBeneficiario_proc_W As AggregateParameter = Nothing
        Private _PixCopiaCola_proc_W As AggregateParameter = Nothing
        Private _PixTxid_proc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The entity handed to the constructor. It stays fixed for the life of this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Starts as Nothing and is filled by the TearOff property on first read. It is always
        ''' accessed through that property, never read directly, so it is never used before it
        ''' exists.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

End Class
