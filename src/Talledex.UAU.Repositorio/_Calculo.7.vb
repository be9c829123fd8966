' Builds equality filters on the columns of the _Calculo entity and appends them to that entity's
' query. The nested tear-off class makes a new WhereParameter for a column and adds it to Query
' each time one of its properties is read. The WhereClause properties sit in front of it and keep
' the first result in a backing field for each column, so a column gets one filter per round.
' WhereClauseReset ends a round by setting those fields back to Nothing and flushing the query's
' where parameters. It has to run before a different set of filters is built on the same entity.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Calculo
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Each property of this tear-off builds a new filter on every read and keeps no copy
            ''' of it. The properties of the enclosing WhereClause cache the result, so each column
            ''' gets at most one filter until WhereClauseReset runs.
            ''' </summary>
            Private _clause As _Calculo.WhereClause

            ''' <summary>
            ''' The clause is kept only to reach its entity's Query and QuerySource when a filter is
            ''' built. Nothing is added to the query at construction time.
            ''' </summary>
            Public Sub New(ByVal clause As _Calculo.WhereClause)
                ' Every getter follows this reference to _entity at the moment it is read. The
                ' filter therefore lands in whatever Query and QuerySource the entity holds at
                ' that time, not the ones it held when the tear-off was constructed.
                _clause = clause
            End Sub

            ''' <summary>
            ''' Every getter in this class has a side effect: each read builds a new equality filter
            ''' for its column and appends it to the entity's query. Reading the same property twice
            ''' adds two filters on that column. Callers should go through the caching properties of
            ''' WhereClause and not read these directly.
            ''' </summary>
            Public ReadOnly Property NumCapRH_Cal() As WhereParameter
                Get
                    ' The column name string is what ties the filter to its column, and the
                    ' Parameters entry is the parameter bound to it. The operand starts as Equal
                    ' for every column in this class.
                    Dim where As WhereParameter = New WhereParameter("NumCapRH_Cal", Parameters.NumCapRH_Cal, WhereParameter.Operand.Equal)
                    ' The filter is added before it is returned, so it takes part in the query
                    ' even if the caller ignores the return value. A property read made only to
                    ' look at the value still adds a filter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the same instance that was passed to AddWhereParemeter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataFolha_Cal repeats the three steps of NumCapRH_Cal: build, append, return. From
            ''' one getter to the next only the column name literal and the Parameters member
            ''' change, and in every getter here the two name the same column.
            ''' </summary>
            Public ReadOnly Property DataFolha_Cal() As WhereParameter
                Get
                    ' Same pattern as above: every read of this property adds one more filter to
                    ' the query.
                    Dim where As WhereParameter = New WhereParameter("DataFolha_Cal", Parameters.DataFolha_Cal, WhereParameter.Operand.Equal)
                    ' QuerySource is read from the entity on each call and handed over with the
                    ' filter. The tear-off keeps neither it nor the filter, so a second read has
                    ' nothing to compare against and adds again.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object returned is also the one in the query, which lets the WhereClause
                    ' caching properties store it as their record that the column has been
                    ' filtered this round.
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFunc_Cal() As WhereParameter
                Get
                    ' Worked example: reading NumFunc_Cal on the tear-off twice runs this New
                    ' twice. The query ends up holding two separate NumFunc_Cal filters with the
                    ' Equal operand, and the two returned objects are different instances.
                    Dim where As WhereParameter = New WhereParameter("NumFunc_Cal", Parameters.NumFunc_Cal, WhereParameter.Operand.Equal)
                    ' The clause's entity must already have a Query when this runs. If Query is
                    ' Nothing, this line throws and no filter is added for the column.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHora_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeHora_Cal", Parameters.QtdeHora_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValProvento_Cal() As WhereParameter
                Get
                    ' Nothing here checks whether the query already has a ValProvento_Cal filter.
                    ' A caller that mixes direct tear-off reads with the cached property for the
                    ' same column ends up with both filters.
                    Dim where As WhereParameter = New WhereParameter("ValProvento_Cal", Parameters.ValProvento_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDesconto_Cal() As WhereParameter
                Get
                    ' The filter is built before the query is touched. If AddWhereParemeter
                    ' throws, the new object is dropped and the caller gets the exception instead
                    ' of a filter.
                    Dim where As WhereParameter = New WhereParameter("ValDesconto_Cal", Parameters.ValDesconto_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLiquido_Cal() As WhereParameter
                Get
                    ' Because where is created with New on every call, two reads of ValLiquido_Cal
                    ' never return the same object. Comparing them with Is gives False even though
                    ' both describe the same column and operand.
                    Dim where As WhereParameter = New WhereParameter("ValLiquido_Cal", Parameters.ValLiquido_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValFgts_Cal() As WhereParameter
                Get
                    ' The cached ValFgts_Cal in WhereClause reaches this getter through TearOff on
                    ' its first read of a round, and this is the only code in that pair that
                    ' changes the query.
                    Dim where As WhereParameter = New WhereParameter("ValFgts_Cal", Parameters.ValFgts_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribFgts_Cal() As WhereParameter
                Get
                    ' Through the cached ValTribFgts_Cal, this runs once per reset round. A direct
                    ' TearOff.ValTribFgts_Cal read runs it again and adds a second filter that the
                    ' cache does not know about.
                    Dim where As WhereParameter = New WhereParameter("ValTribFgts_Cal", Parameters.ValTribFgts_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribInss_Cal() As WhereParameter
                Get
                    ' For ValTribInss_Cal, reading the cached property and then
                    ' TearOff.ValTribInss_Cal leaves two filters in the query, while the cache
                    ' still holds only the first object.
                    Dim where As WhereParameter = New WhereParameter("ValTribInss_Cal", Parameters.ValTribInss_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribIrrf_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTribIrrf_Cal", Parameters.ValTribIrrf_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribIrrfF_Cal() As WhereParameter
                Get
                    ' ValTribIrrfF_Cal differs from ValTribIrrf_Cal by one letter, and the string
                    ' literal alone picks the column. When this block is copied, the literal and
                    ' the Parameters member have to be kept on the same name.
                    Dim where As WhereParameter = New WhereParameter("ValTribIrrfF_Cal", Parameters.ValTribIrrfF_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribInssF_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTribInssF_Cal", Parameters.ValTribInssF_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribInssD_Cal() As WhereParameter
                Get
                    ' The D-suffixed columns go through the same build, append, return steps as
                    ' their unsuffixed neighbours. Each one gets its own filter and its own entry
                    ' in the query.
                    Dim where As WhereParameter = New WhereParameter("ValTribInssD_Cal", Parameters.ValTribInssD_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribIrrfD_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTribIrrfD_Cal", Parameters.ValTribIrrfD_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribFgtsD_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTribFgtsD_Cal", Parameters.ValTribFgtsD_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSitF_Cal() As WhereParameter
                Get
                    ' Every filter this class makes starts with the Equal operand, whatever the
                    ' column. Nothing in these getters chooses a different comparison.
                    Dim where As WhereParameter = New WhereParameter("CodSitF_Cal", Parameters.CodSitF_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCotaSalFam_Cal() As WhereParameter
                Get
                    ' No getter depends on the result of an earlier read. Reads of different
                    ' columns can come in any order, and each one still adds exactly one filter.
                    Dim where As WhereParameter = New WhereParameter("NumCotaSalFam_Cal", Parameters.NumCotaSalFam_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFalta_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumFalta_Cal", Parameters.NumFalta_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqIrrf_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqIrrf_Cal", Parameters.PorcAliqIrrf_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDepIrrf_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDepIrrf_Cal", Parameters.ValDepIrrf_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDespMedIrrf_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDespMedIrrf_Cal", Parameters.ValDespMedIrrf_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHExtra_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeHExtra_Cal", Parameters.QtdeHExtra_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRemuneracao_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValRemuneracao_Cal", Parameters.ValRemuneracao_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_Cal", Parameters.UsrCad_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_Cal", Parameters.DataCad_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern; reading this property directly more than once filters the same column
            ''' more than once.
            ''' </summary>
            Public ReadOnly Property Empresa_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Empresa_Cal", Parameters.Empresa_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Cal() As WhereParameter
                Get
                    ' Each read costs one allocation and one call into the query. A loop that
                    ' reads this property on every pass grows the where list by one Obra_Cal
                    ' filter per pass, so five passes leave five filters.
                    Dim where As WhereParameter = New WhereParameter("Obra_Cal", Parameters.Obra_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBruto_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValBruto_Cal", Parameters.ValBruto_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CEIObra_Cal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CEIObra_Cal", Parameters.CEIObra_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeRemuneracao_Cal() As WhereParameter
                Get
                    ' Like every getter above, this one has no branch, so no read of it can skip
                    ' adding its filter.
                    Dim where As WhereParameter = New WhereParameter("QtdeRemuneracao_Cal", Parameters.QtdeRemuneracao_Cal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

#End Region

        ''' <summary>
        ''' The first read stores the tear-off result in _ValFgts_Cal_W, and later reads return that
        ''' same object without touching the query. For example, reading ValFgts_Cal three times
        ''' adds one filter, while reading TearOff.ValFgts_Cal three times adds three. Every
        ''' property below follows this pattern with its own backing field.
        ''' </summary>
        Public ReadOnly Property ValFgts_Cal() As WhereParameter
            Get
                ' Nothing means the filter has not been requested since the last reset.
                ' WhereClauseReset puts every backing field back into this state.
                If _ValFgts_Cal_W Is Nothing Then
                    ' This read is what appends the filter to the query, so it must stay inside
                    ' the If. Outside it, a duplicate filter would be added on every access.
                    _ValFgts_Cal_W = TearOff.ValFgts_Cal
                End If
                ' The If test uses Is Nothing, which compiles only for a reference type. Every
                ' read after the first therefore returns the very object the tear-off handed to
                ' the query, not a copy of it.
                Return _ValFgts_Cal_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule: the filter is created and added once, then reused until reset.
        ''' </summary>
        Public ReadOnly Property ValTribFgts_Cal() As WhereParameter
            Get
                ' Trace for a fresh clause: the first read finds Nothing, calls the tear-off (one
                ' filter added) and stores the object. The second read finds the field set, skips
                ' the tear-off and returns the stored object, and the query still holds one
                ' ValTribFgts_Cal filter.
                If _ValTribFgts_Cal_W Is Nothing Then
                    _ValTribFgts_Cal_W = TearOff.ValTribFgts_Cal
                End If
                Return _ValTribFgts_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValTribInss_Cal() As WhereParameter
            Get
                If _ValTribInss_Cal_W Is Nothing Then
                    ' If the tear-off throws while adding the filter, this assignment never
                    ' happens and the field stays Nothing, so the next read tries again.
                    _ValTribInss_Cal_W = TearOff.ValTribInss_Cal
                End If
                Return _ValTribInss_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValTribIrrf_Cal() As WhereParameter
            Get
                If _ValTribIrrf_Cal_W Is Nothing Then
                    _ValTribIrrf_Cal_W = TearOff.ValTribIrrf_Cal
                End If
                Return _ValTribIrrf_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValTribIrrfF_Cal() As WhereParameter
            Get
                ' The tear-off returns the object it has just built with New, so after this line
                ' the field is not Nothing until WhereClauseReset clears it.
                If _ValTribIrrfF_Cal_W Is Nothing Then
                    _ValTribIrrfF_Cal_W = TearOff.ValTribIrrfF_Cal
                End If
                Return _ValTribIrrfF_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValTribInssF_Cal() As WhereParameter
            Get
                ' Mixed use example: reading TearOff.ValTribInssF_Cal first and then
                ' ValTribInssF_Cal leaves the cache at Nothing for the second read, so it adds
                ' another filter and the query now holds two.
                If _ValTribInssF_Cal_W Is Nothing Then
                    _ValTribInssF_Cal_W = TearOff.ValTribInssF_Cal
                End If
                Return _ValTribInssF_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValTribInssD_Cal() As WhereParameter
            Get
                If _ValTribInssD_Cal_W Is Nothing Then
                    _ValTribInssD_Cal_W = TearOff.ValTribInssD_Cal
                End If
                Return _ValTribInssD_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValTribIrrfD_Cal() As WhereParameter
            Get
                If _ValTribIrrfD_Cal_W Is Nothing Then
                    _ValTribIrrfD_Cal_W = TearOff.ValTribIrrfD_Cal
                End If
                Return _ValTribIrrfD_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValTribFgtsD_Cal() As WhereParameter
            Get
                If _ValTribFgtsD_Cal_W Is Nothing Then
                    _ValTribFgtsD_Cal_W = TearOff.ValTribFgtsD_Cal
                End If
                Return _ValTribFgtsD_Cal_W
            End Get
        End Property

        Public ReadOnly Property CodSitF_Cal() As WhereParameter
            Get
                ' Each cached property reads and writes only its own field. Asking for CodSitF_Cal
                ' therefore has no effect on whether any other column has been filtered this
                ' round.
                If _CodSitF_Cal_W Is Nothing Then
                    _CodSitF_Cal_W = TearOff.CodSitF_Cal
                End If
                Return _CodSitF_Cal_W
            End Get
        End Property

        Public ReadOnly Property NumCotaSalFam_Cal() As WhereParameter
            Get
                If _NumCotaSalFam_Cal_W Is Nothing Then
                    _NumCotaSalFam_Cal_W = TearOff.NumCotaSalFam_Cal
                End If
                Return _NumCotaSalFam_Cal_W
            End Get
        End Property

        Public ReadOnly Property NumFalta_Cal() As WhereParameter
            Get
                If _NumFalta_Cal_W Is Nothing Then
                    _NumFalta_Cal_W = TearOff.NumFalta_Cal
                End If
                Return _NumFalta_Cal_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqIrrf_Cal() As WhereParameter
            Get
                ' Reading this property only to inspect the filter counts the same as requesting
                ' it. The first read of a round always adds the filter to the query.
                If _PorcAliqIrrf_Cal_W Is Nothing Then
                    _PorcAliqIrrf_Cal_W = TearOff.PorcAliqIrrf_Cal
                End If
                Return _PorcAliqIrrf_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValDepIrrf_Cal() As WhereParameter
            Get
                If _ValDepIrrf_Cal_W Is Nothing Then
                    _ValDepIrrf_Cal_W = TearOff.ValDepIrrf_Cal
                End If
                Return _ValDepIrrf_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValDespMedIrrf_Cal() As WhereParameter
            Get
                If _ValDespMedIrrf_Cal_W Is Nothing Then
                    _ValDespMedIrrf_Cal_W = TearOff.ValDespMedIrrf_Cal
                End If
                Return _ValDespMedIrrf_Cal_W
            End Get
        End Property

        Public ReadOnly Property QtdeHExtra_Cal() As WhereParameter
            Get
                If _QtdeHExtra_Cal_W Is Nothing Then
                    _QtdeHExtra_Cal_W = TearOff.QtdeHExtra_Cal
                End If
                Return _QtdeHExtra_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValRemuneracao_Cal() As WhereParameter
            Get
                If _ValRemuneracao_Cal_W Is Nothing Then
                    _ValRemuneracao_Cal_W = TearOff.ValRemuneracao_Cal
                End If
                Return _ValRemuneracao_Cal_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Cal() As WhereParameter
            Get
                ' Because the cached object is returned as is, every caller in a round gets the
                ' same instance, and Is comparisons between their results give True.
                If _UsrCad_Cal_W Is Nothing Then
                    _UsrCad_Cal_W = TearOff.UsrCad_Cal
                End If
                Return _UsrCad_Cal_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Cal() As WhereParameter
            Get
                If _DataCad_Cal_W Is Nothing Then
                    _DataCad_Cal_W = TearOff.DataCad_Cal
                End If
                Return _DataCad_Cal_W
            End Get
        End Property

        Public ReadOnly Property Empresa_Cal() As WhereParameter
            Get
                If _Empresa_Cal_W Is Nothing Then
                    ' Worked round: reading Empresa_Cal and Obra_Cal once each gives two filters.
                    ' Reading Empresa_Cal again still leaves two. Calling WhereClauseReset leaves
                    ' zero, and reading Obra_Cal afterwards gives one.
                    _Empresa_Cal_W = TearOff.Empresa_Cal
                End If
                Return _Empresa_Cal_W
            End Get
        End Property

        Public ReadOnly Property Obra_Cal() As WhereParameter
            Get
                If _Obra_Cal_W Is Nothing Then
                    _Obra_Cal_W = TearOff.Obra_Cal
                End If
                Return _Obra_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValBruto_Cal() As WhereParameter
            Get
                If _ValBruto_Cal_W Is Nothing Then
                    _ValBruto_Cal_W = TearOff.ValBruto_Cal
                End If
                Return _ValBruto_Cal_W
            End Get
        End Property

        Public ReadOnly Property CEIObra_Cal() As WhereParameter
            Get
                If _CEIObra_Cal_W Is Nothing Then
                    _CEIObra_Cal_W = TearOff.CEIObra_Cal
                End If
                Return _CEIObra_Cal_W
            End Get
        End Property

        Public ReadOnly Property QtdeRemuneracao_Cal() As WhereParameter
            Get
                If _QtdeRemuneracao_Cal_W Is Nothing Then
                    _QtdeRemuneracao_Cal_W = TearOff.QtdeRemuneracao_Cal
                End If
                Return _QtdeRemuneracao_Cal_W
            End Get
        End Property

        ''' <summary>
        ''' Each cached property needs its own backing field and its own matching line in
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property PorcAliqInss_Cal() As WhereParameter
            Get
                If _PorcAliqInss_Cal_W Is Nothing Then
                    _PorcAliqInss_Cal_W = TearOff.PorcAliqInss_Cal
                End If
                Return _PorcAliqInss_Cal_W
            End Get
        End Property

        Public ReadOnly Property NumProc_Cal() As WhereParameter
            Get
                ' Each field name here is the property name with a leading underscore and a _W
                ' suffix. That naming is how each property is matched to its line in
                ' WhereClauseReset.
                If _NumProc_Cal_W Is Nothing Then
                    _NumProc_Cal_W = TearOff.NumProc_Cal
                End If
                Return _NumProc_Cal_W
            End Get
        End Property

        Public ReadOnly Property LancManual_Cal() As WhereParameter
            Get
                If _LancManual_Cal_W Is Nothing Then
                    _LancManual_Cal_W = TearOff.LancManual_Cal
                End If
                Return _LancManual_Cal_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_Cal() As WhereParameter
            Get
                If _EmpresaProc_Cal_W Is Nothing Then
                    _EmpresaProc_Cal_W = TearOff.EmpresaProc_Cal
                End If
                Return _EmpresaProc_Cal_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_Cal() As WhereParameter
            Get
                If _ObraProc_Cal_W Is Nothing Then
                    _ObraProc_Cal_W = TearOff.ObraProc_Cal
                End If
                Return _ObraProc_Cal_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule applies; the first read is the one that adds the filter to the query.
        ''' </summary>
        Public ReadOnly Property DataPgto_Cal() As WhereParameter
            Get
                If _DataPgto_Cal_W Is Nothing Then
                    _DataPgto_Cal_W = TearOff.DataPgto_Cal
                End If
                Return _DataPgto_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValProvRemuneracao_Cal() As WhereParameter
            Get
                If _ValProvRemuneracao_Cal_W Is Nothing Then
                    _ValProvRemuneracao_Cal_W = TearOff.ValProvRemuneracao_Cal
                End If
                Return _ValProvRemuneracao_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValDescRemuneracao_Cal() As WhereParameter
            Get
                If _ValDescRemuneracao_Cal_W Is Nothing Then
                    _ValDescRemuneracao_Cal_W = TearOff.ValDescRemuneracao_Cal
                End If
                Return _ValDescRemuneracao_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValFgtsD_Cal() As WhereParameter
            Get
                If _ValFgtsD_Cal_W Is Nothing Then
                    ' ValFgtsD_Cal and ValFgts_Cal keep separate fields, so filtering one does not
                    ' mark the other as done. Each needs its own read to be added.
                    _ValFgtsD_Cal_W = TearOff.ValFgtsD_Cal
                End If
                Return _ValFgtsD_Cal_W
            End Get
        End Property

        Public ReadOnly Property CAP_Cal() As WhereParameter
            Get
                If _CAP_Cal_W Is Nothing Then
                    _CAP_Cal_W = TearOff.CAP_Cal
                End If
                Return _CAP_Cal_W
            End Get
        End Property

        Public ReadOnly Property DataPrevistaPgto_Cal() As WhereParameter
            Get
                If _DataPrevistaPgto_Cal_W Is Nothing Then
                    _DataPrevistaPgto_Cal_W = TearOff.DataPrevistaPgto_Cal
                End If
                Return _DataPrevistaPgto_Cal_W
            End Get
        End Property

        Public ReadOnly Property ValSalBase_Cal() As WhereParameter
            Get
                If _ValSalBase_Cal_W Is Nothing Then
                    _ValSalBase_Cal_W = TearOff.ValSalBase_Cal
                End If
                Return _ValSalBase_Cal_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_Cal() As WhereParameter
            Get
                If _CodCargo_Cal_W Is Nothing Then
                    _CodCargo_Cal_W = TearOff.CodCargo_Cal
                End If
                Return _CodCargo_Cal_W
            End Get
        End Property

        Public ReadOnly Property CodDep_Cal() As WhereParameter
            Get
                If _CodDep_Cal_W Is Nothing Then
                    _CodDep_Cal_W = TearOff.CodDep_Cal
                End If
                Return _CodDep_Cal_W
            End Get
        End Property

        Public ReadOnly Property Reintegrado_Cal() As WhereParameter
            Get
                If _Reintegrado_Cal_W Is Nothing Then
                    _Reintegrado_Cal_W = TearOff.Reintegrado_Cal
                End If
                Return _Reintegrado_Cal_W
            End Get
        End Property

        Public ReadOnly Property BaseBrutaIRRF_Cal() As WhereParameter
            Get
                If _BaseBrutaIRRF_Cal_W Is Nothing Then
                    _BaseBrutaIRRF_Cal_W = TearOff.BaseBrutaIRRF_Cal
                End If
                Return _BaseBrutaIRRF_Cal_W
            End Get
        End Property

        Public ReadOnly Property VlrDedIRRFPensao_Cal() As WhereParameter
            Get
                If _VlrDedIRRFPensao_Cal_W Is Nothing Then
                    _VlrDedIRRFPensao_Cal_W = TearOff.VlrDedIRRFPensao_Cal
                End If
                Return _VlrDedIRRFPensao_Cal_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule applies; later reads return the stored filter and add nothing.
        ''' </summary>
        Public ReadOnly Property IndicaCalculoIRRF_Cal() As WhereParameter
            Get
                If _IndicaCalculoIRRF_Cal_W Is Nothing Then
                    _IndicaCalculoIRRF_Cal_W = TearOff.IndicaCalculoIRRF_Cal
                End If
                Return _IndicaCalculoIRRF_Cal_W
            End Get
        End Property

        Public ReadOnly Property BaseBrutaIRRFDifFerias_Cal() As WhereParameter
            Get
                If _BaseBrutaIRRFDifFerias_Cal_W Is Nothing Then
                    _BaseBrutaIRRFDifFerias_Cal_W = TearOff.BaseBrutaIRRFDifFerias_Cal
                End If
                Return _BaseBrutaIRRFDifFerias_Cal_W
            End Get
        End Property

        Public ReadOnly Property VlrDedIRRFPensaoDifFerias_Cal() As WhereParameter
            Get
                If _VlrDedIRRFPensaoDifFerias_Cal_W Is Nothing Then
                    ' The cached properties above hold state only in their own backing fields.
                    ' WhereClauseReset is the only member here that sets those fields back to
                    ' Nothing.
                    _VlrDedIRRFPensaoDifFerias_Cal_W = TearOff.VlrDedIRRFPensaoDifFerias_Cal
                End If
                Return _VlrDedIRRFPensaoDifFerias_Cal_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached filter and empties the query's where list, so the next round of
        ''' property reads starts with no filters. Filter objects a caller kept from before the
        ''' reset are no longer the ones these properties return, since each property builds a new
        ''' object on its next read.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' Every backing field must be cleared here. A field left set keeps being returned by its
        ' property without going through the tear-off, so its filter would not be added to the
        ' query again after the flush below. Any newly added cached property needs a matching line
        ' in this list.
        _NumCapRH_Cal_W = Nothing
        ' The tear-off needs no clearing because it holds no per-column state. Only these fields
        ' and the query's where list carry anything from one round to the next.
        _DataFolha_Cal_W = Nothing
        _NumFunc_Cal_W = Nothing
        _QtdeHora_Cal_W = Nothing
        _ValProvento_Cal_W = Nothing
        _ValDesconto_Cal_W = Nothing
        _ValLiquido_Cal_W = Nothing
        ' After this line, the next ValFgts_Cal read goes back through TearOff.ValFgts_Cal and
        ' adds a fresh filter. The object returned before the reset is not returned again.
        _ValFgts_Cal_W = Nothing
        _ValTribFgts_Cal_W = Nothing
        _ValTribInss_Cal_W = Nothing
        _ValTribIrrf_Cal_W = Nothing
        _ValTribIrrfF_Cal_W = Nothing
        _ValTribInssF_Cal_W = Nothing
        _ValTribInssD_Cal_W = Nothing
        _ValTribIrrfD_Cal_W = Nothing
        _ValTribFgtsD_Cal_W = Nothing
        _CodSitF_Cal_W = Nothing
        _NumCotaSalFam_Cal_W = Nothing
        _NumFalta_Cal_W = Nothing
        _PorcAliqIrrf_Cal_W = Nothing
        _ValDepIrrf_Cal_W = Nothing
        _ValDespMedIrrf_Cal_W = Nothing
        _QtdeHExtra_Cal_W = Nothing
        _ValRemuneracao_Cal_W = Nothing
        _UsrCad_Cal_W = Nothing
        _DataCad_Cal_W = Nothing
        _Empresa_Cal_W = Nothing
        _Obra_Cal_W = Nothing
        _ValBruto_Cal_W = Nothing
        _CEIObra_Cal_W = Nothing
        ' These assignments are independent of one another, so their order within the list does
        ' not matter. What matters is that each field appears and that all of them run before the
        ' properties are read again.
        _QtdeRemuneracao_Cal_W = Nothing
        _PorcAliqInss_Cal_W = Nothing
        _NumProc_Cal_W = Nothing
        _LancManual_Cal_W = Nothing
        _EmpresaProc_Cal_W = Nothing
        _ObraProc_Cal_W = Nothing
        _DataPgto_Cal_W = Nothing
        ' A second call in a row finds every field already Nothing, so its clearing changes
        ' nothing.
        _ValProvRemuneracao_Cal_W = Nothing
        _ValDescRemuneracao_Cal_W = Nothing
        _ValFgtsD_Cal_W = Nothing
        _CAP_Cal_W = Nothing
        _DataPrevistaPgto_Cal_W = Nothing
        _ValSalBase_Cal_W = Nothing
        _CodCargo_Cal_W = Nothing
        _CodDep_Cal_W = Nothing
        _Reintegrado_Cal_W = Nothing
        _BaseBrutaIRRF_Cal_W = Nothing
        _VlrDedIRRFPensao_Cal_W = Nothing
        _IndicaCalculoIRRF_Cal_W = Nothing
        _BaseBrutaIRRFDifFerias_Cal_W = Nothing
        ' Clearing the fields before or after the flush gives the same end state, since nothing
        ' reads a property between the two steps. Both steps are done before this method returns.
        _VlrDedIRRFPensaoDifFerias_Cal_W = Nothing

            ' Both steps are needed together. Without the field clearing above, cached filters
            ' would not be added again after this flush. Without this flush, the old filters would
            ' stay in the query next to the new ones built on the next reads.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

#End Region

End Class
