' Builds per-column query helpers for the Patrimonio entity: aggregate parameters and join
' conditions. Each aggregate tear-off property creates an AggregateParameter for its column and
' registers it on the owning entity's Query on every read. JoinClause wraps one JoinParameter. Its
' column properties cache a JoinCondition in a private field, which they fetch through a lazily
' built TearOffJoinParameter. That tear-off searches the JoinParameter's JoinConditions by
' column-name key and creates and registers a condition only when the key is absent.
' AddJoinCondition uses the same collection, keyed by the plain column name or by
' "[alias].[column]" when another clause is given, so a condition is cleared correctly only
' through ClearJoinConditions, which resets both the collection and the field caches.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Patrimonio

    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region "Patrimonio Aggregate Clause"

    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reading this property has a side effect. Each Get constructs a new
            ''' AggregateParameter for column "PrecoLocImprodutivo_Pat" and passes it to
            ''' Query.AddAggregateParameter, so two reads produce two distinct objects and two
            ''' registrations. Code that sets options on the parameter should hold the returned
            ''' object in a variable instead of reading the property again.
            ''' </summary>
            Public ReadOnly Property PrecoLocImprodutivo_Pat() As AggregateParameter
                Get
                    ' The string literal and the Parameters member must name the same column;
                    ' every sibling property below keeps that pairing, and a mismatch would pair a
                    ' name with the wrong parameter.
                    Dim e As AggregateParameter = New AggregateParameter("PrecoLocImprodutivo_Pat", Parameters.PrecoLocImprodutivo_Pat)
                    ' _clause._entity leads back to the entity whose Query is being built; the
                    ' parameter is registered there before it is returned, so the registration
                    ' happens even if the caller ignores the result.
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same build-and-register pattern for column "NumVen_Pat"; every read adds another
            ''' parameter to the Query.
            ''' </summary>
            Public ReadOnly Property NumVen_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("NumVen_Pat", Parameters.NumVen_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "ValorVen_Pat"; nothing is cached, so the returned object differs
            ''' on each read.
            ''' </summary>
            Public ReadOnly Property ValorVen_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("ValorVen_Pat", Parameters.ValorVen_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "DataAlt_Pat"; the name string and Parameters.DataAlt_Pat must stay
            ''' in step if the column is renamed.
            ''' </summary>
            Public ReadOnly Property DataAlt_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("DataAlt_Pat", Parameters.DataAlt_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "UsrAlt_Pat"; one read means one registration on the entity's
            ''' Query.
            ''' </summary>
            Public ReadOnly Property UsrAlt_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("UsrAlt_Pat", Parameters.UsrAlt_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "AprovDesap_Pat"; the parameter is added to the Query before the
            ''' caller sees it.
            ''' </summary>
            Public ReadOnly Property AprovDesap_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("AprovDesap_Pat", Parameters.AprovDesap_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "DataAprov_Pat"; reading it only to inspect it still registers a
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property DataAprov_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("DataAprov_Pat", Parameters.DataAprov_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "UsrAprov_Pat"; each Get constructs and registers a fresh object.
            ''' </summary>
            Public ReadOnly Property UsrAprov_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("UsrAprov_Pat", Parameters.UsrAprov_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "Peso_Pat"; holding the returned object lets later settings apply
            ''' to the one that was registered.
            ''' </summary>
            Public ReadOnly Property Peso_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("Peso_Pat", Parameters.Peso_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "Altura_Pat"; a second read adds a second parameter for the same
            ''' column.
            ''' </summary>
            Public ReadOnly Property Altura_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("Altura_Pat", Parameters.Altura_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "Largura_Pat"; the literal must match the Parameters member name
            ''' exactly.
            ''' </summary>
            Public ReadOnly Property Largura_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("Largura_Pat", Parameters.Largura_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "Depreciar_Pat"; the registration goes to the entity reached
            ''' through _clause._entity.
            ''' </summary>
            Public ReadOnly Property Depreciar_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("Depreciar_Pat", Parameters.Depreciar_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "NumMscPlc_Pat"; no lookup is made for an existing parameter before
            ''' adding.
            ''' </summary>
            Public ReadOnly Property NumMscPlc_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("NumMscPlc_Pat", Parameters.NumMscPlc_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "AnoPlc_Pat"; each read adds one entry to the Query.
            ''' </summary>
            Public ReadOnly Property AnoPlc_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("AnoPlc_Pat", Parameters.AnoPlc_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for "ContaPlc_Pat"; the returned object is the one just registered.
            ''' </summary>
            Public ReadOnly Property ContaPlc_Pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("ContaPlc_Pat", Parameters.ContaPlc_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern; the name is written "ItemEssencial_pat" with a lowercase suffix, and
            ''' it must stay spelled exactly as the Parameters member ItemEssencial_pat.
            ''' </summary>
            Public ReadOnly Property ItemEssencial_pat() As AggregateParameter
                Get
                    Dim e As AggregateParameter = New AggregateParameter("ItemEssencial_pat", Parameters.ItemEssencial_pat)
                    Me._clause._entity.Query.AddAggregateParameter(e)
                    Return e
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Patrimonio Parameter TearOff's"

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public class JoinClause

        ''' <summary>
        ''' One cached JoinCondition per column, starting as Nothing. A field stays Nothing until
        ''' its property is first read, and it is set back to Nothing by ClearJoinConditions.
        ''' </summary>
        Private _Num_Pat_J As JoinCondition = Nothing
        Private _Empresa_Pat_J As JoinCondition = Nothing
        Private _Obra_Pat_J As JoinCondition = Nothing
        Private _NumProc_Pat_J As JoinCondition = Nothing
        Private _CodIns_Pat_J As JoinCondition = Nothing
        Private _CodPat_Pat_J As JoinCondition = Nothing
        Private _DataAquis_Pat_J As JoinCondition = Nothing
        Private _PrecoLoc_Pat_J As JoinCondition = Nothing
        Private _CodDeprec_Pat_J As JoinCondition = Nothing
        Private _TempoMinLoc_Pat_J As JoinCondition = Nothing
        Private _Status_Pat_J As JoinCondition = Nothing
        Private _Anexos_Pat_J As JoinCondition = Nothing
        Private _UsrFurt_Pat_J As JoinCondition = Nothing
        Private _DataCadFurt_Pat_J As JoinCondition = Nothing
        Private _ObsFurt_Pat_J As JoinCondition = Nothing
        Private _CodMarca_Pat_J As JoinCondition = Nothing
        Private _CapDep_Pat_J As JoinCondition = Nothing
        Private _DataVenda_Pat_J As JoinCondition = Nothing
        Private _DataDescarte_Pat_J As JoinCondition = Nothing
        Private _UsrVenda_Pat_J As JoinCondition = Nothing
        Private _UsrDescarte_Pat_J As JoinCondition = Nothing
        Private _CodLocArm_Pat_J As JoinCondition = Nothing
        Private _Complemento_Pat_J As JoinCondition = Nothing
        Private _CodEstCons_Pat_J As JoinCondition = Nothing
        Private _ValPrecoUnit_Pat_J As JoinCondition = Nothing
        Private _CapFinal_Pat_J As JoinCondition = Nothing
        Private _IndUtilizacaoBem_pat_J As JoinCondition = Nothing
        Private _PrecoLocImprodutivo_Pat_J As JoinCondition = Nothing
        Private _NumVen_Pat_J As JoinCondition = Nothing
        Private _ValorVen_Pat_J As JoinCondition = Nothing
        Private _DataAlt_Pat_J As JoinCondition = Nothing
        Private _UsrAlt_Pat_J As JoinCondition = Nothing
        Private _AprovDesap_Pat_J As JoinCondition = Nothing
        Private _DataAprov_Pat_J As JoinCondition = Nothing
        Private _UsrAprov_Pat_J As JoinCondition = Nothing
        Private _Peso_Pat_J As JoinCondition = Nothing
        Private _Altura_Pat_J As JoinCondition = Nothing
        Private _Largura_Pat_J As JoinCondition = Nothing
        Private _Depreciar_Pat_J As JoinCondition = Nothing
        Private _NumMscPlc_Pat_J As JoinCondition = Nothing
        Private _AnoPlc_Pat_J As JoinCondition = Nothing
        Private _ContaPlc_Pat_J As JoinCondition = Nothing
        Private _ItemEssencial_pat_J As JoinCondition = Nothing

        ''' <summary>
        ''' This is set only in the constructor and is the single store behind this clause.
        ''' Result-column calls, AddJoinCondition and the TearOff all work on its JoinConditions
        ''' collection.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' This is built on first use by the TearOff property, so a JoinClause that never reads a
        ''' column property never allocates one.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' JParameter is stored as given without a check. With Nothing, every member that reaches
        ''' _joinparameter, or a TearOff property built from it, would throw NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off receives the same JoinParameter as this clause, so conditions it creates
        ''' land in the same collection that AddJoinCondition searches and ClearJoinConditions
        ''' empties.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' The tear-off is created once and then reused; it is never reset, not even by
                ' ClearJoinConditions, because it holds no per-column state of its own.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' This forwards to the joined-table result columns of the wrapped JoinParameter; these are
        ''' handled apart from join conditions.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' ClearJoinConditions does not call this, so result columns added through AddResultColumn
        ''' must be cleared here separately.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' The shared collection is emptied and the per-column fields of this class are set
        ''' back to Nothing, so properties read after the clear go through TearOff, which
        ''' looks only at the collection and creates new ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Emptying the collection alone would leave the fields below pointing at conditions no
            ' longer in it, and the getters would keep returning those detached objects.
            _joinparameter.JoinConditions.Clear()
            ' Every cached field is reset, one per column property, so that no property skips the
            ' TearOff lookup on its next read.
            _Num_Pat_J = Nothing
            _Empresa_Pat_J = Nothing
            _Obra_Pat_J = Nothing
            _NumProc_Pat_J = Nothing
            _CodIns_Pat_J = Nothing
            _CodPat_Pat_J = Nothing
            _DataAquis_Pat_J = Nothing
            _PrecoLoc_Pat_J = Nothing
            _CodDeprec_Pat_J = Nothing
            _TempoMinLoc_Pat_J = Nothing
            _Status_Pat_J = Nothing
            _Anexos_Pat_J = Nothing
            _UsrFurt_Pat_J = Nothing
            _DataCadFurt_Pat_J = Nothing
            _ObsFurt_Pat_J = Nothing
            _CodMarca_Pat_J = Nothing
            _CapDep_Pat_J = Nothing
            _DataVenda_Pat_J = Nothing
            _DataDescarte_Pat_J = Nothing
            _UsrVenda_Pat_J = Nothing
            _UsrDescarte_Pat_J = Nothing
            _CodLocArm_Pat_J = Nothing
            _Complemento_Pat_J = Nothing
            _CodEstCons_Pat_J = Nothing
            _ValPrecoUnit_Pat_J = Nothing
            _CapFinal_Pat_J = Nothing
            _IndUtilizacaoBem_pat_J = Nothing
            _PrecoLocImprodutivo_Pat_J = Nothing
            _NumVen_Pat_J = Nothing
            _ValorVen_Pat_J = Nothing
            _DataAlt_Pat_J = Nothing
            _UsrAlt_Pat_J = Nothing
            _AprovDesap_Pat_J = Nothing
            _DataAprov_Pat_J = Nothing
            _UsrAprov_Pat_J = Nothing
            _Peso_Pat_J = Nothing
            _Altura_Pat_J = Nothing
            _Largura_Pat_J = Nothing
            _Depreciar_Pat_J = Nothing
            _NumMscPlc_Pat_J = Nothing
            _AnoPlc_Pat_J = Nothing
            _ContaPlc_Pat_J = Nothing
            _ItemEssencial_pat_J = Nothing
        End Sub
        ''' <summary>
        ''' Get-or-create for a condition keyed by column name. The Operand is used only when a new
        ''' condition is created; if the key already exists, the stored condition is returned
        ''' unchanged with whatever operand it already had.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnName As String
            If FromJoinClause Is Nothing Then
                ' With no other clause, the key is the parameter name with every "@" removed. For
                ' example, a name "@Empresa_Pat" becomes "Empresa_Pat", the same key the tear-off
                ' uses, so both paths would share one condition.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With another clause, the key is qualified by that clause's joined alias. For
                ' example, alias "P2" and name "@Num_Pat" give "[P2].[Num_Pat]", a key distinct
                ' from the plain "Num_Pat", so the two are stored as separate conditions.
                ColumnName = "["&FromJoinClause._joinparameter.JoinedAlias &"].["&ColumnParameter.Name.Replace("@", "")&"]"
            End if
            Dim join As JoinCondition
            ' The lookup keeps one condition per key. For example, if AddJoinCondition(Nothing,
            ' ..., NotEqual) first creates "Empresa_Pat", a later read of the Empresa_Pat property
            ' finds that key and returns the NotEqual condition rather than creating an Equal one.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                join = _joinparameter.JoinConditions(ColumnName)
            Else
                ' Conditions made here use the four-argument constructor with Nothing as the third
                ' argument. The tear-off uses a seven-argument form with "" and the table name
                ' "Patrimonio".
                join = New JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(join)
            End If

            ' Both branches return the object held in the shared collection, whether it was found
            ' or just created.
            Return join
        End Function
        Public ReadOnly Property Num_Pat() As JoinCondition
            Get
                ' The field is filled here and cleared only by ClearJoinConditions, so the
                ' next read after a clear takes a fresh condition.
                If _Num_Pat_J Is Nothing Then
                    _Num_Pat_J = TearOff.Num_Pat
                End If
                Return _Num_Pat_J
            End Get
        End Property
        ''' <summary>
        ''' Same cached get-or-create as Num_Pat. Once the field is set, later reads return it
        ''' without consulting the collection again.
        ''' </summary>
        Public ReadOnly Property Empresa_Pat() As JoinCondition
            Get
                If _Empresa_Pat_J Is Nothing Then
                    _Empresa_Pat_J = TearOff.Empresa_Pat
                End If
                Return _Empresa_Pat_J
            End Get
        End Property
        ''' <summary>
        ''' The value comes from TearOff.Obra_Pat, which reuses any "Obra_Pat" condition already in
        ''' the collection, including one created by AddJoinCondition.
        ''' </summary>
        Public ReadOnly Property Obra_Pat() As JoinCondition
            Get
                If _Obra_Pat_J Is Nothing Then
                    _Obra_Pat_J = TearOff.Obra_Pat
                End If
                Return _Obra_Pat_J
            End Get
        End Property
        Public ReadOnly Property NumProc_Pat() As JoinCondition
            Get
                If _NumProc_Pat_J Is Nothing Then
                    _NumProc_Pat_J = TearOff.NumProc_Pat
                End If
                Return _NumProc_Pat_J
            End Get
        End Property
        ''' <summary>
        ''' The first read either finds or creates the "CodIns_Pat" condition in the shared
        ''' collection and then pins it in _CodIns_Pat_J.
        ''' </summary>
        Public ReadOnly Property CodIns_Pat() As JoinCondition
            Get
                If _CodIns_Pat_J Is Nothing Then
                    _CodIns_Pat_J = TearOff.CodIns_Pat
                End If
                Return _CodIns_Pat_J
            End Get
        End Property
        Public ReadOnly Property CodPat_Pat() As JoinCondition
            Get
                If _CodPat_Pat_J Is Nothing Then
                    _CodPat_Pat_J = TearOff.CodPat_Pat
                End If
                Return _CodPat_Pat_J
            End Get
        End Property
        Public ReadOnly Property DataAquis_Pat() As JoinCondition
            Get
                If _DataAquis_Pat_J Is Nothing Then
                    _DataAquis_Pat_J = TearOff.DataAquis_Pat
                End If
                Return _DataAquis_Pat_J
            End Get
        End Property
        Public ReadOnly Property PrecoLoc_Pat() As JoinCondition
            Get
                If _PrecoLoc_Pat_J Is Nothing Then
                    _PrecoLoc_Pat_J = TearOff.PrecoLoc_Pat
                End If
                Return _PrecoLoc_Pat_J
            End Get
        End Property
        ''' <summary>
        ''' The value is cached from TearOff.CodDeprec_Pat in the same way; ClearJoinConditions is
        ''' the only member that resets this field.
        ''' </summary>
        Public ReadOnly Property CodDeprec_Pat() As JoinCondition
            Get
                If _CodDeprec_Pat_J Is Nothing Then
                    _CodDeprec_Pat_J = TearOff.CodDeprec_Pat
                End If
                Return _CodDeprec_Pat_J
            End Get
        End Property
        Public ReadOnly Property TempoMinLoc_Pat() As JoinCondition
            Get
                If _TempoMinLoc_Pat_J Is Nothing Then
                    _TempoMinLoc_Pat_J = TearOff.TempoMinLoc_Pat
                End If
                Return _TempoMinLoc_Pat_J
            End Get
        End Property
        Public ReadOnly Property Status_Pat() As JoinCondition
            Get
                If _Status_Pat_J Is Nothing Then
                    _Status_Pat_J = TearOff.Status_Pat
                End If
                Return _Status_Pat_J
            End Get
        End Property
        Public ReadOnly Property Anexos_Pat() As JoinCondition
            Get
                If _Anexos_Pat_J Is Nothing Then
                    _Anexos_Pat_J = TearOff.Anexos_Pat
                End If
                Return _Anexos_Pat_J
            End Get
        End Property
        ''' <summary>
        ''' After the first read this returns the cached object, even if another caller has since
        ''' added conditions under other keys.
        ''' </summary>
        Public ReadOnly Property UsrFurt_Pat() As JoinCondition
            Get
                If _UsrFurt_Pat_J Is Nothing Then
                    _UsrFurt_Pat_J = TearOff.UsrFurt_Pat
                End If
                Return _UsrFurt_Pat_J
            End Get
        End Property
        Public ReadOnly Property DataCadFurt_Pat() As JoinCondition
            Get
                If _DataCadFurt_Pat_J Is Nothing Then
                    _DataCadFurt_Pat_J = TearOff.DataCadFurt_Pat
                End If
                Return _DataCadFurt_Pat_J
            End Get
        End Property
        Public ReadOnly Property ObsFurt_Pat() As JoinCondition
            Get
                If _ObsFurt_Pat_J Is Nothing Then
                    _ObsFurt_Pat_J = TearOff.ObsFurt_Pat
                End If
                Return _ObsFurt_Pat_J
            End Get
        End Property
        Public ReadOnly Property CodMarca_Pat() As JoinCondition
            Get
                If _CodMarca_Pat_J Is Nothing Then
                    _CodMarca_Pat_J = TearOff.CodMarca_Pat
                End If
                Return _CodMarca_Pat_J
            End Get
        End Property
        Public ReadOnly Property CapDep_Pat() As JoinCondition
            Get
                If _CapDep_Pat_J Is Nothing Then
                    _CapDep_Pat_J = TearOff.CapDep_Pat
                End If
                Return _CapDep_Pat_J
            End Get
        End Property
        Public ReadOnly Property DataVenda_Pat() As JoinCondition
            Get
                If _DataVenda_Pat_J Is Nothing Then
                    _DataVenda_Pat_J = TearOff.DataVenda_Pat
                End If
                Return _DataVenda_Pat_J
            End Get
        End Property
        ''' <summary>
        ''' Same caching; a fresh condition is fetched only while the field is Nothing.
        ''' </summary>
        Public ReadOnly Property DataDescarte_Pat() As JoinCondition
            Get
                If _DataDescarte_Pat_J Is Nothing Then
                    _DataDescarte_Pat_J = TearOff.DataDescarte_Pat
                End If
                Return _DataDescarte_Pat_J
            End Get
        End Property
        Public ReadOnly Property UsrVenda_Pat() As JoinCondition
            Get
                If _UsrVenda_Pat_J Is Nothing Then
                    _UsrVenda_Pat_J = TearOff.UsrVenda_Pat
                End If
                Return _UsrVenda_Pat_J
            End Get
        End Property
        Public ReadOnly Property UsrDescarte_Pat() As JoinCondition
            Get
                If _UsrDescarte_Pat_J Is Nothing Then
                    _UsrDescarte_Pat_J = TearOff.UsrDescarte_Pat
                End If
                Return _UsrDescarte_Pat_J
            End Get
        End Property
        Public ReadOnly Property CodLocArm_Pat() As JoinCondition
            Get
                If _CodLocArm_Pat_J Is Nothing Then
                    _CodLocArm_Pat_J = TearOff.CodLocArm_Pat
                End If
                Return _CodLocArm_Pat_J
            End Get
        End Property
        Public ReadOnly Property Complemento_Pat() As JoinCondition
            Get
                If _Complemento_Pat_J Is Nothing Then
                    _Complemento_Pat_J = TearOff.Complemento_Pat
                End If
                Return _Complemento_Pat_J
            End Get
        End Property
        Public ReadOnly Property CodEstCons_Pat() As JoinCondition
            Get
                If _CodEstCons_Pat_J Is Nothing Then
                    _CodEstCons_Pat_J = TearOff.CodEstCons_Pat
                End If
                Return _CodEstCons_Pat_J
            End Get
        End Property
        Public ReadOnly Property ValPrecoUnit_Pat() As JoinCondition
            Get
                If _ValPrecoUnit_Pat_J Is Nothing Then
                    _ValPrecoUnit_Pat_J = TearOff.ValPrecoUnit_Pat
                End If
                Return _ValPrecoUnit_Pat_J
            End Get
        End Property
        Public ReadOnly Property CapFinal_Pat() As JoinCondition
            Get
                If _CapFinal_Pat_J Is Nothing Then
                    _CapFinal_Pat_J = TearOff.CapFinal_Pat
                End If
                Return _CapFinal_Pat_J
            End Get
        End Property
        ''' <summary>
        ''' The property name keeps the lowercase "_pat" suffix of its field and tear-off member,
        ''' and all three must match.
        ''' </summary>
        Public ReadOnly Property IndUtilizacaoBem_pat() As JoinCondition
            Get
                If _IndUtilizacaoBem_pat_J Is Nothing Then
                    _IndUtilizacaoBem_pat_J = TearOff.IndUtilizacaoBem_pat
                End If
                Return _IndUtilizacaoBem_pat_J
            End Get
        End Property
        Public ReadOnly Property PrecoLocImprodutivo_Pat() As JoinCondition
            Get
                If _PrecoLocImprodutivo_Pat_J Is Nothing Then
                    _PrecoLocImprodutivo_Pat_J = TearOff.PrecoLocImprodutivo_Pat
                End If
                Return _PrecoLocImprodutivo_Pat_J
            End Get
        End Property
        Public ReadOnly Property NumVen_Pat() As JoinCondition
            Get
                If _NumVen_Pat_J Is Nothing Then
                    _NumVen_Pat_J = TearOff.NumVen_Pat
                End If
                Return _NumVen_Pat_J
            End Get
        End Property
        Public ReadOnly Property ValorVen_Pat() As JoinCondition
            Get
                If _ValorVen_Pat_J Is Nothing Then
                    _ValorVen_Pat_J = TearOff.ValorVen_Pat
                End If
                Return _ValorVen_Pat_J
            End Get
        End Property
        Public ReadOnly Property DataAlt_Pat() As JoinCondition
            Get
                If _DataAlt_Pat_J Is Nothing Then
                    _DataAlt_Pat_J = TearOff.DataAlt_Pat
                End If
                Return _DataAlt_Pat_J
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Pat() As JoinCondition
            Get
                If _UsrAlt_Pat_J Is Nothing Then
                    _UsrAlt_Pat_J = TearOff.UsrAlt_Pat
                End If
                Return _UsrAlt_Pat_J
            End Get
        End Property
        ''' <summary>
        ''' The value is cached from TearOff.AprovDesap_Pat and is reset together with the other
        ''' fields by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property AprovDesap_Pat() As JoinCondition
            Get
                If _AprovDesap_Pat_J Is Nothing Then
                    _AprovDesap_Pat_J = TearOff.AprovDesap_Pat
                End If
                Return _AprovDesap_Pat_J
            End Get
        End Property
        Public ReadOnly Property DataAprov_Pat() As JoinCondition
            Get
                If _DataAprov_Pat_J Is Nothing Then
                    _DataAprov_Pat_J = TearOff.DataAprov_Pat
                End If
                Return _DataAprov_Pat_J
            End Get
        End Property
        Public ReadOnly Property UsrAprov_Pat() As JoinCondition
            Get
                If _UsrAprov_Pat_J Is Nothing Then
                    _UsrAprov_Pat_J = TearOff.UsrAprov_Pat
                End If
                Return _UsrAprov_Pat_J
            End Get
        End Property
        Public ReadOnly Property Peso_Pat() As JoinCondition
            Get
                If _Peso_Pat_J Is Nothing Then
                    _Peso_Pat_J = TearOff.Peso_Pat
                End If
                Return _Peso_Pat_J
            End Get
        End Property
        Public ReadOnly Property Altura_Pat() As JoinCondition
            Get
                If _Altura_Pat_J Is Nothing Then
                    _Altura_Pat_J = TearOff.Altura_Pat
                End If
                Return _Altura_Pat_J
            End Get
        End Property
        Public ReadOnly Property Largura_Pat() As JoinCondition
            Get
                If _Largura_Pat_J Is Nothing Then
                    _Largura_Pat_J = TearOff.Largura_Pat
                End If
                Return _Largura_Pat_J
            End Get
        End Property
        ''' <summary>
        ''' Same cached get-or-create; repeated reads return one object and add nothing more to the
        ''' collection.
        ''' </summary>
        Public ReadOnly Property Depreciar_Pat() As JoinCondition
            Get
                If _Depreciar_Pat_J Is Nothing Then
                    _Depreciar_Pat_J = TearOff.Depreciar_Pat
                End If
                Return _Depreciar_Pat_J
            End Get
        End Property
        Public ReadOnly Property NumMscPlc_Pat() As JoinCondition
            Get
                If _NumMscPlc_Pat_J Is Nothing Then
                    _NumMscPlc_Pat_J = TearOff.NumMscPlc_Pat
                End If
                Return _NumMscPlc_Pat_J
            End Get
        End Property
        Public ReadOnly Property AnoPlc_Pat() As JoinCondition
            Get
                If _AnoPlc_Pat_J Is Nothing Then
                    _AnoPlc_Pat_J = TearOff.AnoPlc_Pat
                End If
                Return _AnoPlc_Pat_J
            End Get
        End Property
        Public ReadOnly Property ContaPlc_Pat() As JoinCondition
            Get
                If _ContaPlc_Pat_J Is Nothing Then
                    _ContaPlc_Pat_J = TearOff.ContaPlc_Pat
                End If
                Return _ContaPlc_Pat_J
            End Get
        End Property
        ''' <summary>
        ''' This is the last cached column; its field is the final one reset in ClearJoinConditions,
        ''' and any new column needs a field, a reset line and a property like this.
        ''' </summary>
        Public ReadOnly Property ItemEssencial_pat() As JoinCondition
            Get
                If _ItemEssencial_pat_J Is Nothing Then
                    _ItemEssencial_pat_J = TearOff.ItemEssencial_pat
                End If
                Return _ItemEssencial_pat_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter whose JoinConditions collection each property both searches and
            ''' adds to; it is shared with the JoinClause that built this tear-off.
            ''' </summary>
            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Get-or-create under the literal key "Num_Pat". The first read creates a condition
            ''' and adds it to the collection; any later read finds the key and returns that same
            ''' stored object.
            ''' </summary>
            Public ReadOnly Property Num_Pat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key check stops a second condition from being added for the same column
                    ' when the JoinClause cache has been reset by ClearJoinConditions but the key
                    ' has somehow returned to the collection.
                    If Me._clause.JoinConditions.ContainsKey("Num_Pat") Then
                        where = Me._clause.JoinConditions("Num_Pat")
                    Else
                        ' A new condition always uses Operand.Equal and the table name
                        ' "Patrimonio". A different comparison can only come from AddJoinCondition
                        ' creating the key first.
                        where = New JoinCondition("Num_Pat", Parameters.Num_Pat, "", WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        ' The condition is registered before it is returned, so the join already
                        ' includes it even if the caller does nothing more with it.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create for key "Empresa_Pat"; it returns whatever is stored under that
            ''' key, whichever path created it.
            ''' </summary>
            Public ReadOnly Property Empresa_Pat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Empresa_Pat") Then
                        where = Me._clause.JoinConditions("Empresa_Pat")
                    Else
                        where = New JoinCondition("Empresa_Pat", Parameters.Empresa_Pat, "", WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create for key "Obra_Pat", with Equal and "Patrimonio" applied only when
            ''' the key is absent.
            ''' </summary>
            Public ReadOnly Property Obra_Pat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_Pat") Then
                        where = Me._clause.JoinConditions("Obra_Pat")
                    Else
                        where = New JoinCondition("Obra_Pat", Parameters.Obra_Pat, "", WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create for key "NumProc_Pat"; a repeated read adds nothing.
            ''' </summary>
            Public ReadOnly Property NumProc_Pat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumProc_Pat") Then
                        where = Me._clause.JoinConditions("NumProc_Pat")
                    Else
                        where = New JoinCondition("NumProc_Pat", Parameters.NumProc_Pat, "", WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create for key "CodIns_Pat"; the literal key must equal the name passed
            ''' to the constructor.
            ''' </summary>
            Public ReadOnly Property CodIns_Pat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodIns_Pat") Then
                        where = Me._clause.JoinConditions("CodIns_Pat")
                    Else
                        where = New JoinCondition("CodIns_Pat", Parameters.CodIns_Pat, "", WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create for key "CodPat_Pat", backed by the shared JoinConditions
            ''' collection.
            ''' </summary>
            Public ReadOnly Property CodPat_Pat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodPat_Pat") Then
                        where = Me._clause.JoinConditions("CodPat_Pat")
                    Else
                        where = New JoinCondition("CodPat_Pat", Parameters.CodPat_Pat, "", WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create for key "DataAquis_Pat"; once created, the condition persists
            ''' until the collection is cleared.
            ''' </summary>
            Public ReadOnly Property DataAquis_Pat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAquis_Pat") Then
                        where = Me._clause.JoinConditions("DataAquis_Pat")
                    Else
                        where = New JoinCondition("DataAquis_Pat", Parameters.DataAquis_Pat, "", WhereParameter.Operand.Equal, False, Nothing, "Patrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

        End Class
    End Class

#End Region

End Class
