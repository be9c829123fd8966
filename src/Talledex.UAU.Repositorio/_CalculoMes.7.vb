' Builds per-column equality filters for the _CalculoMes entity's query. The nested
' TearOffWhereParameter reaches back through its WhereClause to the entity. Each of its properties
' creates a WhereParameter that pairs a column name with the matching Parameters entry, sets it to
' an equality test, and adds it to the entity's Query under the entity's QuerySource. The
' WhereClause properties sit in front of those factories and cache each result in a per-column
' field, so repeated reads of one column yield a single registered parameter. WhereClauseReset
' clears every cache field and then flushes the query's where parameters, after which the next
' read of any column starts the build-and-register cycle again.
#Region "Namespaces"
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _CalculoMes
    Inherits SqlClientEntity

    ' Forwards the WhereClause object from the query
    Partial Public Class WhereClause

#Region "WhereParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Back-reference to the owning clause, set once in the constructor. Every property
            ''' goes through its _entity field to reach the Query and QuerySource, so this class
            ''' builds nothing without it.
            ''' </summary>
            Private _clause As WhereClause

            ''' <summary>
            ''' The clause is not checked here. If it is Nothing, construction still succeeds, and
            ''' the first property read fails with a NullReferenceException when it dereferences
            ''' _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' Only the reference is kept. The entity's Query and QuerySource are looked up
                ' again on every read, so each property uses whatever the entity holds at that
                ' moment.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Nothing is cached at this level. Every read builds a new WhereParameter and
            ''' registers it, so reading NumCapRH_CalM twice adds two separate conditions to the
            ''' query.
            ''' </summary>
            Public ReadOnly Property NumCapRH_CalM() As WhereParameter
                Get
                    ' The column name text, the Parameters member and the property name all use
                    ' the same identifier. Adding or renaming a column means keeping these three
                    ' in step.
                    Dim where As WhereParameter = New WhereParameter("NumCapRH_CalM", Parameters.NumCapRH_CalM, WhereParameter.Operand.Equal)
                    ' The parameter is handed to the query together with the entity's QuerySource.
                    ' Registration happens inside this getter, so just reading the property
                    ' changes the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returns the same instance that was just passed to AddWhereParemeter, not a
                    ' second copy built for the caller.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-and-register steps as NumCapRH_CalM, for DataFolha_CalM. Only the name
            ''' string and the Parameters member differ.
            ''' </summary>
            Public ReadOnly Property DataFolha_CalM() As WhereParameter
                Get
                    ' No comparison value is supplied at construction. Only the column, its
                    ' parameter definition and the Equal operand are set here.
                    Dim where As WhereParameter = New WhereParameter("DataFolha_CalM", Parameters.DataFolha_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each getter runs in two steps: construct the WhereParameter, then register it. The
            ''' returned object is the one the query received.
            ''' </summary>
            Public ReadOnly Property NumFunc_CalM() As WhereParameter
                Get
                    ' Equal is fixed at construction for every column in this class, whether the
                    ' column holds a count, an amount, a date or a code.
                    Dim where As WhereParameter = New WhereParameter("NumFunc_CalM", Parameters.NumFunc_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHora_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeHora_CalM", Parameters.QtdeHora_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Factory for ValorProvento_CalM. Every read adds one more condition to the entity's
            ''' query.
            ''' </summary>
            Public ReadOnly Property ValorProvento_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorProvento_CalM", Parameters.ValorProvento_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDesconto_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorDesconto_CalM", Parameters.ValorDesconto_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The caching WhereClause property of the same name, further down, calls this factory
            ''' only while its cache field is Nothing.
            ''' </summary>
            Public ReadOnly Property ValorLiquido_CalM() As WhereParameter
                Get
                    ' The string literal is what ends up naming the column. A typo here would not
                    ' be caught when the code compiles, unlike the Parameters member next to it.
                    Dim where As WhereParameter = New WhereParameter("ValorLiquido_CalM", Parameters.ValorLiquido_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFgts_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorFgts_CalM", Parameters.ValorFgts_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFgts_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorTribFgts_CalM", Parameters.ValorTribFgts_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' From this property on, each tear-off factory has a caching counterpart in
            ''' WhereClause below that uses the same name.
            ''' </summary>
            Public ReadOnly Property ValorTribInss_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorTribInss_CalM", Parameters.ValorTribInss_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrf_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorTribIrrf_CalM", Parameters.ValorTribIrrf_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The names ValorTribIrrfF_CalM and ValorTribIrrf_CalM differ by one letter. Each maps
            ''' to its own string and Parameters member, so confusing them silently filters the
            ''' wrong column.
            ''' </summary>
            Public ReadOnly Property ValorTribIrrfF_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorTribIrrfF_CalM", Parameters.ValorTribIrrfF_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInssF_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorTribInssF_CalM", Parameters.ValorTribInssF_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorTribInssD_CalM follows the same build-and-register steps. Its D-suffixed
            ''' siblings are separate columns, each with its own factory.
            ''' </summary>
            Public ReadOnly Property ValorTribInssD_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorTribInssD_CalM", Parameters.ValorTribInssD_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrfD_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorTribIrrfD_CalM", Parameters.ValorTribIrrfD_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFgtsD_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorTribFgtsD_CalM", Parameters.ValorTribFgtsD_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodSitF_CalM is registered with Equal like the numeric columns. The operand is the
            ''' same no matter what type the column holds.
            ''' </summary>
            Public ReadOnly Property CodSitF_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodSitF_CalM", Parameters.CodSitF_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCotaSalFam_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCotaSalFam_CalM", Parameters.NumCotaSalFam_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFalta_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumFalta_CalM", Parameters.NumFalta_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every factory here, this one depends on the clause's entity having a Query.
            ''' Reading it registers immediately.
            ''' </summary>
            Public ReadOnly Property PorcAliqIrrf_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqIrrf_CalM", Parameters.PorcAliqIrrf_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDepIrrf_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorDepIrrf_CalM", Parameters.ValorDepIrrf_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDespMedIrrf_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorDespMedIrrf_CalM", Parameters.ValorDespMedIrrf_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHExtra_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeHExtra_CalM", Parameters.QtdeHExtra_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorRemuneracao_CalM factory. Reading it outside the caching property adds a
            ''' condition that WhereClauseReset has no field to clear, although the flush still
            ''' reaches the query.
            ''' </summary>
            Public ReadOnly Property ValorRemuneracao_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorRemuneracao_CalM", Parameters.ValorRemuneracao_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_CalM", Parameters.UsrCad_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_CalM gets an equality test too. Whatever it is compared against is not set
            ''' by this getter.
            ''' </summary>
            Public ReadOnly Property DataCad_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_CalM", Parameters.DataCad_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Empresa_CalM", Parameters.Empresa_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Obra_CalM and Empresa_CalM are built independently. Reading both registers two
            ''' conditions, one per column.
            ''' </summary>
            Public ReadOnly Property Obra_CalM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Obra_CalM", Parameters.Obra_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorBruto_CalM is the last factory in this class. Its caching counterpart in
            ''' WhereClause below is the last property inside the region.
            ''' </summary>
            Public ReadOnly Property ValorBruto_CalM() As WhereParameter
                Get
                    ' Same pairing of name text, Parameters member and Equal operand as every
                    ' other factory in this class.
                    Dim where As WhereParameter = New WhereParameter("ValorBruto_CalM", Parameters.ValorBruto_CalM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class


        ''' <summary>
        ''' Lazy cache over the tear-off. _ValorLiquido_CalM_W holds the registered parameter for
        ''' this column until WhereClauseReset sets it back to Nothing.
        ''' </summary>
        Public ReadOnly Property ValorLiquido_CalM() As WhereParameter
            Get
                ' Worked trace: on the first read the field is Nothing, so the tear-off builds and
                ' registers one parameter. A second read skips this branch and returns that same
                ' object, so the query still holds one condition for the column.
                If _ValorLiquido_CalM_W Is Nothing Then
                    ' TearOff both creates and registers the parameter. This assignment is the
                    ' only point where this property touches the query.
                    _ValorLiquido_CalM_W = TearOff.ValorLiquido_CalM
                End If
                ' Every read after the first returns the cached object, so a caller gets the same
                ' instance each time between resets.
                Return _ValorLiquido_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Example: read ValorFgts_CalM twice, call WhereClauseReset, then read it again. The
        ''' tear-off runs on the first and third reads, giving one registration before the flush and
        ''' one after it.
        ''' </summary>
        Public ReadOnly Property ValorFgts_CalM() As WhereParameter
            Get
                ' The check is a plain test for Nothing. A cached parameter is never compared with
                ' the query's current contents.
                If _ValorFgts_CalM_W Is Nothing Then
                    _ValorFgts_CalM_W = TearOff.ValorFgts_CalM
                End If
                Return _ValorFgts_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Each caching property owns exactly one backing field. The field must appear in
        ''' WhereClauseReset, or the column keeps its old parameter across resets.
        ''' </summary>
        Public ReadOnly Property ValorTribFgts_CalM() As WhereParameter
            Get
                If _ValorTribFgts_CalM_W Is Nothing Then
                    _ValorTribFgts_CalM_W = TearOff.ValorTribFgts_CalM
                End If
                Return _ValorTribFgts_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Caching prevents the duplicate registrations that reading the tear-off property directly
        ''' would cause.
        ''' </summary>
        Public ReadOnly Property ValorTribInss_CalM() As WhereParameter
            Get
                If _ValorTribInss_CalM_W Is Nothing Then
                    _ValorTribInss_CalM_W = TearOff.ValorTribInss_CalM
                End If
                Return _ValorTribInss_CalM_W
            End Get
        End Property

        Public ReadOnly Property ValorTribIrrf_CalM() As WhereParameter
            Get
                If _ValorTribIrrf_CalM_W Is Nothing Then
                    _ValorTribIrrf_CalM_W = TearOff.ValorTribIrrf_CalM
                End If
                Return _ValorTribIrrf_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' ValorTribIrrfF_CalM has its own cache field, separate from the one for
        ''' ValorTribIrrf_CalM, so caching one does not affect the other.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrfF_CalM() As WhereParameter
            Get
                If _ValorTribIrrfF_CalM_W Is Nothing Then
                    _ValorTribIrrfF_CalM_W = TearOff.ValorTribIrrfF_CalM
                End If
                Return _ValorTribIrrfF_CalM_W
            End Get
        End Property

        Public ReadOnly Property ValorTribInssF_CalM() As WhereParameter
            Get
                If _ValorTribInssF_CalM_W Is Nothing Then
                    _ValorTribInssF_CalM_W = TearOff.ValorTribInssF_CalM
                End If
                Return _ValorTribInssF_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for ValorTribInssD_CalM. Its first read fills the cache, and every
        ''' later read is served from it.
        ''' </summary>
        Public ReadOnly Property ValorTribInssD_CalM() As WhereParameter
            Get
                If _ValorTribInssD_CalM_W Is Nothing Then
                    _ValorTribInssD_CalM_W = TearOff.ValorTribInssD_CalM
                End If
                Return _ValorTribInssD_CalM_W
            End Get
        End Property

        Public ReadOnly Property ValorTribIrrfD_CalM() As WhereParameter
            Get
                If _ValorTribIrrfD_CalM_W Is Nothing Then
                    _ValorTribIrrfD_CalM_W = TearOff.ValorTribIrrfD_CalM
                End If
                Return _ValorTribIrrfD_CalM_W
            End Get
        End Property

        Public ReadOnly Property ValorTribFgtsD_CalM() As WhereParameter
            Get
                If _ValorTribFgtsD_CalM_W Is Nothing Then
                    _ValorTribFgtsD_CalM_W = TearOff.ValorTribFgtsD_CalM
                End If
                Return _ValorTribFgtsD_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' CodSitF_CalM caches like the others. Whatever the caller later does with the returned
        ''' object goes through this one cached instance.
        ''' </summary>
        Public ReadOnly Property CodSitF_CalM() As WhereParameter
            Get
                If _CodSitF_CalM_W Is Nothing Then
                    _CodSitF_CalM_W = TearOff.CodSitF_CalM
                End If
                Return _CodSitF_CalM_W
            End Get
        End Property

        Public ReadOnly Property NumCotaSalFam_CalM() As WhereParameter
            Get
                If _NumCotaSalFam_CalM_W Is Nothing Then
                    _NumCotaSalFam_CalM_W = TearOff.NumCotaSalFam_CalM
                End If
                Return _NumCotaSalFam_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' The query is touched once per column between resets, no matter how many times this
        ''' getter runs.
        ''' </summary>
        Public ReadOnly Property NumFalta_CalM() As WhereParameter
            Get
                If _NumFalta_CalM_W Is Nothing Then
                    _NumFalta_CalM_W = TearOff.NumFalta_CalM
                End If
                Return _NumFalta_CalM_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqIrrf_CalM() As WhereParameter
            Get
                If _PorcAliqIrrf_CalM_W Is Nothing Then
                    _PorcAliqIrrf_CalM_W = TearOff.PorcAliqIrrf_CalM
                End If
                Return _PorcAliqIrrf_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this property has a side effect on the query only while the cache is empty.
        ''' </summary>
        Public ReadOnly Property ValorDepIrrf_CalM() As WhereParameter
            Get
                If _ValorDepIrrf_CalM_W Is Nothing Then
                    _ValorDepIrrf_CalM_W = TearOff.ValorDepIrrf_CalM
                End If
                Return _ValorDepIrrf_CalM_W
            End Get
        End Property

        Public ReadOnly Property ValorDespMedIrrf_CalM() As WhereParameter
            Get
                If _ValorDespMedIrrf_CalM_W Is Nothing Then
                    _ValorDespMedIrrf_CalM_W = TearOff.ValorDespMedIrrf_CalM
                End If
                Return _ValorDespMedIrrf_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' QtdeHExtra_CalM follows the standard pattern: test the field, fill it from TearOff if
        ''' empty, then return it.
        ''' </summary>
        Public ReadOnly Property QtdeHExtra_CalM() As WhereParameter
            Get
                If _QtdeHExtra_CalM_W Is Nothing Then
                    _QtdeHExtra_CalM_W = TearOff.QtdeHExtra_CalM
                End If
                Return _QtdeHExtra_CalM_W
            End Get
        End Property

        Public ReadOnly Property ValorRemuneracao_CalM() As WhereParameter
            Get
                If _ValorRemuneracao_CalM_W Is Nothing Then
                    _ValorRemuneracao_CalM_W = TearOff.ValorRemuneracao_CalM
                End If
                Return _ValorRemuneracao_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' UsrCad_CalM cache. The parameter stays referenced by this clause until the next
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property UsrCad_CalM() As WhereParameter
            Get
                If _UsrCad_CalM_W Is Nothing Then
                    _UsrCad_CalM_W = TearOff.UsrCad_CalM
                End If
                Return _UsrCad_CalM_W
            End Get
        End Property

        Public ReadOnly Property DataCad_CalM() As WhereParameter
            Get
                If _DataCad_CalM_W Is Nothing Then
                    _DataCad_CalM_W = TearOff.DataCad_CalM
                End If
                Return _DataCad_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Empresa_CalM and Obra_CalM, just below, each cache separately. Reading both registers
        ''' two conditions once each.
        ''' </summary>
        Public ReadOnly Property Empresa_CalM() As WhereParameter
            Get
                If _Empresa_CalM_W Is Nothing Then
                    _Empresa_CalM_W = TearOff.Empresa_CalM
                End If
                Return _Empresa_CalM_W
            End Get
        End Property

        Public ReadOnly Property Obra_CalM() As WhereParameter
            Get
                If _Obra_CalM_W Is Nothing Then
                    _Obra_CalM_W = TearOff.Obra_CalM
                End If
                Return _Obra_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Last property inside the region. Like all the others, it delegates the first read to
        ''' TearOff and serves later reads from its field.
        ''' </summary>
        Public ReadOnly Property ValorBruto_CalM() As WhereParameter
            Get
                If _ValorBruto_CalM_W Is Nothing Then
                    _ValorBruto_CalM_W = TearOff.ValorBruto_CalM
                End If
                Return _ValorBruto_CalM_W
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Outside the region, the same caching pattern continues for CEIObra_CalM. Its field is
        ''' cleared in WhereClauseReset just like those inside the region.
        ''' </summary>
        Public ReadOnly Property CEIObra_CalM() As WhereParameter
            Get
                ' The TearOff member read here follows the same naming pairing as the rest:
                ' CEIObra_CalM on both sides.
                If _CEIObra_CalM_W Is Nothing Then
                    _CEIObra_CalM_W = TearOff.CEIObra_CalM
                End If
                Return _CEIObra_CalM_W
            End Get
        End Property

        Public ReadOnly Property QtdeRemuneracao_CalM() As WhereParameter
            Get
                If _QtdeRemuneracao_CalM_W Is Nothing Then
                    _QtdeRemuneracao_CalM_W = TearOff.QtdeRemuneracao_CalM
                End If
                Return _QtdeRemuneracao_CalM_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqInss_CalM() As WhereParameter
            Get
                If _PorcAliqInss_CalM_W Is Nothing Then
                    _PorcAliqInss_CalM_W = TearOff.PorcAliqInss_CalM
                End If
                Return _PorcAliqInss_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' NumProc_CalM cache. A reset is needed before this column can be registered with a fresh
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property NumProc_CalM() As WhereParameter
            Get
                If _NumProc_CalM_W Is Nothing Then
                    _NumProc_CalM_W = TearOff.NumProc_CalM
                End If
                Return _NumProc_CalM_W
            End Get
        End Property

        Public ReadOnly Property LancManual_CalM() As WhereParameter
            Get
                If _LancManual_CalM_W Is Nothing Then
                    _LancManual_CalM_W = TearOff.LancManual_CalM
                End If
                Return _LancManual_CalM_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_CalM() As WhereParameter
            Get
                If _EmpresaProc_CalM_W Is Nothing Then
                    _EmpresaProc_CalM_W = TearOff.EmpresaProc_CalM
                End If
                Return _EmpresaProc_CalM_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_CalM() As WhereParameter
            Get
                If _ObraProc_CalM_W Is Nothing Then
                    _ObraProc_CalM_W = TearOff.ObraProc_CalM
                End If
                Return _ObraProc_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' DataPgto_CalM and DataPrevistaPgto_CalM, further down, are separate columns with
        ''' separate cache fields.
        ''' </summary>
        Public ReadOnly Property DataPgto_CalM() As WhereParameter
            Get
                If _DataPgto_CalM_W Is Nothing Then
                    _DataPgto_CalM_W = TearOff.DataPgto_CalM
                End If
                Return _DataPgto_CalM_W
            End Get
        End Property

        Public ReadOnly Property ValorProvRemuneracao_CalM() As WhereParameter
            Get
                If _ValorProvRemuneracao_CalM_W Is Nothing Then
                    _ValorProvRemuneracao_CalM_W = TearOff.ValorProvRemuneracao_CalM
                End If
                Return _ValorProvRemuneracao_CalM_W
            End Get
        End Property

        Public ReadOnly Property ValorDescRemuneracao_CalM() As WhereParameter
            Get
                If _ValorDescRemuneracao_CalM_W Is Nothing Then
                    _ValorDescRemuneracao_CalM_W = TearOff.ValorDescRemuneracao_CalM
                End If
                Return _ValorDescRemuneracao_CalM_W
            End Get
        End Property

        Public ReadOnly Property ValorFgtsD_CalM() As WhereParameter
            Get
                If _ValorFgtsD_CalM_W Is Nothing Then
                    _ValorFgtsD_CalM_W = TearOff.ValorFgtsD_CalM
                End If
                Return _ValorFgtsD_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' CAP_CalM uses the same lazy fill. The field name simply appends _W to the property name.
        ''' </summary>
        Public ReadOnly Property CAP_CalM() As WhereParameter
            Get
                If _CAP_CalM_W Is Nothing Then
                    _CAP_CalM_W = TearOff.CAP_CalM
                End If
                Return _CAP_CalM_W
            End Get
        End Property

        Public ReadOnly Property DataPrevistaPgto_CalM() As WhereParameter
            Get
                If _DataPrevistaPgto_CalM_W Is Nothing Then
                    _DataPrevistaPgto_CalM_W = TearOff.DataPrevistaPgto_CalM
                End If
                Return _DataPrevistaPgto_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' ValSalBase_CalM cache. The first read registers, and later reads return the stored
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property ValSalBase_CalM() As WhereParameter
            Get
                If _ValSalBase_CalM_W Is Nothing Then
                    _ValSalBase_CalM_W = TearOff.ValSalBase_CalM
                End If
                Return _ValSalBase_CalM_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_CalM() As WhereParameter
            Get
                If _CodCargo_CalM_W Is Nothing Then
                    _CodCargo_CalM_W = TearOff.CodCargo_CalM
                End If
                Return _CodCargo_CalM_W
            End Get
        End Property

        Public ReadOnly Property CodDep_CalM() As WhereParameter
            Get
                If _CodDep_CalM_W Is Nothing Then
                    _CodDep_CalM_W = TearOff.CodDep_CalM
                End If
                Return _CodDep_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Reintegrado_CalM caches like every other column. No column gets special handling in this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property Reintegrado_CalM() As WhereParameter
            Get
                If _Reintegrado_CalM_W Is Nothing Then
                    _Reintegrado_CalM_W = TearOff.Reintegrado_CalM
                End If
                Return _Reintegrado_CalM_W
            End Get
        End Property

        Public ReadOnly Property BaseBrutaIRRF_CalM() As WhereParameter
            Get
                If _BaseBrutaIRRF_CalM_W Is Nothing Then
                    _BaseBrutaIRRF_CalM_W = TearOff.BaseBrutaIRRF_CalM
                End If
                Return _BaseBrutaIRRF_CalM_W
            End Get
        End Property

        Public ReadOnly Property VlrDedIRRFPensao_CalM() As WhereParameter
            Get
                If _VlrDedIRRFPensao_CalM_W Is Nothing Then
                    _VlrDedIRRFPensao_CalM_W = TearOff.VlrDedIRRFPensao_CalM
                End If
                Return _VlrDedIRRFPensao_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' The first read of IndicaCalculoIRRF_CalM registers it with the query, like any other
        ''' column.
        ''' </summary>
        Public ReadOnly Property IndicaCalculoIRRF_CalM() As WhereParameter
            Get
                If _IndicaCalculoIRRF_CalM_W Is Nothing Then
                    _IndicaCalculoIRRF_CalM_W = TearOff.IndicaCalculoIRRF_CalM
                End If
                Return _IndicaCalculoIRRF_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' This property and the one after it cover the DifFerias variants, each cached separately
        ''' from its non-DifFerias counterpart.
        ''' </summary>
        Public ReadOnly Property BaseBrutaIRRFDifFerias_CalM() As WhereParameter
            Get
                If _BaseBrutaIRRFDifFerias_CalM_W Is Nothing Then
                    _BaseBrutaIRRFDifFerias_CalM_W = TearOff.BaseBrutaIRRFDifFerias_CalM
                End If
                Return _BaseBrutaIRRFDifFerias_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Last caching property in the clause. Its field is also the last one cleared in
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property VlrDedIRRFPensaoDifFerias_CalM() As WhereParameter
            Get
                If _VlrDedIRRFPensaoDifFerias_CalM_W Is Nothing Then
                    _VlrDedIRRFPensaoDifFerias_CalM_W = TearOff.VlrDedIRRFPensaoDifFerias_CalM
                End If
                Return _VlrDedIRRFPensaoDifFerias_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to its starting state. Every cache field is cleared so that the next
        ''' read of each property goes back to the tear-off, and then the entity's query where
        ''' parameters are flushed.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Clearing each field matters: a field left set would keep returning its old parameter
            ' and never call the tear-off again for that column.
            _NumCapRH_CalM_W = Nothing
            _DataFolha_CalM_W = Nothing
            _NumFunc_CalM_W = Nothing
            _QtdeHora_CalM_W = Nothing
            _ValorProvento_CalM_W = Nothing
            _ValorDesconto_CalM_W = Nothing
            ' Fields are cleared whether or not their property was ever read. Setting a field that
            ' is already Nothing to Nothing again has no effect.
            _ValorLiquido_CalM_W = Nothing
            _ValorFgts_CalM_W = Nothing
            _ValorTribFgts_CalM_W = Nothing
            _ValorTribInss_CalM_W = Nothing
            _ValorTribIrrf_CalM_W = Nothing
            _ValorTribIrrfF_CalM_W = Nothing
            _ValorTribInssF_CalM_W = Nothing
            _ValorTribInssD_CalM_W = Nothing
            _ValorTribIrrfD_CalM_W = Nothing
            _ValorTribFgtsD_CalM_W = Nothing
            _CodSitF_CalM_W = Nothing
            _NumCotaSalFam_CalM_W = Nothing
            _NumFalta_CalM_W = Nothing
            _PorcAliqIrrf_CalM_W = Nothing
            _ValorDepIrrf_CalM_W = Nothing
            _ValorDespMedIrrf_CalM_W = Nothing
            _QtdeHExtra_CalM_W = Nothing
            _ValorRemuneracao_CalM_W = Nothing
            _UsrCad_CalM_W = Nothing
            _DataCad_CalM_W = Nothing
            _Empresa_CalM_W = Nothing
            _Obra_CalM_W = Nothing
            ' Reset clears fields for columns inside and outside the region alike. Any column
            ' added to the clause needs its field listed here.
            _ValorBruto_CalM_W = Nothing
            ' From here on, the fields belong to the caching properties declared after the region.
            _CEIObra_CalM_W = Nothing
            _QtdeRemuneracao_CalM_W = Nothing
            _PorcAliqInss_CalM_W = Nothing
            _NumProc_CalM_W = Nothing
            _LancManual_CalM_W = Nothing
            _EmpresaProc_CalM_W = Nothing
            _ObraProc_CalM_W = Nothing
            _DataPgto_CalM_W = Nothing
            _ValorProvRemuneracao_CalM_W = Nothing
            _ValorDescRemuneracao_CalM_W = Nothing
            _ValorFgtsD_CalM_W = Nothing
            _CAP_CalM_W = Nothing
            ' The order in which fields are cleared has no effect. Each assignment is independent
            ' of the others.
            _DataPrevistaPgto_CalM_W = Nothing
            _ValSalBase_CalM_W = Nothing
            _CodCargo_CalM_W = Nothing
            _CodDep_CalM_W = Nothing
            _Reintegrado_CalM_W = Nothing
            _BaseBrutaIRRF_CalM_W = Nothing
            _VlrDedIRRFPensao_CalM_W = Nothing
            _IndicaCalculoIRRF_CalM_W = Nothing
            _BaseBrutaIRRFDifFerias_CalM_W = Nothing
            ' Last field cleared. After this line, every caching property in the clause will build
            ' and register afresh on its next read.
            _VlrDedIRRFPensaoDifFerias_CalM_W = Nothing
            ' The flush runs after the fields are cleared, so one call resets both the clause's
            ' caches and the query's where parameters.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

End Class
