' Builds the join conditions for one joined table in a query. JoinClause wraps a JoinParameter,
' and each column property returns the JoinCondition stored for that column, creating it on first
' use. Each JoinClause column property reads the lazily built TearOffJoinParameter once. The
' tear-off looks up the JoinParameter's condition collection by the bare column name and, when the
' key is missing, adds a new condition with the Igual operand; JoinClause then keeps that object
' in a per-column field. AddJoinCondition feeds the same collection with keys that may be
' qualified by another clause's alias. ClearJoinConditions must run whenever the conditions are to
' be emptied, since the per-column fields otherwise keep handing out conditions no longer in the
' collection.
Partial Public MustInherit Class _CalculoMes
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Join Class"

    Partial Public Class JoinClause

        ''' <summary>
        ''' Keeps the given JoinParameter as the one store behind every member here: result columns,
        ''' the tear-off and all conditions act on this object, so two JoinClause instances built on
        ''' the same JoinParameter share one condition collection but keep separate cached fields.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Builds the TearOffJoinParameter on the first read and returns that same instance
        ''' afterwards; it receives this clause's JoinParameter, so conditions it adds land in the
        ''' collection this clause reads and clears.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' ClearJoinConditions does not reset the tear-off; it holds no conditions of its
                ' own and checks the collection on every read, so it stays valid after a clear.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The name goes to the JoinParameter unchanged; no check for duplicates or empty names
        ''' happens here, so any such rule belongs to the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        ''' <summary>
        ''' Only the list of result columns is emptied; join conditions and the cached condition
        ''' fields stay as they are, so ClearJoinConditions is needed for those.
        ''' </summary>
        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' This empties the condition collection and sets the cached fields of this class
        ''' back to Nothing, so the next read of a column property adds a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            ' Both the collection and the fields must be emptied: a field left set would keep
            ' returning a condition that is no longer in the collection, so the join would
            ' silently lose it while callers still edit it.
            Me._joinparameter.JoinConditions.Clear()
            ' Any new column property with its own cache field needs its reset added to this list
            ' as well, or that property keeps its old condition after a clear.
            Me._NumCapRH_CalM_J = Nothing
            Me._DataFolha_CalM_J = Nothing
            Me._NumFunc_CalM_J = Nothing
            Me._QtdeHora_CalM_J = Nothing
            Me._ValorProvento_CalM_J = Nothing
            Me._ValorDesconto_CalM_J = Nothing
            Me._ValorLiquido_CalM_J = Nothing
            Me._ValorFgts_CalM_J = Nothing
            Me._ValorTribFgts_CalM_J = Nothing
            Me._ValorTribInss_CalM_J = Nothing
            Me._ValorTribIrrf_CalM_J = Nothing
            Me._ValorTribIrrfF_CalM_J = Nothing
            Me._ValorTribInssF_CalM_J = Nothing
            Me._ValorTribInssD_CalM_J = Nothing
            Me._ValorTribIrrfD_CalM_J = Nothing
            Me._ValorTribFgtsD_CalM_J = Nothing
            Me._CodSitF_CalM_J = Nothing
            Me._NumCotaSalFam_CalM_J = Nothing
            Me._NumFalta_CalM_J = Nothing
            Me._PorcAliqIrrf_CalM_J = Nothing
            Me._ValorDepIrrf_CalM_J = Nothing
            Me._ValorDespMedIrrf_CalM_J = Nothing
            Me._QtdeHExtra_CalM_J = Nothing
            Me._ValorRemuneracao_CalM_J = Nothing
            Me._UsrCad_CalM_J = Nothing
            Me._DataCad_CalM_J = Nothing
            Me._Empresa_CalM_J = Nothing
            Me._Obra_CalM_J = Nothing
            Me._ValorBruto_CalM_J = Nothing
            Me._CEIObra_CalM_J = Nothing
            Me._QtdeRemuneracao_CalM_J = Nothing
            Me._PorcAliqInss_CalM_J = Nothing
            Me._NumProc_CalM_J = Nothing
            Me._LancManual_CalM_J = Nothing
            Me._EmpresaProc_CalM_J = Nothing
            Me._ObraProc_CalM_J = Nothing
            Me._DataPgto_CalM_J = Nothing
            Me._ValorProvRemuneracao_CalM_J = Nothing
            Me._ValorDescRemuneracao_CalM_J = Nothing
            Me._ValorFgtsD_CalM_J = Nothing
            Me._CAP_CalM_J = Nothing
            Me._DataPrevistaPgto_CalM_J = Nothing
            Me._ValSalBase_CalM_J = Nothing
            Me._CodCargo_CalM_J = Nothing
            Me._CodDep_CalM_J = Nothing
            Me._Reintegrado_CalM_J = Nothing
            Me._BaseBrutaIRRF_CalM_J = Nothing
            Me._VlrDedIRRFPensao_CalM_J = Nothing
            Me._IndicaCalculoIRRF_CalM_J = Nothing
            Me._BaseBrutaIRRFDifFerias_CalM_J = Nothing
            ' With every field back to Nothing, the next read of any column property goes through
            ' TearOff and adds a fresh condition to the now empty collection.
            Me._VlrDedIRRFPensaoDifFerias_CalM_J = Nothing

        End Sub

        ''' <summary>
        ''' This adds a join condition for the column named by ColumnParameter, or returns
        ''' the one already stored for that column text. The collection is keyed by that text,
        ''' so each distinct column text holds at most one condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Igual) As Talledex.UAU.DAL.JoinCondition

            ' This text becomes both the collection key and the column text of a new condition, so
            ' its exact format decides whether a later call finds an existing entry.
            Dim JoinForeignColumn As String

            ' With no other clause the key is the bare column name: a parameter named
            ' '@NumFunc_CalM' gives 'NumFunc_CalM', the key the NumFunc_CalM tear-off property
            ' looks for, so both paths reach the same stored condition.
            If FromJoinClause Is Nothing Then
                ' Replace removes every '@' in the name, not only a leading one.
                JoinForeignColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' With another clause, the column is qualified by that clause's joined alias in
                ' square brackets; for alias 'F' and parameter '@NumFunc_CalM' the key is
                ' '[F].[NumFunc_CalM]', which differs from the bare key, so a qualified and an
                ' unqualified condition on one column can coexist.
                JoinForeignColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim JoinCond As Talledex.UAU.DAL.JoinCondition

            ' The lookup compares the whole key text, so the bracketed and bare forms of one
            ' column are separate entries.
            If Me._joinparameter.JoinConditions.ContainsKey(JoinForeignColumn) Then

                ' An existing condition comes back unchanged and the Operand argument is ignored,
                ' so a second call with a different operand still yields the operand chosen by
                ' whichever call created the entry.
                JoinCond = Me._joinparameter.JoinConditions(JoinForeignColumn)

            Else

                ' The empty string, False and first Nothing arguments match the tear-off path, but
                ' the last argument here is Nothing where the tear-off properties pass
                ' 'CalculoMes'.
                JoinCond = New Talledex.UAU.DAL.JoinCondition(JoinForeignColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)

                ' Registered through the JoinParameter, so the next call with the same column text
                ' takes the lookup branch above instead of creating a second condition.
                Me._joinparameter.AddJoinCondition(JoinCond)

            End If

            Return JoinCond

        End Function

