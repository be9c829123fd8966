' Builds per-column query pieces for the _Ferias entity in two forms: aggregate parameters added
' to the owning entity's query, and join conditions kept on a single JoinParameter. In
' TearOffAggregateParameter, every property read pairs a column-name literal with the matching
' Parameters entry, registers the resulting AggregateParameter on the query reached through
' _clause and _entity, and hands it back. JoinClause wraps one JoinParameter, and its column
' properties ask a lazily created TearOffJoinParameter for a condition once and then serve that
' object from a private *_J field. AddJoinCondition turns a parameter name, optionally prefixed by
' another clause's alias, into a dictionary key and reuses any condition already stored under that
' key. ClearJoinConditions empties the dictionary and every *_J field together, which is what lets
' the column properties fetch fresh conditions afterwards.
Option Explicit On
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _Ferias
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class AggregateClause

#Region "TearOFF's"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each read of this property creates a new AggregateParameter and registers it on the
            ''' entity's query before returning it. The result is not cached, so reading the
            ''' property twice adds two parameters. Read it once and keep the returned object in a
            ''' variable when it has to be configured further. The other properties in this class
            ''' follow the same pattern.
            ''' </summary>
            Public ReadOnly Property FeriasConvencao_Fer() As AggregateParameter
                Get
                    ' The name string, the property name and the Parameters member are kept
                    ' identical. If they drift apart, one column's name would be paired with
                    ' another column's parameter.
                    Dim where As AggregateParameter = New AggregateParameter("FeriasConvencao_Fer", Parameters.FeriasConvencao_Fer)
                    ' Registration happens here, inside a getter. Merely touching the property,
                    ' even in a debugger watch, changes the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIniFerias_Fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataIniFerias_Fer", Parameters.DataIniFerias_Fer)
                    ' If _clause, its _entity or that entity's Query is Nothing, this call throws
                    ' after the AggregateParameter above has been built. Nothing is registered in
                    ' that case, and the new object is lost because the caller never receives it.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFimFerias_Fer() As AggregateParameter
                Get
                    ' Example: reading DataIniFerias_Fer and then DataFimFerias_Fer registers two
                    ' independent parameters, one per column, each paired with its own Parameters
                    ' entry. Nothing in these getters relates one of them to the other.
                    Dim where As AggregateParameter = New AggregateParameter("DataFimFerias_Fer", Parameters.DataFimFerias_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCargo_Fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodCargo_Fer", Parameters.CodCargo_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFunc_Fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumFunc_Fer", Parameters.NumFunc_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDep_Fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodDep_Fer", Parameters.CodDep_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MediasHoraExtraSeparada_Fer() As AggregateParameter
                Get
                    ' The literal and the Parameters member must match letter for letter for this
                    ' long name as well. A typo in the literal alone still compiles, since nothing
                    ' here checks the string against the member name.
                    Dim where As AggregateParameter = New AggregateParameter("MediasHoraExtraSeparada_Fer", Parameters.MediasHoraExtraSeparada_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_Fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Observacao_Fer", Parameters.Observacao_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasLicRemunerada_Fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeDiasLicRemunerada_Fer", Parameters.QtdeDiasLicRemunerada_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The string keeps the lower-case "_fer" suffix exactly. VB ignores case in the
            ''' Parameters member name but not in the string literal, so change the two only
            ''' together.
            ''' </summary>
            Public ReadOnly Property QtdeDiasNConsiderados_fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeDiasNConsiderados_fer", Parameters.QtdeDiasNConsiderados_fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AbonoDasFaltas_fer() As AggregateParameter
                Get
                    ' AbonoDasFaltas_fer and DobroParcial_fer share the lower-case suffix, so the
                    ' case rule stated for QtdeDiasNConsiderados_fer holds for their literals too.
                    Dim where As AggregateParameter = New AggregateParameter("AbonoDasFaltas_fer", Parameters.AbonoDasFaltas_fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DobroParcial_fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DobroParcial_fer", Parameters.DobroParcial_fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalculoUmTerco_Fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CalculoUmTerco_Fer", Parameters.CalculoUmTerco_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFerSemUmTerco_Fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumFerSemUmTerco_Fer", Parameters.NumFerSemUmTerco_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RemuneracaoUmTerco_Fer() As AggregateParameter
                Get
                    ' Parameters.RemuneracaoUmTerco_Fer is read anew each time this getter runs,
                    ' so the AggregateParameter is built from whatever that member returns at the
                    ' moment of the read.
                    Dim where As AggregateParameter = New AggregateParameter("RemuneracaoUmTerco_Fer", Parameters.RemuneracaoUmTerco_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseBrutaIRRF_Fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BaseBrutaIRRF_Fer", Parameters.BaseBrutaIRRF_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlrDedIRRFPensao_Fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlrDedIRRFPensao_Fer", Parameters.VlrDedIRRFPensao_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlrDedIRRFDependente_Fer() As AggregateParameter
                Get
                    ' The entity is reached through _clause at the time of the read, so the
                    ' parameter goes to the query of the entity that owns this clause.
                    Dim where As AggregateParameter = New AggregateParameter("VlrDedIRRFDependente_Fer", Parameters.VlrDedIRRFDependente_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndicaCalculoIRRF_Fer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndicaCalculoIRRF_Fer", Parameters.IndicaCalculoIRRF_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_Fer() As AggregateParameter
                Get
                    ' Each getter in this class is written out on its own. A new column needs its
                    ' own copy of this shape, with the name literal, the Parameters member and the
                    ' registration call all present.
                    Dim where As AggregateParameter = New AggregateParameter("DataPrevistaPgto_Fer", Parameters.DataPrevistaPgto_Fer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class


#End Region

    End Class

    <ComVisible(False)>
    Partial Public Class JoinClause
        ''' <summary>
        ''' JoinClause is a thin wrapper over one JoinParameter, and every member below reads or
        ''' changes that object. Two JoinClause instances built on the same JoinParameter therefore
        ''' share conditions and result columns.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            ' Nothing else is set up here. The tear-off and every per-column *_J field start as
            ' Nothing and are filled only when first read.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is created on first access and then reused for the life of this JoinClause.
        ''' It is built over the same JoinParameter, so work done through it lands in the same join.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' Creation is lazy, so a JoinClause that never uses per-column conditions never
                ' builds the tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                ' Every later read returns this same instance for as long as the JoinClause lives.
                ' ClearJoinConditions does not reset it, so a cleared join keeps using the same
                ' tear-off object.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column is added to the result taken from the joined table, not from the base entity.
        ''' Passing the same name twice is handled by JoinParameter, not here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' ColumnName is passed through unchecked, so an empty or Nothing name reaches
            ' JoinParameter exactly as given.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' This clears only the result columns taken from the joined table. Join conditions stay in
        ''' place; ClearJoinConditions removes those.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' Neither the *_J fields nor the tear-off are affected, so the column properties keep
            ' returning the same conditions after this call.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' This is available only to derived classes. It empties the whole condition dictionary,
        ''' and also sets the cached *_J fields below back to Nothing, so the column properties
        ''' go through the tear-off again and register new conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Only the dictionary contents and the cached references are dropped. _tearOff is left
            ' as it is, so the next column read goes back to that same tear-off.
            _joinparameter.JoinConditions.Clear()
            ' Every *_J field declared below needs a reset line in this list. A field left out
            ' would keep returning its old condition after the dictionary has been emptied, even
            ' though JoinConditions no longer holds that condition.
            _Empresa_Fer_J = Nothing
            _Obra_Fer_J = Nothing
            _DataInicio_Fer_J = Nothing
            _DataTermino_Fer_J = Nothing
            _Valor_Fer_J = Nothing
            _ValAbono_Fer_J = Nothing
            _ValAbonoParc_Fer_J = Nothing
            _ValIrrf_Fer_J = Nothing
            _ValInss_Fer_J = Nothing
            _ValAdiantamento_Fer_J = Nothing
            _ValAdiantDecTer_Fer_J = Nothing
            _ValAdicional_Fer_J = Nothing
            _ValSalBase_Fer_J = Nothing
            _PorcIrrf_Fer_J = Nothing
            _PorcInss_Fer_J = Nothing
            _QtdeDias_Fer_J = Nothing
            _QtdeFaltas_Fer_J = Nothing
            _FeriasDefinit_Fer_J = Nothing
            _ValTotalDesc_Fer_J = Nothing
            _ValAssiduidade_Fer_J = Nothing
            _ValFerDobro_Fer_J = Nothing
            _ValAbonoDobro_Fer_J = Nothing
            _ValMedias_Fer_J = Nothing
            _QtdeDiasCol_Fer_J = Nothing
            _MediaHoraExtra_Fer_J = Nothing
            _ValGratificacao_Fer_J = Nothing
            _ValLicencaRemun_Fer_J = Nothing
            _DataPgto_Fer_J = Nothing
            _UsrCad_Fer_J = Nothing
            _DataCad_Fer_J = Nothing
            _NumFer_Fer_J = Nothing
            _NumCapRH_Fer_J = Nothing
            _DataAnoAq_Fer_J = Nothing
            _Coletiva_Fer_J = Nothing
            _NumProc_Fer_J = Nothing
            _DescVerbaFixa_Fer_J = Nothing
            _CalcDsrHxAdicNot_Fer_J = Nothing
            _CalcSobPerAquisitivo_Fer_J = Nothing
            _EmpresaProc_Fer_J = Nothing
            _ObraProc_Fer_J = Nothing
            _ValTribFgtsD_Fer_J = Nothing
            _ValFgtsD_Fer_J = Nothing
            _LicencaRemunerada_Fer_J = Nothing
            _CAP_Fer_J = Nothing
            _ValTribIrrf_Fer_J = Nothing
            _AbonoAntesDepois_Fer_J = Nothing
            _QtdeDiasAbono_Fer_J = Nothing
            _AvosInteiroFracionado_Fer_J = Nothing
            ' The twenty resets from here to the end cover the same columns, in the same order, as
            ' the properties of TearOffAggregateParameter.
            _FeriasConvencao_Fer_J = Nothing
            _DataIniFerias_Fer_J = Nothing
            _DataFimFerias_Fer_J = Nothing
            _CodCargo_Fer_J = Nothing
            _NumFunc_Fer_J = Nothing
            _CodDep_Fer_J = Nothing
            _MediasHoraExtraSeparada_Fer_J = Nothing
            _Observacao_Fer_J = Nothing
            _QtdeDiasLicRemunerada_Fer_J = Nothing
            _QtdeDiasNConsiderados_fer_J = Nothing
            _AbonoDasFaltas_fer_J = Nothing
            _DobroParcial_fer_J = Nothing
            _CalculoUmTerco_Fer_J = Nothing
            _NumFerSemUmTerco_Fer_J = Nothing
            _RemuneracaoUmTerco_Fer_J = Nothing
            _BaseBrutaIRRF_Fer_J = Nothing
            _VlrDedIRRFPensao_Fer_J = Nothing
            _VlrDedIRRFDependente_Fer_J = Nothing
            _IndicaCalculoIRRF_Fer_J = Nothing
            ' After this line, none of this clause's *_J fields refers to a condition created
            ' before the clear. References that callers stored themselves are not touched.
            _DataPrevistaPgto_Fer_J = Nothing
        End Sub


        ''' <summary>
        ''' Returns the join condition for a column, creating and registering it on first use. A
        ''' later call that resolves to the same key returns the first condition unchanged,
        ''' including the ColumnParameter it was created with.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' param is assigned on both branches below before the Return. It can reach the Return
            ' as Nothing only if the dictionary itself holds Nothing under the key, because CType
            ' of Nothing yields Nothing.
            Dim param As JoinCondition
            ' column serves as the dictionary key and also as the first argument of a new
            ' JoinCondition. Later lookups must therefore reproduce its exact text, brackets and
            ' alias included.
            Dim column As String
            ' The key is derived from the parameter name with every "@" removed, not only a
            ' leading one. Without a source clause the key is the bare name, for example
            ' "@Obra_Fer" becomes "Obra_Fer". With a source clause whose JoinedAlias is "F", the
            ' key is "[F].[Obra_Fer]". Because the alias is part of the key, the same column
            ' joined from two differently aliased clauses yields two separate conditions. A
            ' ColumnParameter of Nothing throws NullReferenceException here.
            If (FromJoinClause Is Nothing) Then column = ColumnParameter.Name.Replace("@", "") Else column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            ' The lookup makes the method idempotent per key, so calling it repeatedly does not
            ' stack duplicate conditions on the join.
            If _joinparameter.JoinConditions.ContainsKey(column) Then
                ' The Operand argument is ignored on this path. Example: a first call with
                ' "@Obra_Fer" and Equal creates the condition; a second call with the same
                ' parameter and a different Operand lands here and returns the Equal condition.
                ' CType throws InvalidCastException if the stored entry is not a JoinCondition.
                param = CType(_joinparameter.JoinConditions(column), JoinCondition)
            Else
                ' Only the key, ColumnParameter and Operand come from the caller. The empty
                ' string, False and the two Nothing arguments are the same for every condition
                ' created here.
                param = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registration goes through JoinParameter instead of writing to JoinConditions
                ' directly. The ContainsKey test above finds this condition on a later call only
                ' if JoinParameter stores it under this same column string.
                _joinparameter.AddJoinCondition(param)
            End If

            Return param
        End Function

        ''' <summary>
        ''' Each column property below caches the first condition obtained from the tear-off in its
        ''' own *_J field. Every later read on this JoinClause returns that same object, so settings
        ''' made on it persist between reads.
        ''' </summary>
        Public ReadOnly Property Empresa_Fer() As JoinCondition
            Get
                ' The test is for Nothing only. If the tear-off ever returns Nothing, the next
                ' read asks the tear-off again instead of caching the empty result.
                If _Empresa_Fer_J Is Nothing Then
                    ' Trace of a first read: TearOff creates the tear-off if it does not exist
                    ' yet, its Empresa_Fer supplies a condition, and that condition is stored
                    ' here. The second read skips both steps and returns the stored object.
                    _Empresa_Fer_J = Me.TearOff.Empresa_Fer
                End If
                Return _Empresa_Fer_J
            End Get
        End Property

        Public ReadOnly Property Obra_Fer() As JoinCondition
            Get
                If _Obra_Fer_J Is Nothing Then
                    ' After ClearJoinConditions this field is Nothing again, so the next read
                    ' calls the tear-off once more and caches whatever it returns at that point.
                    _Obra_Fer_J = Me.TearOff.Obra_Fer
                End If
                Return _Obra_Fer_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_Fer() As JoinCondition
            Get
                If _DataInicio_Fer_J Is Nothing Then
                    ' The cache belongs to this JoinClause instance. Two JoinClause objects over
                    ' the same JoinParameter each keep their own field and their own tear-off, so
                    ' each one asks its tear-off on its own first read.
                    _DataInicio_Fer_J = Me.TearOff.DataInicio_Fer
                End If
                Return _DataInicio_Fer_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_Fer() As JoinCondition
            Get
                If _DataTermino_Fer_J Is Nothing Then
                    ' AddJoinCondition never fills this field, even for the same column. Only this
                    ' getter writes it, apart from the reset in ClearJoinConditions.
                    _DataTermino_Fer_J = Me.TearOff.DataTermino_Fer
                End If
                Return _DataTermino_Fer_J
            End Get
        End Property

        Public ReadOnly Property Valor_Fer() As JoinCondition
            Get
                If _Valor_Fer_J Is Nothing Then
                    _Valor_Fer_J = Me.TearOff.Valor_Fer
                End If
                Return _Valor_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValAbono_Fer() As JoinCondition
            Get
                If _ValAbono_Fer_J Is Nothing Then
                    ' With only a getter, outside code can configure the returned condition but
                    ' cannot replace the cached object with another one.
                    _ValAbono_Fer_J = Me.TearOff.ValAbono_Fer
                End If
                Return _ValAbono_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValAbonoParc_Fer() As JoinCondition
            Get
                If _ValAbonoParc_Fer_J Is Nothing Then
                    _ValAbonoParc_Fer_J = Me.TearOff.ValAbonoParc_Fer
                End If
                Return _ValAbonoParc_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValIrrf_Fer() As JoinCondition
            Get
                If _ValIrrf_Fer_J Is Nothing Then
                    _ValIrrf_Fer_J = Me.TearOff.ValIrrf_Fer
                End If
                Return _ValIrrf_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValInss_Fer() As JoinCondition
            Get
                If _ValInss_Fer_J Is Nothing Then
                    _ValInss_Fer_J = Me.TearOff.ValInss_Fer
                End If
                Return _ValInss_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValAdiantamento_Fer() As JoinCondition
            Get
                If _ValAdiantamento_Fer_J Is Nothing Then
                    ' Reading the property always triggers the tear-off call when the field is
                    ' empty. Callers cannot check for a cached condition without also fetching
                    ' one.
                    _ValAdiantamento_Fer_J = Me.TearOff.ValAdiantamento_Fer
                End If
                Return _ValAdiantamento_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValAdiantDecTer_Fer() As JoinCondition
            Get
                If _ValAdiantDecTer_Fer_J Is Nothing Then
                    _ValAdiantDecTer_Fer_J = Me.TearOff.ValAdiantDecTer_Fer
                End If
                Return _ValAdiantDecTer_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValAdicional_Fer() As JoinCondition
            Get
                If _ValAdicional_Fer_J Is Nothing Then
                    _ValAdicional_Fer_J = Me.TearOff.ValAdicional_Fer
                End If
                Return _ValAdicional_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValSalBase_Fer() As JoinCondition
            Get
                If _ValSalBase_Fer_J Is Nothing Then
                    _ValSalBase_Fer_J = Me.TearOff.ValSalBase_Fer
                End If
                Return _ValSalBase_Fer_J
            End Get
        End Property

        Public ReadOnly Property PorcIrrf_Fer() As JoinCondition
            Get
                If _PorcIrrf_Fer_J Is Nothing Then
                    _PorcIrrf_Fer_J = Me.TearOff.PorcIrrf_Fer
                End If
                Return _PorcIrrf_Fer_J
            End Get
        End Property

        Public ReadOnly Property PorcInss_Fer() As JoinCondition
            Get
                If _PorcInss_Fer_J Is Nothing Then
                    _PorcInss_Fer_J = Me.TearOff.PorcInss_Fer
                End If
                Return _PorcInss_Fer_J
            End Get
        End Property

        Public ReadOnly Property QtdeDias_Fer() As JoinCondition
            Get
                If _QtdeDias_Fer_J Is Nothing Then
                    ' Every column getter repeats this test-then-fetch sequence with its own
                    ' field. When copying one to add a column, change both the field name and the
                    ' tear-off member, or two columns would share a cache.
                    _QtdeDias_Fer_J = Me.TearOff.QtdeDias_Fer
                End If
                Return _QtdeDias_Fer_J
            End Get
        End Property

        Public ReadOnly Property QtdeFaltas_Fer() As JoinCondition
            Get
                If _QtdeFaltas_Fer_J Is Nothing Then
                    _QtdeFaltas_Fer_J = Me.TearOff.QtdeFaltas_Fer
                End If
                Return _QtdeFaltas_Fer_J
            End Get
        End Property

        Public ReadOnly Property FeriasDefinit_Fer() As JoinCondition
            Get
                If _FeriasDefinit_Fer_J Is Nothing Then
                    _FeriasDefinit_Fer_J = Me.TearOff.FeriasDefinit_Fer
                End If
                Return _FeriasDefinit_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValTotalDesc_Fer() As JoinCondition
            Get
                If _ValTotalDesc_Fer_J Is Nothing Then
                    ' The only way to invalidate this cache is ClearJoinConditions, and only
                    ' derived classes can call it. Outside code therefore sees one condition per
                    ' column for the whole life of the clause.
                    _ValTotalDesc_Fer_J = Me.TearOff.ValTotalDesc_Fer
                End If
                Return _ValTotalDesc_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValAssiduidade_Fer() As JoinCondition
            Get
                If _ValAssiduidade_Fer_J Is Nothing Then
                    _ValAssiduidade_Fer_J = Me.TearOff.ValAssiduidade_Fer
                End If
                Return _ValAssiduidade_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValFerDobro_Fer() As JoinCondition
            Get
                If _ValFerDobro_Fer_J Is Nothing Then
                    _ValFerDobro_Fer_J = Me.TearOff.ValFerDobro_Fer
                End If
                Return _ValFerDobro_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValAbonoDobro_Fer() As JoinCondition
            Get
                If _ValAbonoDobro_Fer_J Is Nothing Then
                    _ValAbonoDobro_Fer_J = Me.TearOff.ValAbonoDobro_Fer
                End If
                Return _ValAbonoDobro_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValMedias_Fer() As JoinCondition
            Get
                If _ValMedias_Fer_J Is Nothing Then
                    _ValMedias_Fer_J = Me.TearOff.ValMedias_Fer
                End If
                Return _ValMedias_Fer_J
            End Get
        End Property

        Public ReadOnly Property QtdeDiasCol_Fer() As JoinCondition
            Get
                If _QtdeDiasCol_Fer_J Is Nothing Then
                    _QtdeDiasCol_Fer_J = Me.TearOff.QtdeDiasCol_Fer
                End If
                Return _QtdeDiasCol_Fer_J
            End Get
        End Property

        Public ReadOnly Property MediaHoraExtra_Fer() As JoinCondition
            Get
                If _MediaHoraExtra_Fer_J Is Nothing Then
                    _MediaHoraExtra_Fer_J = Me.TearOff.MediaHoraExtra_Fer
                End If
                Return _MediaHoraExtra_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValGratificacao_Fer() As JoinCondition
            Get
                If _ValGratificacao_Fer_J Is Nothing Then
                    _ValGratificacao_Fer_J = Me.TearOff.ValGratificacao_Fer
                End If
                Return _ValGratificacao_Fer_J
            End Get
        End Property

        Public ReadOnly Property ValLicencaRemun_Fer() As JoinCondition
            Get
                If _ValLicencaRemun_Fer_J Is Nothing Then
                    _ValLicencaRemun_Fer_J = Me.TearOff.ValLicencaRemun_Fer
                End If
                Return _ValLicencaRemun_Fer_J
            End Get
        End Property

        Public ReadOnly Property DataPgto_Fer() As JoinCondition
            Get
                If _DataPgto_Fer_J Is Nothing Then
                    _DataPgto_Fer_J = Me.TearOff.DataPgto_Fer
                End If
                Return _DataPgto_Fer_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_Fer() As JoinCondition
            Get
                If _UsrCad_Fer_J Is Nothing Then
                    ' Reading UsrCad_Fer and then DataCad_Fer fills two separate fields, one per
                    ' column. The two hold the same object only if the tear-off returns the same
                    ' one for both.
                    _UsrCad_Fer_J = Me.TearOff.UsrCad_Fer
                End If
                Return _UsrCad_Fer_J
            End Get
        End Property

        Public ReadOnly Property DataCad_Fer() As JoinCondition
            Get
                If _DataCad_Fer_J Is Nothing Then
                    _DataCad_Fer_J = Me.TearOff.DataCad_Fer
                End If
                Return _DataCad_Fer_J
            End Get
        End Property

        Public ReadOnly Property NumFer_Fer() As JoinCondition
            Get
                If _NumFer_Fer_J Is Nothing Then
                    ' The test compares against Nothing only. A cached condition whose settings a
                    ' caller later changed is still returned exactly as it now is.
                    _NumFer_Fer_J = Me.TearOff.NumFer_Fer
                End If
                Return _NumFer_Fer_J
            End Get
        End Property

        Public ReadOnly Property NumCapRH_Fer() As JoinCondition
            Get
                If _NumCapRH_Fer_J Is Nothing Then
                    _NumCapRH_Fer_J = Me.TearOff.NumCapRH_Fer
                End If
                Return _NumCapRH_Fer_J
            End Get
        End Property

        Public ReadOnly Property DataAnoAq_Fer() As JoinCondition
            Get
                If _DataAnoAq_Fer_J Is Nothing Then
                    _DataAnoAq_Fer_J = Me.TearOff.DataAnoAq_Fer
                End If
                Return _DataAnoAq_Fer_J
            End Get
        End Property

        Public ReadOnly Property Coletiva_Fer() As JoinCondition
            Get
                If _Coletiva_Fer_J Is Nothing Then
                    _Coletiva_Fer_J = Me.TearOff.Coletiva_Fer
                End If
                Return _Coletiva_Fer_J
            End Get
        End Property

        Public ReadOnly Property NumProc_Fer() As JoinCondition
            Get
                If _NumProc_Fer_J Is Nothing Then
                    _NumProc_Fer_J = Me.TearOff.NumProc_Fer
                End If
                Return _NumProc_Fer_J
            End Get
        End Property

        Public ReadOnly Property DescVerbaFixa_Fer() As JoinCondition
            Get
                If _DescVerbaFixa_Fer_J Is Nothing Then
                    ' The test looks at the field only, not at JoinConditions, so the cached
                    ' condition is returned whether or not the dictionary still holds it.
                    ' ClearJoinConditions keeps the two in step by clearing both at once.
                    _DescVerbaFixa_Fer_J = Me.TearOff.DescVerbaFixa_Fer
                End If
                Return _DescVerbaFixa_Fer_J
            End Get
        End Property

        Public ReadOnly Property CalcDsrHxAdicNot_Fer() As JoinCondition
            Get
                If _CalcDsrHxAdicNot_Fer_J Is Nothing Then
                    _CalcDsrHxAdicNot_Fer_J = Me.TearOff.CalcDsrHxAdicNot_Fer
                End If
                Return _CalcDsrHxAdicNot_Fer_J
            End Get
        End Property

        Public ReadOnly Property CalcSobPerAquisitivo_Fer() As JoinCondition
            Get
                If _CalcSobPerAquisitivo_Fer_J Is Nothing Then
                    _CalcSobPerAquisitivo_Fer_J = Me.TearOff.CalcSobPerAquisitivo_Fer
                End If
                Return _CalcSobPerAquisitivo_Fer_J
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_Fer() As JoinCondition
            Get
                If _EmpresaProc_Fer_J Is Nothing Then
                    ' This is the last cached column property in the class. Like every property
                    ' above it, it relies on its field being reset in ClearJoinConditions.
                    _EmpresaProc_Fer_J = Me.TearOff.EmpresaProc_Fer
                End If
                Return _EmpresaProc_Fer_J
            End Get
        End Property


        ''' <summary>
        ''' This field is the cache behind the matching property above. It starts as Nothing and is
        ''' filled on the first read of that property. Only ClearJoinConditions touches the
        ''' dictionary; it also sets these fields back to Nothing.
        ''' </summary>
        Private _Empresa_Fer_J As JoinCondition = Nothing

        ''' <summary>
        ''' Like every *_J field, this one is Private, so only code of JoinClause itself can assign
        ''' it.
        ''' </summary>
        Private _Obra_Fer_J As JoinCondition = Nothing

        Private _DataInicio_Fer_J As JoinCondition = Nothing

        Private _DataTermino_Fer_J As JoinCondition = Nothing

        Private _Valor_Fer_J As JoinCondition = Nothing

        Private _ValAbono_Fer_J As JoinCondition = Nothing

        Private _ValAbonoParc_Fer_J As JoinCondition = Nothing

        Private _ValIrrf_Fer_J As JoinCondition = Nothing

        Private _ValInss_Fer_J As JoinCondition = Nothing

        Private _ValAdiantamento_Fer_J As JoinCondition = Nothing

        Private _ValAdiantDecTer_Fer_J As JoinCondition = Nothing

        Private _ValAdicional_Fer_J As JoinCondition = Nothing

        Private _ValSalBase_Fer_J As JoinCondition = Nothing

        Private _PorcIrrf_Fer_J As JoinCondition = Nothing

        Private _PorcInss_Fer_J As JoinCondition = Nothing

        Private _QtdeDias_Fer_J As JoinCondition = Nothing

        Private _QtdeFaltas_Fer_J As JoinCondition = Nothing

        Private _FeriasDefinit_Fer_J As JoinCondition = Nothing

        Private _ValTotalDesc_Fer_J As JoinCondition = Nothing

        Private _ValAssiduidade_Fer_J As JoinCondition = Nothing

        Private _ValFerDobro_Fer_J As JoinCondition = Nothing

        Private _ValAbonoDobro_Fer_J As JoinCondition = Nothing

        Private _ValMedias_Fer_J As JoinCondition = Nothing

        Private _QtdeDiasCol_Fer_J As JoinCondition = Nothing

        Private _MediaHoraExtra_Fer_J As JoinCondition = Nothing

        Private _ValGratificacao_Fer_J As JoinCondition = Nothing

        Private _ValLicencaRemun_Fer_J As JoinCondition = Nothing

        Private _DataPgto_Fer_J As JoinCondition = Nothing

        Private _UsrCad_Fer_J As JoinCondition = Nothing

        Private _DataCad_Fer_J As JoinCondition = Nothing

        Private _NumFer_Fer_J As JoinCondition = Nothing

        Private _NumCapRH_Fer_J As JoinCondition = Nothing

        Private _DataAnoAq_Fer_J As JoinCondition = Nothing

        Private _Coletiva_Fer_J As JoinCondition = Nothing

        Private _NumProc_Fer_J As JoinCondition = Nothing

        Private _DescVerbaFixa_Fer_J As JoinCondition = Nothing

        Private _CalcDsrHxAdicNot_Fer_J As JoinCondition = Nothing

        Private _CalcSobPerAquisitivo_Fer_J As JoinCondition = Nothing

        ''' <summary>
        ''' The fields from here to the end are reset by ClearJoinConditions as well, in the same
        ''' order in which they are declared.
        ''' </summary>
        Private _EmpresaProc_Fer_J As JoinCondition = Nothing

        Private _ObraProc_Fer_J As JoinCondition = Nothing

        Private _ValTribFgtsD_Fer_J As JoinCondition = Nothing

        Private _ValFgtsD_Fer_J As JoinCondition = Nothing

        Private _LicencaRemunerada_Fer_J As JoinCondition = Nothing

        Private _CAP_Fer_J As JoinCondition = Nothing

        Private _ValTribIrrf_Fer_J As JoinCondition = Nothing

        Private _AbonoAntesDepois_Fer_J As JoinCondition = Nothing

        Private _QtdeDiasAbono_Fer_J As JoinCondition = Nothing

        Private _AvosInteiroFracionado_Fer_J As JoinCondition = Nothing

        Private _FeriasConvencao_Fer_J As JoinCondition = Nothing

        Private _DataIniFerias_Fer_J As JoinCondition = Nothing

        Private _DataFimFerias_Fer_J As JoinCondition = Nothing

        Private _CodCargo_Fer_J As JoinCondition = Nothing

        Private _NumFunc_Fer_J As JoinCondition = Nothing

        Private _CodDep_Fer_J As JoinCondition = Nothing

        Private _MediasHoraExtraSeparada_Fer_J As JoinCondition = Nothing

        Private _Observacao_Fer_J As JoinCondition = Nothing

        Private _QtdeDiasLicRemunerada_Fer_J As JoinCondition = Nothing

        ''' <summary>
        ''' The lower-case _fer in this field name is only spelling. VB identifiers ignore case, so
        ''' the reset line in ClearJoinConditions refers to this same field however it is cased.
        ''' </summary>
        Private _QtdeDiasNConsiderados_fer_J As JoinCondition = Nothing

        Private _AbonoDasFaltas_fer_J As JoinCondition = Nothing

        Private _DobroParcial_fer_J As JoinCondition = Nothing

        Private _CalculoUmTerco_Fer_J As JoinCondition = Nothing

        Private _NumFerSemUmTerco_Fer_J As JoinCondition = Nothing

        Private _RemuneracaoUmTerco_Fer_J As JoinCondition = Nothing

        Private _BaseBrutaIRRF_Fer_J As JoinCondition = Nothing

        Private _VlrDedIRRFPensao_Fer_J As JoinCondition = Nothing

        Private _VlrDedIRRFDependente_Fer_J As JoinCondition = Nothing

        Private _IndicaCalculoIRRF_Fer_J As JoinCondition = Nothing

        ''' <summary>
        ''' Each field carries an explicit = Nothing, which is the same value a reference-type field
        ''' has by default. Removing the initializers would not change behaviour.
        ''' </summary>
        Private _DataPrevistaPgto_Fer_J As JoinCondition = Nothing

		''' <summary>
		''' This is assigned only in the constructor and is never replaced. Every public member
		''' except TearOff dereferences it directly, so a Nothing passed to New surfaces as a
		''' NullReferenceException at first use rather than at construction.
		''' </summary>
		Private _joinparameter As JoinParameter
        ''' <summary>
        ''' This stays Nothing until TearOff is first read, and then holds the single shared
        ''' instance.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

	End Class

#End Region

End Class
