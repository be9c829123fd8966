' Builds per-column aggregate parameters for the entity's query, and declares the per-column
' join-condition fields of its join clause. A caller reads a column property on AggregateClause.
' On the first read it asks TearOff for the same-named parameter. Each TearOffAggregateParameter
' getter creates an AggregateParameter from a column name and its Parameters entry, registers it
' with _entity.Query and returns it. The cached fields and the query's registered list are shared
' state that must stay in step, so AggregateClauseReset clears both together. One registration per
' column between resets comes from the caching properties, not from the getters, which never
' cache.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CalculoMes
    Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Each column property here follows the same pattern: at most one AggregateParameter
        ''' per column between resets.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_CalM() As AggregateParameter
            Get
                ' The first read builds the parameter through TearOff and keeps it, so later
                ' reads return the same instance and register nothing new. The field stays set
                ' until AggregateClauseReset sets it back to Nothing.
                If Me._DataPrevistaPgto_CalM_W Is Nothing Then
                    ' Traced: after a reset the field is Nothing, so the first read runs
                    ' TearOff.DataPrevistaPgto_CalM, the query's list grows from 0 to 1 entry, and
                    ' this field holds that entry. A second read skips this line and the list
                    ' stays at 1.
                    Me._DataPrevistaPgto_CalM_W = TearOff.DataPrevistaPgto_CalM
                End If
                Return Me._DataPrevistaPgto_CalM_W
            End Get
        End Property
        ''' <summary>
        ''' Reading order sets the order of entries in the query's list, not declaration order.
        ''' Reading ValSalBase_CalM and then CodCargo_CalM registers ValSalBase_CalM first, even if
        ''' CodCargo_CalM is declared earlier.
        ''' </summary>
        Public ReadOnly Property ValSalBase_CalM() As AggregateParameter
            Get
                ' The test looks only at the cached field, never at the query's list. A parameter
                ' that leaves the list by some other route stays cached here and is handed back
                ' without being added again.
                If Me._ValSalBase_CalM_W Is Nothing Then
                    ' TearOff is touched only inside the If, so after the first read this property
                    ' does nothing beyond the null check and the return.
                    Me._ValSalBase_CalM_W = TearOff.ValSalBase_CalM
                End If
                ' Callers get the same object on every read. Anything they set on it after the
                ' first read is still there on later reads until AggregateClauseReset clears the
                ' field.
                Return Me._ValSalBase_CalM_W
            End Get
        End Property
        ''' <summary>
        ''' Each column's cache is independent of the others. Reading CodCargo_CalM neither creates
        ''' nor clears the cached parameter of any other column.
        ''' </summary>
        Public ReadOnly Property CodCargo_CalM() As AggregateParameter
            Get
                If Me._CodCargo_CalM_W Is Nothing Then
                    ' If the TearOff getter throws, the assignment never happens and the field
                    ' stays Nothing, so the next read tries again from the start.
                    Me._CodCargo_CalM_W = TearOff.CodCargo_CalM
                End If
                Return Me._CodCargo_CalM_W
            End Get
        End Property
        ''' <summary>
        ''' These properties are read-only. The only way to drop a cached parameter is
        ''' AggregateClauseReset, which clears every column at once, not just this one.
        ''' </summary>
        Public ReadOnly Property CodDep_CalM() As AggregateParameter
            Get
                If Me._CodDep_CalM_W Is Nothing Then
                    Me._CodDep_CalM_W = TearOff.CodDep_CalM
                End If
                Return Me._CodDep_CalM_W
            End Get
        End Property
        ''' <summary>
        ''' Worked count: reads of five different columns among these properties since the last
        ''' reset leave five entries in the query's list. Five reads of Reintegrado_CalM alone leave
        ''' one.
        ''' </summary>
        Public ReadOnly Property Reintegrado_CalM() As AggregateParameter
            Get
                If Me._Reintegrado_CalM_W Is Nothing Then
                    Me._Reintegrado_CalM_W = TearOff.Reintegrado_CalM
                End If
                Return Me._Reintegrado_CalM_W
            End Get
        End Property
        ''' <summary>
        ''' The property name, its backing field name without the _W suffix, and the TearOff getter
        ''' name are the same. Adding a column means adding a property here, its field, a
        ''' TearOffAggregateParameter getter and a line in AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property BaseBrutaIRRF_CalM() As AggregateParameter
            Get
                If Me._BaseBrutaIRRF_CalM_W Is Nothing Then
                    Me._BaseBrutaIRRF_CalM_W = TearOff.BaseBrutaIRRF_CalM
                End If
                ' When TearOff is a TearOffAggregateParameter, the value returned here is never
                ' Nothing, because those getters return the object they construct with New.
                Return Me._BaseBrutaIRRF_CalM_W
            End Get
        End Property
        Public ReadOnly Property VlrDedIRRFPensao_CalM() As AggregateParameter
            Get
                If Me._VlrDedIRRFPensao_CalM_W Is Nothing Then
                    Me._VlrDedIRRFPensao_CalM_W = TearOff.VlrDedIRRFPensao_CalM
                End If
                Return Me._VlrDedIRRFPensao_CalM_W
            End Get
        End Property
        Public ReadOnly Property IndicaCalculoIRRF_CalM() As AggregateParameter
            Get
                If Me._IndicaCalculoIRRF_CalM_W Is Nothing Then
                    Me._IndicaCalculoIRRF_CalM_W = TearOff.IndicaCalculoIRRF_CalM
                End If
                Return Me._IndicaCalculoIRRF_CalM_W
            End Get
        End Property
        Public ReadOnly Property BaseBrutaIRRFDifFerias_CalM() As AggregateParameter
            Get
                If Me._BaseBrutaIRRFDifFerias_CalM_W Is Nothing Then
                    Me._BaseBrutaIRRFDifFerias_CalM_W = TearOff.BaseBrutaIRRFDifFerias_CalM
                End If
                Return Me._BaseBrutaIRRFDifFerias_CalM_W
            End Get
        End Property
        Public ReadOnly Property VlrDedIRRFPensaoDifFerias_CalM() As AggregateParameter
            Get
                If Me._VlrDedIRRFPensaoDifFerias_CalM_W Is Nothing Then
                    Me._VlrDedIRRFPensaoDifFerias_CalM_W = TearOff.VlrDedIRRFPensaoDifFerias_CalM
                End If
                Return Me._VlrDedIRRFPensaoDifFerias_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Clears all 51 cached aggregate parameters, one for each getter in
        ''' TearOffAggregateParameter, and then the query's registered list. A column added to
        ''' the clause needs its own line here, or its cached parameter survives the reset while
        ''' the query has dropped it.
        ''' </summary>
        Public Sub AggregateClauseReset()
            ' The assignments follow the same column order as the TearOffAggregateParameter
            ' getters below, so coverage can be checked by matching the two lists line by line.
            ' Setting a field that is already Nothing changes nothing, so calling the reset twice
            ' in a row, or before any property was read, only repeats the flush.
            Me._NumCapRH_CalM_W = Nothing
            Me._DataFolha_CalM_W = Nothing
            Me._NumFunc_CalM_W = Nothing
            Me._QtdeHora_CalM_W = Nothing
            Me._ValorProvento_CalM_W = Nothing
            Me._ValorDesconto_CalM_W = Nothing
            Me._ValorLiquido_CalM_W = Nothing
            Me._ValorFgts_CalM_W = Nothing
            Me._ValorTribFgts_CalM_W = Nothing
            Me._ValorTribInss_CalM_W = Nothing
            Me._ValorTribIrrf_CalM_W = Nothing
            Me._ValorTribIrrfF_CalM_W = Nothing
            Me._ValorTribInssF_CalM_W = Nothing
            Me._ValorTribInssD_CalM_W = Nothing
            Me._ValorTribIrrfD_CalM_W = Nothing
            Me._ValorTribFgtsD_CalM_W = Nothing
            Me._CodSitF_CalM_W = Nothing
            Me._NumCotaSalFam_CalM_W = Nothing
            Me._NumFalta_CalM_W = Nothing
            Me._PorcAliqIrrf_CalM_W = Nothing
            Me._ValorDepIrrf_CalM_W = Nothing
            Me._ValorDespMedIrrf_CalM_W = Nothing
            Me._QtdeHExtra_CalM_W = Nothing
            Me._ValorRemuneracao_CalM_W = Nothing
            Me._UsrCad_CalM_W = Nothing
            Me._DataCad_CalM_W = Nothing
            Me._Empresa_CalM_W = Nothing
            Me._Obra_CalM_W = Nothing
            Me._ValorBruto_CalM_W = Nothing
            Me._CEIObra_CalM_W = Nothing
            Me._QtdeRemuneracao_CalM_W = Nothing
            Me._PorcAliqInss_CalM_W = Nothing
            Me._NumProc_CalM_W = Nothing
            Me._LancManual_CalM_W = Nothing
            Me._EmpresaProc_CalM_W = Nothing
            Me._ObraProc_CalM_W = Nothing
            Me._DataPgto_CalM_W = Nothing
            Me._ValorProvRemuneracao_CalM_W = Nothing
            Me._ValorDescRemuneracao_CalM_W = Nothing
            Me._ValorFgtsD_CalM_W = Nothing
            Me._CAP_CalM_W = Nothing
            ' From here to the end of the list, the fields back the ten caching properties
            ' declared at the top of this clause.
            Me._DataPrevistaPgto_CalM_W = Nothing
            Me._ValSalBase_CalM_W = Nothing
            Me._CodCargo_CalM_W = Nothing
            Me._CodDep_CalM_W = Nothing
            Me._Reintegrado_CalM_W = Nothing
            Me._BaseBrutaIRRF_CalM_W = Nothing
            Me._VlrDedIRRFPensao_CalM_W = Nothing
            Me._IndicaCalculoIRRF_CalM_W = Nothing
            Me._BaseBrutaIRRFDifFerias_CalM_W = Nothing
            Me._VlrDedIRRFPensaoDifFerias_CalM_W = Nothing
            ' Emptying the query's list has to go with nulling the cached fields above. If the
            ' fields stayed set, the next read would return a parameter the query no longer
            ' holds. If the list stayed full, the next read would register a second copy next
            ' to the old one.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' ComVisible(False) keeps this type out of COM type libraries even when the assembly
        ''' is exposed to COM.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The clause is kept so each getter can reach the entity's query through
            ''' _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Registration happens when a getter is read, not when the tear-off is constructed.
            ''' Creating a TearOffAggregateParameter adds nothing to the query until one of its
            ''' getters is read.
            ''' </summary>
            Public ReadOnly Property NumCapRH_CalM() As AggregateParameter
                Get
                    ' The name string repeats the property name, as in every getter of this
                    ' class. It is passed with the matching Parameters entry, so renaming a
                    ' column means changing both together.
                    Dim where As AggregateParameter = New AggregateParameter("NumCapRH_CalM", Parameters.NumCapRH_CalM)
                    ' Every read of this getter creates and registers another parameter with
                    ' the query, so reading it twice adds the column twice. Callers go through
                    ' the cached AggregateClause property of the same name, which reads it
                    ' only once until AggregateClauseReset runs.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The object returned is the one just passed to AddAggregateParameter. That is
                    ' why the caching property in AggregateClause can store it and hand the
                    ' registered instance back on later reads.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A getter with side effects also runs when a debugger evaluates the property, for
            ''' example in a watch window. Inspecting these properties while stepping adds entries
            ''' to the query's list.
            ''' </summary>
            Public ReadOnly Property DataFolha_CalM() As AggregateParameter
                Get
                    ' The AggregateParameter is built before the query is touched. If its
                    ' constructor throws, nothing is added to the list.
                    Dim where As AggregateParameter = New AggregateParameter("DataFolha_CalM", Parameters.DataFolha_CalM)
                    ' Each step of _clause._entity.Query is a member access. If the entity or its
                    ' Query is Nothing, a NullReferenceException is thrown here, after the
                    ' parameter is built but before anything is registered.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading NumFunc_CalM and then QtdeHora_CalM here adds two entries in that order.
            ''' This class only ever adds single entries; removal happens all at once through
            ''' FlushAggregateParameters in AggregateClauseReset.
            ''' </summary>
            Public ReadOnly Property NumFunc_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumFunc_CalM", Parameters.NumFunc_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHora_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeHora_CalM", Parameters.QtdeHora_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorProvento_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorProvento_CalM", Parameters.ValorProvento_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDesconto_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorDesconto_CalM", Parameters.ValorDesconto_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorLiquido_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorLiquido_CalM", Parameters.ValorLiquido_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFgts_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorFgts_CalM", Parameters.ValorFgts_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The name string and the Parameters member are written out separately. A typo in the
            ''' string alone still compiles, because the compiler checks only the Parameters member.
            ''' </summary>
            Public ReadOnly Property ValorTribFgts_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribFgts_CalM", Parameters.ValorTribFgts_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInss_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribInss_CalM", Parameters.ValorTribInss_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrf_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribIrrf_CalM", Parameters.ValorTribIrrf_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrfF_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribIrrfF_CalM", Parameters.ValorTribIrrfF_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInssF_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribInssF_CalM", Parameters.ValorTribInssF_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInssD_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribInssD_CalM", Parameters.ValorTribInssD_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getters differ only in the column they name. A change to how parameters are
            ''' built or registered has to be repeated in each of the 51.
            ''' </summary>
            Public ReadOnly Property ValorTribIrrfD_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribIrrfD_CalM", Parameters.ValorTribIrrfD_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFgtsD_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribFgtsD_CalM", Parameters.ValorTribFgtsD_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSitF_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodSitF_CalM", Parameters.CodSitF_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCotaSalFam_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCotaSalFam_CalM", Parameters.NumCotaSalFam_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFalta_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumFalta_CalM", Parameters.NumFalta_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqIrrf_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcAliqIrrf_CalM", Parameters.PorcAliqIrrf_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDepIrrf_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorDepIrrf_CalM", Parameters.ValorDepIrrf_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDespMedIrrf_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorDespMedIrrf_CalM", Parameters.ValorDespMedIrrf_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHExtra_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeHExtra_CalM", Parameters.QtdeHExtra_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorRemuneracao_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorRemuneracao_CalM", Parameters.ValorRemuneracao_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every column, whatever its data, goes through the same AggregateParameter
            ''' constructor and the same AddAggregateParameter call. No getter branches on the kind
            ''' of column.
            ''' </summary>
            Public ReadOnly Property UsrCad_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_CalM", Parameters.UsrCad_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_CalM", Parameters.DataCad_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_CalM", Parameters.Empresa_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Obra_CalM", Parameters.Obra_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorBruto_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorBruto_CalM", Parameters.ValorBruto_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CEIObra_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CEIObra_CalM", Parameters.CEIObra_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeRemuneracao_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeRemuneracao_CalM", Parameters.QtdeRemuneracao_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqInss_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcAliqInss_CalM", Parameters.PorcAliqInss_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumProc_CalM", Parameters.NumProc_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LancManual_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("LancManual_CalM", Parameters.LancManual_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EmpresaProc_CalM", Parameters.EmpresaProc_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObraProc_CalM", Parameters.ObraProc_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataPgto_CalM", Parameters.DataPgto_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorProvRemuneracao_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorProvRemuneracao_CalM", Parameters.ValorProvRemuneracao_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDescRemuneracao_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorDescRemuneracao_CalM", Parameters.ValorDescRemuneracao_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFgtsD_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorFgtsD_CalM", Parameters.ValorFgtsD_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter holds no state of its own. Each read depends only on _clause and on the
            ''' Parameters entry, so two tear-off instances built on the same clause register into
            ''' the same query.
            ''' </summary>
            Public ReadOnly Property CAP_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CAP_CalM", Parameters.CAP_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked example: reading DataPrevistaPgto_CalM twice here adds two entries, both
            ''' named DataPrevistaPgto_CalM. Reading the AggregateClause property of the same name
            ''' twice adds one, because only its first read reaches this getter.
            ''' </summary>
            Public ReadOnly Property DataPrevistaPgto_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataPrevistaPgto_CalM", Parameters.DataPrevistaPgto_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValSalBase_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValSalBase_CalM", Parameters.ValSalBase_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCargo_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodCargo_CalM", Parameters.CodCargo_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDep_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodDep_CalM", Parameters.CodDep_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Reintegrado_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Reintegrado_CalM", Parameters.Reintegrado_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseBrutaIRRF_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BaseBrutaIRRF_CalM", Parameters.BaseBrutaIRRF_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlrDedIRRFPensao_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlrDedIRRFPensao_CalM", Parameters.VlrDedIRRFPensao_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndicaCalculoIRRF_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndicaCalculoIRRF_CalM", Parameters.IndicaCalculoIRRF_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseBrutaIRRFDifFerias_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BaseBrutaIRRFDifFerias_CalM", Parameters.BaseBrutaIRRFDifFerias_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last getter. It matches the last field cleared in AggregateClauseReset and the last
            ''' join condition field declared below.
            ''' </summary>
            Public ReadOnly Property VlrDedIRRFPensaoDifFerias_CalM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlrDedIRRFPensaoDifFerias_CalM", Parameters.VlrDedIRRFPensaoDifFerias_CalM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only in the constructor. If it is Nothing, every getter fails with a
            ''' NullReferenceException when it reaches _clause._entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "Join Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause

        ''' <summary>
        ''' One join condition per column, covering the same 51 columns in the same order as the
        ''' aggregate fields cleared in AggregateClauseReset. The _J suffix here pairs with the
        ''' _W suffix there.
        ''' </summary>
        Private _NumCapRH_CalM_J As JoinCondition
        ''' <summary>
        ''' None of these fields has an initializer, so each starts as Nothing when a JoinClause is
        ''' created.
        ''' </summary>
        Private _DataFolha_CalM_J As JoinCondition
        Private _NumFunc_CalM_J As JoinCondition
        Private _QtdeHora_CalM_J As JoinCondition
        Private _ValorProvento_CalM_J As JoinCondition
        Private _ValorDesconto_CalM_J As JoinCondition
        Private _ValorLiquido_CalM_J As JoinCondition
        Private _ValorFgts_CalM_J As JoinCondition
        Private _ValorTribFgts_CalM_J As JoinCondition
        Private _ValorTribInss_CalM_J As JoinCondition
        Private _ValorTribIrrf_CalM_J As JoinCondition
        Private _ValorTribIrrfF_CalM_J As JoinCondition
        Private _ValorTribInssF_CalM_J As JoinCondition
        Private _ValorTribInssD_CalM_J As JoinCondition
        Private _ValorTribIrrfD_CalM_J As JoinCondition
        Private _ValorTribFgtsD_CalM_J As JoinCondition
        Private _CodSitF_CalM_J As JoinCondition
        Private _NumCotaSalFam_CalM_J As JoinCondition
        Private _NumFalta_CalM_J As JoinCondition
        Private _PorcAliqIrrf_CalM_J As JoinCondition
        Private _ValorDepIrrf_CalM_J As JoinCondition
        Private _ValorDespMedIrrf_CalM_J As JoinCondition
        Private _QtdeHExtra_CalM_J As JoinCondition
        Private _ValorRemuneracao_CalM_J As JoinCondition
        Private _UsrCad_CalM_J As JoinCondition
        Private _DataCad_CalM_J As JoinCondition
        Private _Empresa_CalM_J As JoinCondition
        Private _Obra_CalM_J As JoinCondition
        Private _ValorBruto_CalM_J As JoinCondition
        Private _CEIObra_CalM_J As JoinCondition
        Private _QtdeRemuneracao_CalM_J As JoinCondition
        Private _PorcAliqInss_CalM_J As JoinCondition
        Private _NumProc_CalM_J As JoinCondition
        Private _LancManual_CalM_J As JoinCondition
        Private _EmpresaProc_CalM_J As JoinCondition
        Private _ObraProc_CalM_J As JoinCondition
        Private _DataPgto_CalM_J As JoinCondition
        Private _ValorProvRemuneracao_CalM_J As JoinCondition
        Private _ValorDescRemuneracao_CalM_J As JoinCondition
        Private _ValorFgtsD_CalM_J As JoinCondition
        Private _CAP_CalM_J As JoinCondition
        ''' <summary>
        ''' These last ten follow the same columns, in the same order, as the ten caching
        ''' AggregateClause properties at the top of this file.
        ''' </summary>
        Private _DataPrevistaPgto_CalM_J As JoinCondition
        Private _ValSalBase_CalM_J As JoinCondition
        Private _CodCargo_CalM_J As JoinCondition
        Private _CodDep_CalM_J As JoinCondition
        Private _Reintegrado_CalM_J As JoinCondition
        Private _BaseBrutaIRRF_CalM_J As JoinCondition
        Private _VlrDedIRRFPensao_CalM_J As JoinCondition
        Private _IndicaCalculoIRRF_CalM_J As JoinCondition
        Private _BaseBrutaIRRFDifFerias_CalM_J As JoinCondition
        Private _VlrDedIRRFPensaoDifFerias_CalM_J As JoinCondition
        ''' <summary>
        ''' Unlike the per-column conditions above, the clause holds only one join parameter and
        ''' one tear-off.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Like _joinparameter, this field has no initializer and starts as Nothing when a
        ''' JoinClause is created.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class
#End Region

End Class