#Region "JoinCondition TearOff Class"

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' The tear-off stores only this reference and caches nothing, so every property read
            ''' goes back to the collection.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                _clause = clause
            End Sub

            ''' <summary>
            ''' Returns the condition under key 'NumCapRH_CalM', creating it on the first read;
            ''' later reads, and reads after AddJoinCondition stored an entry under that same bare
            ''' key, return the stored entry.
            ''' </summary>
            Public ReadOnly Property NumCapRH_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    ' The key is the bare column name with no alias, the same form
                    ' AddJoinCondition builds when no other clause is passed.
                    If _clause.JoinConditions.ContainsKey("NumCapRH_CalM") Then

                        JoinCond = _clause.JoinConditions("NumCapRH_CalM")

                    Else

                        ' A condition created here always uses Igual and Parameters.NumCapRH_CalM;
                        ' for another operand, call AddJoinCondition with that operand and the
                        ' same bare key before this property is first read.
                        JoinCond = New Talledex.UAU.DAL.JoinCondition("NumCapRH_CalM", Parameters.NumCapRH_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        ' After this add, the ContainsKey check above succeeds on every later read
                        ' until the collection is cleared.
                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-or-create steps as NumCapRH_CalM, under key 'DataFolha_CalM' with
            ''' Parameters.DataFolha_CalM; the key string and the parameter must be changed
            ''' together.
            ''' </summary>
            Public ReadOnly Property DataFolha_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("DataFolha_CalM") Then

                        JoinCond = _clause.JoinConditions("DataFolha_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("DataFolha_CalM", Parameters.DataFolha_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'NumFunc_CalM' with Parameters.NumFunc_CalM; an entry that AddJoinCondition
            ''' stored earlier under this bare key is returned with its own operand.
            ''' </summary>
            Public ReadOnly Property NumFunc_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("NumFunc_CalM") Then

                        JoinCond = _clause.JoinConditions("NumFunc_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("NumFunc_CalM", Parameters.NumFunc_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'QtdeHora_CalM' with Parameters.QtdeHora_CalM, created with Igual only when the
            ''' key is missing.
            ''' </summary>
            Public ReadOnly Property QtdeHora_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("QtdeHora_CalM") Then

                        JoinCond = _clause.JoinConditions("QtdeHora_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("QtdeHora_CalM", Parameters.QtdeHora_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorProvento_CalM' with Parameters.ValorProvento_CalM; repeated reads return
            ''' one stored object, never a second entry.
            ''' </summary>
            Public ReadOnly Property ValorProvento_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorProvento_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorProvento_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorProvento_CalM", Parameters.ValorProvento_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorDesconto_CalM' with Parameters.ValorDesconto_CalM, following the same
            ''' lookup-or-create steps.
            ''' </summary>
            Public ReadOnly Property ValorDesconto_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorDesconto_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorDesconto_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorDesconto_CalM", Parameters.ValorDesconto_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorLiquido_CalM' with Parameters.ValorLiquido_CalM; the key text must match
            ''' the collection key exactly to find an earlier entry.
            ''' </summary>
            Public ReadOnly Property ValorLiquido_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorLiquido_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorLiquido_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorLiquido_CalM", Parameters.ValorLiquido_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorFgts_CalM' with Parameters.ValorFgts_CalM, distinct from the
            ''' 'ValorFgtsD_CalM' key used by another column.
            ''' </summary>
            Public ReadOnly Property ValorFgts_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorFgts_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorFgts_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorFgts_CalM", Parameters.ValorFgts_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorTribFgts_CalM' with Parameters.ValorTribFgts_CalM, separate from
            ''' 'ValorTribFgtsD_CalM' further down.
            ''' </summary>
            Public ReadOnly Property ValorTribFgts_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorTribFgts_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorTribFgts_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorTribFgts_CalM", Parameters.ValorTribFgts_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorTribInss_CalM' with Parameters.ValorTribInss_CalM; the F and D variants
            ''' below use keys of their own.
            ''' </summary>
            Public ReadOnly Property ValorTribInss_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorTribInss_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorTribInss_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorTribInss_CalM", Parameters.ValorTribInss_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorTribIrrf_CalM' with Parameters.ValorTribIrrf_CalM, created with Igual when
            ''' absent.
            ''' </summary>
            Public ReadOnly Property ValorTribIrrf_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorTribIrrf_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorTribIrrf_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorTribIrrf_CalM", Parameters.ValorTribIrrf_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorTribIrrfF_CalM' with Parameters.ValorTribIrrfF_CalM; differs from
            ''' 'ValorTribIrrf_CalM' only by the F, so a typo here would silently share or split
            ''' entries.
            ''' </summary>
            Public ReadOnly Property ValorTribIrrfF_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorTribIrrfF_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorTribIrrfF_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorTribIrrfF_CalM", Parameters.ValorTribIrrfF_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorTribInssF_CalM' with Parameters.ValorTribInssF_CalM, following the same
            ''' steps.
            ''' </summary>
            Public ReadOnly Property ValorTribInssF_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorTribInssF_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorTribInssF_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorTribInssF_CalM", Parameters.ValorTribInssF_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorTribInssD_CalM' with Parameters.ValorTribInssD_CalM, kept apart from the
            ''' plain and F keys.
            ''' </summary>
            Public ReadOnly Property ValorTribInssD_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorTribInssD_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorTribInssD_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorTribInssD_CalM", Parameters.ValorTribInssD_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorTribIrrfD_CalM' with Parameters.ValorTribIrrfD_CalM, created with Igual
            ''' when absent.
            ''' </summary>
            Public ReadOnly Property ValorTribIrrfD_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorTribIrrfD_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorTribIrrfD_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorTribIrrfD_CalM", Parameters.ValorTribIrrfD_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Key 'ValorTribFgtsD_CalM' with Parameters.ValorTribFgtsD_CalM, the last of the
            ''' lookup-or-create properties in this class.
            ''' </summary>
            Public ReadOnly Property ValorTribFgtsD_CalM() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCond As Talledex.UAU.DAL.JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorTribFgtsD_CalM") Then

                        JoinCond = _clause.JoinConditions("ValorTribFgtsD_CalM")

                    Else

                        JoinCond = New Talledex.UAU.DAL.JoinCondition("ValorTribFgtsD_CalM", Parameters.ValorTribFgtsD_CalM, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "CalculoMes")

                        _clause.AddJoinCondition(JoinCond)

                    End If

                    Return JoinCond
                End Get
            End Property

            ''' <summary>
            ''' Refers to the owning JoinClause's JoinParameter, so the tear-off and the clause read
            ''' and write one collection.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter

        End Class
        'end tearoff inner class

#End Region

        ''' <summary>
        ''' Each property of this class caches its condition in its own field after the first
        ''' read. From then on it returns that same object without looking in the collection,
        ''' until ClearJoinConditions sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                ' A Nothing field means either the first read or a reset by ClearJoinConditions;
                ' in both cases TearOff checks the collection again and adds a condition only if
                ' the key is missing.
                If _NumCapRH_CalM_J Is Nothing Then
                    ' Reading through TearOff rather than AddJoinCondition gives the bare key
                    ' 'NumCapRH_CalM' and the Igual operand, unless an entry under that key
                    ' already exists.
                    _NumCapRH_CalM_J = TearOff.NumCapRH_CalM
                End If
                Return _NumCapRH_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _DataFolha_CalM_J; the tear-off is consulted only while that field is Nothing.
        ''' </summary>
        Public ReadOnly Property DataFolha_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataFolha_CalM_J Is Nothing Then
                    _DataFolha_CalM_J = TearOff.DataFolha_CalM
                End If
                Return _DataFolha_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Shares its bare key with AddJoinCondition(Nothing, p) when p's name without '@' is
        ''' 'NumFunc_CalM', so whichever of the two runs first fixes the operand.
        ''' </summary>
        Public ReadOnly Property NumFunc_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumFunc_CalM_J Is Nothing Then
                    _NumFunc_CalM_J = TearOff.NumFunc_CalM
                End If
                Return _NumFunc_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _QtdeHora_CalM_J, which ClearJoinConditions sets back to Nothing.
        ''' </summary>
        Public ReadOnly Property QtdeHora_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeHora_CalM_J Is Nothing Then
                    _QtdeHora_CalM_J = TearOff.QtdeHora_CalM
                End If
                Return _QtdeHora_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorProvento_CalM_J; after the first read the collection is no longer
        ''' consulted for this column.
        ''' </summary>
        Public ReadOnly Property ValorProvento_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorProvento_CalM_J Is Nothing Then
                    _ValorProvento_CalM_J = TearOff.ValorProvento_CalM
                End If
                Return _ValorProvento_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorDesconto_CalM_J, reset together with the other fields by
        ''' ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ValorDesconto_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorDesconto_CalM_J Is Nothing Then
                    _ValorDesconto_CalM_J = TearOff.ValorDesconto_CalM
                End If
                Return _ValorDesconto_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorLiquido_CalM_J; clearing the collection any other way leaves this field
        ''' pointing at a dropped condition.
        ''' </summary>
        Public ReadOnly Property ValorLiquido_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorLiquido_CalM_J Is Nothing Then
                    _ValorLiquido_CalM_J = TearOff.ValorLiquido_CalM
                End If
                Return _ValorLiquido_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorFgts_CalM_J, filled from the tear-off on the first read.
        ''' </summary>
        Public ReadOnly Property ValorFgts_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorFgts_CalM_J Is Nothing Then
                    _ValorFgts_CalM_J = TearOff.ValorFgts_CalM
                End If
                Return _ValorFgts_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorTribFgts_CalM_J; the tear-off supplies the condition only once per
        ''' clear.
        ''' </summary>
        Public ReadOnly Property ValorTribFgts_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorTribFgts_CalM_J Is Nothing Then
                    _ValorTribFgts_CalM_J = TearOff.ValorTribFgts_CalM
                End If
                Return _ValorTribFgts_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorTribInss_CalM_J, reset by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ValorTribInss_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorTribInss_CalM_J Is Nothing Then
                    _ValorTribInss_CalM_J = TearOff.ValorTribInss_CalM
                End If
                Return _ValorTribInss_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorTribIrrf_CalM_J; the getter and its reset line must name the same field.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrf_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorTribIrrf_CalM_J Is Nothing Then
                    _ValorTribIrrf_CalM_J = TearOff.ValorTribIrrf_CalM
                End If
                Return _ValorTribIrrf_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorTribIrrfF_CalM_J, filled from TearOff.ValorTribIrrfF_CalM on the first
        ''' read.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrfF_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorTribIrrfF_CalM_J Is Nothing Then
                    _ValorTribIrrfF_CalM_J = TearOff.ValorTribIrrfF_CalM
                End If
                Return _ValorTribIrrfF_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorTribInssF_CalM_J, set back to Nothing by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ValorTribInssF_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorTribInssF_CalM_J Is Nothing Then
                    _ValorTribInssF_CalM_J = TearOff.ValorTribInssF_CalM
                End If
                Return _ValorTribInssF_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorTribInssD_CalM_J, filled from the tear-off on the first read.
        ''' </summary>
        Public ReadOnly Property ValorTribInssD_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorTribInssD_CalM_J Is Nothing Then
                    _ValorTribInssD_CalM_J = TearOff.ValorTribInssD_CalM
                End If
                Return _ValorTribInssD_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorTribIrrfD_CalM_J; reads after the first return this object directly.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrfD_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorTribIrrfD_CalM_J Is Nothing Then
                    _ValorTribIrrfD_CalM_J = TearOff.ValorTribIrrfD_CalM
                End If
                Return _ValorTribIrrfD_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorTribFgtsD_CalM_J, reset by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ValorTribFgtsD_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorTribFgtsD_CalM_J Is Nothing Then
                    _ValorTribFgtsD_CalM_J = TearOff.ValorTribFgtsD_CalM
                End If
                Return _ValorTribFgtsD_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _CodSitF_CalM_J; filled from TearOff.CodSitF_CalM while the field is Nothing.
        ''' </summary>
        Public ReadOnly Property CodSitF_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodSitF_CalM_J Is Nothing Then
                    _CodSitF_CalM_J = TearOff.CodSitF_CalM
                End If
                Return _CodSitF_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _NumCotaSalFam_CalM_J, reset along with the other fields.
        ''' </summary>
        Public ReadOnly Property NumCotaSalFam_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCotaSalFam_CalM_J Is Nothing Then
                    _NumCotaSalFam_CalM_J = TearOff.NumCotaSalFam_CalM
                End If
                Return _NumCotaSalFam_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _NumFalta_CalM_J; only the first read after a reset reaches the tear-off.
        ''' </summary>
        Public ReadOnly Property NumFalta_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumFalta_CalM_J Is Nothing Then
                    _NumFalta_CalM_J = TearOff.NumFalta_CalM
                End If
                Return _NumFalta_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _PorcAliqIrrf_CalM_J, set back to Nothing by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property PorcAliqIrrf_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcAliqIrrf_CalM_J Is Nothing Then
                    _PorcAliqIrrf_CalM_J = TearOff.PorcAliqIrrf_CalM
                End If
                Return _PorcAliqIrrf_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorDepIrrf_CalM_J, filled from the tear-off on the first read.
        ''' </summary>
        Public ReadOnly Property ValorDepIrrf_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorDepIrrf_CalM_J Is Nothing Then
                    _ValorDepIrrf_CalM_J = TearOff.ValorDepIrrf_CalM
                End If
                Return _ValorDepIrrf_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorDespMedIrrf_CalM_J; the same object is returned until a clear.
        ''' </summary>
        Public ReadOnly Property ValorDespMedIrrf_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorDespMedIrrf_CalM_J Is Nothing Then
                    _ValorDespMedIrrf_CalM_J = TearOff.ValorDespMedIrrf_CalM
                End If
                Return _ValorDespMedIrrf_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _QtdeHExtra_CalM_J, reset by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property QtdeHExtra_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeHExtra_CalM_J Is Nothing Then
                    _QtdeHExtra_CalM_J = TearOff.QtdeHExtra_CalM
                End If
                Return _QtdeHExtra_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorRemuneracao_CalM_J, distinct from the ProvRemuneracao and
        ''' DescRemuneracao fields further down.
        ''' </summary>
        Public ReadOnly Property ValorRemuneracao_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorRemuneracao_CalM_J Is Nothing Then
                    _ValorRemuneracao_CalM_J = TearOff.ValorRemuneracao_CalM
                End If
                Return _ValorRemuneracao_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _UsrCad_CalM_J, filled from TearOff.UsrCad_CalM while Nothing.
        ''' </summary>
        Public ReadOnly Property UsrCad_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_CalM_J Is Nothing Then
                    _UsrCad_CalM_J = TearOff.UsrCad_CalM
                End If
                Return _UsrCad_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _DataCad_CalM_J, reset with the other fields.
        ''' </summary>
        Public ReadOnly Property DataCad_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_CalM_J Is Nothing Then
                    _DataCad_CalM_J = TearOff.DataCad_CalM
                End If
                Return _DataCad_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Empresa_CalM_J; kept apart from _EmpresaProc_CalM_J, which caches a different
        ''' column.
        ''' </summary>
        Public ReadOnly Property Empresa_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Empresa_CalM_J Is Nothing Then
                    _Empresa_CalM_J = TearOff.Empresa_CalM
                End If
                Return _Empresa_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Obra_CalM_J; kept apart from _ObraProc_CalM_J.
        ''' </summary>
        Public ReadOnly Property Obra_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Obra_CalM_J Is Nothing Then
                    _Obra_CalM_J = TearOff.Obra_CalM
                End If
                Return _Obra_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorBruto_CalM_J, filled from the tear-off on the first read.
        ''' </summary>
        Public ReadOnly Property ValorBruto_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorBruto_CalM_J Is Nothing Then
                    _ValorBruto_CalM_J = TearOff.ValorBruto_CalM
                End If
                Return _ValorBruto_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _CEIObra_CalM_J, reset by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property CEIObra_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CEIObra_CalM_J Is Nothing Then
                    _CEIObra_CalM_J = TearOff.CEIObra_CalM
                End If
                Return _CEIObra_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _QtdeRemuneracao_CalM_J; the tear-off runs only while it is Nothing.
        ''' </summary>
        Public ReadOnly Property QtdeRemuneracao_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeRemuneracao_CalM_J Is Nothing Then
                    _QtdeRemuneracao_CalM_J = TearOff.QtdeRemuneracao_CalM
                End If
                Return _QtdeRemuneracao_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _PorcAliqInss_CalM_J, set back to Nothing by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property PorcAliqInss_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcAliqInss_CalM_J Is Nothing Then
                    _PorcAliqInss_CalM_J = TearOff.PorcAliqInss_CalM
                End If
                Return _PorcAliqInss_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _NumProc_CalM_J, filled from TearOff.NumProc_CalM on the first read.
        ''' </summary>
        Public ReadOnly Property NumProc_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumProc_CalM_J Is Nothing Then
                    _NumProc_CalM_J = TearOff.NumProc_CalM
                End If
                Return _NumProc_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _LancManual_CalM_J, reset along with the rest.
        ''' </summary>
        Public ReadOnly Property LancManual_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _LancManual_CalM_J Is Nothing Then
                    _LancManual_CalM_J = TearOff.LancManual_CalM
                End If
                Return _LancManual_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _EmpresaProc_CalM_J, separate from the Empresa_CalM cache above.
        ''' </summary>
        Public ReadOnly Property EmpresaProc_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EmpresaProc_CalM_J Is Nothing Then
                    _EmpresaProc_CalM_J = TearOff.EmpresaProc_CalM
                End If
                Return _EmpresaProc_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ObraProc_CalM_J, separate from the Obra_CalM cache above.
        ''' </summary>
        Public ReadOnly Property ObraProc_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ObraProc_CalM_J Is Nothing Then
                    _ObraProc_CalM_J = TearOff.ObraProc_CalM
                End If
                Return _ObraProc_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _DataPgto_CalM_J; not the same field as _DataPrevistaPgto_CalM_J below.
        ''' </summary>
        Public ReadOnly Property DataPgto_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataPgto_CalM_J Is Nothing Then
                    _DataPgto_CalM_J = TearOff.DataPgto_CalM
                End If
                Return _DataPgto_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorProvRemuneracao_CalM_J, reset by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ValorProvRemuneracao_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorProvRemuneracao_CalM_J Is Nothing Then
                    _ValorProvRemuneracao_CalM_J = TearOff.ValorProvRemuneracao_CalM
                End If
                Return _ValorProvRemuneracao_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorDescRemuneracao_CalM_J, filled from the tear-off on the first read.
        ''' </summary>
        Public ReadOnly Property ValorDescRemuneracao_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorDescRemuneracao_CalM_J Is Nothing Then
                    _ValorDescRemuneracao_CalM_J = TearOff.ValorDescRemuneracao_CalM
                End If
                Return _ValorDescRemuneracao_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValorFgtsD_CalM_J, separate from _ValorFgts_CalM_J.
        ''' </summary>
        Public ReadOnly Property ValorFgtsD_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorFgtsD_CalM_J Is Nothing Then
                    _ValorFgtsD_CalM_J = TearOff.ValorFgtsD_CalM
                End If
                Return _ValorFgtsD_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _CAP_CalM_J, set back to Nothing by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property CAP_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CAP_CalM_J Is Nothing Then
                    _CAP_CalM_J = TearOff.CAP_CalM
                End If
                Return _CAP_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _DataPrevistaPgto_CalM_J, filled from TearOff.DataPrevistaPgto_CalM.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataPrevistaPgto_CalM_J Is Nothing Then
                    _DataPrevistaPgto_CalM_J = TearOff.DataPrevistaPgto_CalM
                End If
                Return _DataPrevistaPgto_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ValSalBase_CalM_J, reset with the other fields.
        ''' </summary>
        Public ReadOnly Property ValSalBase_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValSalBase_CalM_J Is Nothing Then
                    _ValSalBase_CalM_J = TearOff.ValSalBase_CalM
                End If
                Return _ValSalBase_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _CodCargo_CalM_J; the first read after a clear re-adds the condition.
        ''' </summary>
        Public ReadOnly Property CodCargo_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodCargo_CalM_J Is Nothing Then
                    _CodCargo_CalM_J = TearOff.CodCargo_CalM
                End If
                Return _CodCargo_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _CodDep_CalM_J, filled from the tear-off while Nothing.
        ''' </summary>
        Public ReadOnly Property CodDep_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodDep_CalM_J Is Nothing Then
                    _CodDep_CalM_J = TearOff.CodDep_CalM
                End If
                Return _CodDep_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Reintegrado_CalM_J, reset by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Reintegrado_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Reintegrado_CalM_J Is Nothing Then
                    _Reintegrado_CalM_J = TearOff.Reintegrado_CalM
                End If
                Return _Reintegrado_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _BaseBrutaIRRF_CalM_J, separate from the DifFerias variant below.
        ''' </summary>
        Public ReadOnly Property BaseBrutaIRRF_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _BaseBrutaIRRF_CalM_J Is Nothing Then
                    _BaseBrutaIRRF_CalM_J = TearOff.BaseBrutaIRRF_CalM
                End If
                Return _BaseBrutaIRRF_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _VlrDedIRRFPensao_CalM_J, separate from the DifFerias variant below.
        ''' </summary>
        Public ReadOnly Property VlrDedIRRFPensao_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlrDedIRRFPensao_CalM_J Is Nothing Then
                    _VlrDedIRRFPensao_CalM_J = TearOff.VlrDedIRRFPensao_CalM
                End If
                Return _VlrDedIRRFPensao_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _IndicaCalculoIRRF_CalM_J, filled from the tear-off on the first read.
        ''' </summary>
        Public ReadOnly Property IndicaCalculoIRRF_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _IndicaCalculoIRRF_CalM_J Is Nothing Then
                    _IndicaCalculoIRRF_CalM_J = TearOff.IndicaCalculoIRRF_CalM
                End If
                Return _IndicaCalculoIRRF_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _BaseBrutaIRRFDifFerias_CalM_J, reset by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property BaseBrutaIRRFDifFerias_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _BaseBrutaIRRFDifFerias_CalM_J Is Nothing Then
                    _BaseBrutaIRRFDifFerias_CalM_J = TearOff.BaseBrutaIRRFDifFerias_CalM
                End If
                Return _BaseBrutaIRRFDifFerias_CalM_J
            End Get
        End Property

        ''' <summary>
        ''' Each cached column property here pairs its getter with a reset line in
        ''' ClearJoinConditions, and the two lists must stay in step.
        ''' </summary>
        Public ReadOnly Property VlrDedIRRFPensaoDifFerias_CalM() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlrDedIRRFPensaoDifFerias_CalM_J Is Nothing Then
                    _VlrDedIRRFPensaoDifFerias_CalM_J = TearOff.VlrDedIRRFPensaoDifFerias_CalM
                End If
                Return _VlrDedIRRFPensaoDifFerias_CalM_J
            End Get
        End Property

    End Class
    'end tearoff outer class

#End Region

End Class
