' Builds query pieces for the _EmpRH entity through two nested helper classes. Each getter in
' AggregateClause.TearOffAggregateParameter creates an AggregateParameter for one column and
' registers it on the owning entity's Query as soon as it is read. JoinClause holds a
' JoinParameter that it shares with its lazily created TearOff. Its column properties fetch a
' JoinCondition from that TearOff once and cache it in a per-column field. AddJoinCondition builds
' keyed conditions and keeps one per key. ClearJoinConditions resets the shared dictionary and
' every cache field in one call, so the two never disagree about which conditions exist.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _EmpRH
    Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reading this property is not side-effect free. Every read builds a new
            ''' AggregateParameter and passes it to the query's AddAggregateParameter. Nothing
            ''' here caches the instance, so keep the returned object rather than reading the
            ''' property again. All getters in this class follow the same pattern.
            ''' </summary>
            Public ReadOnly Property CodTercsSusp_erh() As AggregateParameter
                Get
                    ' The string literal and the Parameters member name the same column. If
                    ' you rename one, rename the other, or the aggregate is registered under a
                    ' name that does not match its parameter. The same pairing holds in every
                    ' getter below.
                    Dim where As AggregateParameter = New AggregateParameter("CodTercsSusp_erh", Parameters.CodTercsSusp_erh)
                    ' The target query is reached through the chain _clause, _entity, Query on
                    ' every read. If the clause has no entity, or the entity has no Query at that
                    ' moment, the getter fails here before anything is returned.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' Registration happens before the return. The query already holds the
                    ' parameter even if the caller throws the returned object away.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter follows the same build, register and return sequence as the one above.
            ''' Only the column name string and the Parameters member vary between getters.
            ''' </summary>
            Public ReadOnly Property IndContribuicao_erh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndContribuicao_erh", Parameters.IndContribuicao_erh)
                    ' The entity that receives the parameter is the one owning the outer
                    ' AggregateClause. A TearOff whose _clause has not been set fails here on
                    ' first read, not when it is constructed.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getters contain no per-column logic. Adding a new column means copying this
            ''' block and changing only the two matching name references.
            ''' </summary>
            Public ReadOnly Property TipoLotacaoTrib_erh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoLotacaoTrib_erh", Parameters.TipoLotacaoTrib_erh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' There is no type-specific handling in these getters. A date, flag or numeric column
            ''' goes through exactly the same code path.
            ''' </summary>
            Public ReadOnly Property DtProducaoeSocial_erh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtProducaoeSocial_erh", Parameters.DtProducaoeSocial_erh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The result of this getter is not checked or remembered anywhere in this class. The
            ''' query is the only place that keeps a record of the registration.
            ''' </summary>
            Public ReadOnly Property EnviarESocial_erh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EnviarESocial_erh", Parameters.EnviarESocial_erh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAmbienteES_erh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoAmbienteES_erh", Parameters.TipoAmbienteES_erh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like the others, this getter has no guard against being read repeatedly. Each read
            ''' adds one more aggregate to the query for the DataInicio_erh column.
            ''' </summary>
            Public ReadOnly Property DataInicio_erh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataInicio_erh", Parameters.DataInicio_erh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This column also has a join-condition slot, _PorcContribSocialFGTS_erh_J, declared
            ''' in JoinClause below. The two are independent: an aggregate added here does not
            ''' create a join condition.
            ''' </summary>
            Public ReadOnly Property PorcContribSocialFGTS_erh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcContribSocialFGTS_erh", Parameters.PorcContribSocialFGTS_erh)
                    ' The Query is looked up again on every read and not captured once. If the
                    ' entity's Query is replaced between two reads, later parameters go to the new
                    ' Query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Join Clause"
    <ComVisible(False)> _
    Partial Public Class JoinClause
        ''' <summary>
        ''' There is one cache slot per employer column. Nothing means the matching property has
        ''' not been read yet on this JoinClause. Once filled, a slot is reset only by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Empresa_erh_J As JoinCondition = Nothing
        ''' <summary>
        ''' Each slot in this list has exactly one matching reset in ClearJoinConditions, in the
        ''' same order as declared here. Keep both lists in step when adding a column.
        ''' </summary>
        Private _NatEst_erh_J As JoinCondition = Nothing
        Private _AtvEco_erh_J As JoinCondition = Nothing
        Private _CnaeFisc_erh_J As JoinCondition = Nothing
        Private _CodGPS_erh_J As JoinCondition = Nothing
        Private _CodFPAS_erh_J As JoinCondition = Nothing
        Private _CodTerc_erh_J As JoinCondition = Nothing
        Private _CodFGTS_erh_J As JoinCondition = Nothing
        Private _DtEncAtv_erh_J As JoinCondition = Nothing
        Private _PorcFGTS_erh_J As JoinCondition = Nothing
        Private _PorcEmp_erh_J As JoinCondition = Nothing
        Private _PorcSEBRAE_erh_J As JoinCondition = Nothing
        Private _PorcFAEREA_erh_J As JoinCondition = Nothing
        Private _PorcDPC_erh_J As JoinCondition = Nothing
        Private _PorcINCRA_erh_J As JoinCondition = Nothing
        Private _PorcSESI_erh_J As JoinCondition = Nothing
        Private _PorcSESC_erh_J As JoinCondition = Nothing
        Private _PorcSEST_erh_J As JoinCondition = Nothing
        Private _PorcSENAR_erh_J As JoinCondition = Nothing
        Private _PorcSENAI_erh_J As JoinCondition = Nothing
        Private _PorcSENAC_erh_J As JoinCondition = Nothing
        Private _PorcSENAT_erh_J As JoinCondition = Nothing
        Private _PorcEDUC_erh_J As JoinCondition = Nothing
        Private _PorcSESCOOP_erh_J As JoinCondition = Nothing
        Private _PartcPAT_erh_J As JoinCondition = Nothing
        ''' <summary>
        ''' This slot and the next three hold the FGTS bank conditions described under
        ''' NumeroBancoFGTS_erh. Each is filled only by its own property.
        ''' </summary>
        Private _NumeroBancoFGTS_erh_J As JoinCondition = Nothing
        Private _ContaBancoFGTS_erh_J As JoinCondition = Nothing
        Private _BancoFGTS_erh_J As JoinCondition = Nothing
        Private _AgenciaFGTS_erh_J As JoinCondition = Nothing
        Private _PorcOutros_erh_J As JoinCondition = Nothing
        Private _PisPasep_erh_J As JoinCondition = Nothing
        Private _PorteEmp_erh_J As JoinCondition = Nothing
        Private _CodPesResp_erh_J As JoinCondition = Nothing
        Private _CodPesDir_erh_J As JoinCondition = Nothing
        Private _PorcTerc_erh_J As JoinCondition = Nothing
        Private _PorcSAT_erh_J As JoinCondition = Nothing
        Private _CodEmpRE_erh_J As JoinCondition = Nothing
        Private _CodEmpSeqRE_erh_J As JoinCondition = Nothing
        Private _MesComercial_erh_J As JoinCondition = Nothing
        Private _PorcINSSEmp_erh_J As JoinCondition = Nothing
        Private _MatINSS_erh_J As JoinCondition = Nothing
        Private _PorcMultaFGTS_erh_J As JoinCondition = Nothing
        Private _CodNatJur_erh_J As JoinCondition = Nothing
        Private _CodAtvEco_erh_J As JoinCondition = Nothing
        Private _EmpresaMatriz_erh_J As JoinCondition = Nothing
        Private _Tipo_erh_J As JoinCondition = Nothing
        Private _TipoContabil_erh_J As JoinCondition = Nothing
        Private _NomeAgFGTS_erh_J As JoinCondition = Nothing
        Private _NumEndFGTS_erh_J As JoinCondition = Nothing
        Private _NumBrrFGTS_erh_J As JoinCondition = Nothing
        Private _NumLogrFGTS_erh_J As JoinCondition = Nothing
        Private _NatDeclarante_erh_J As JoinCondition = Nothing
        ''' <summary>
        ''' _CodPesRespFolha_erh_J is a separate slot from _CodPesResp_erh_J. The shared prefix in
        ''' the names has no effect on caching.
        ''' </summary>
        Private _CodPesRespFolha_erh_J As JoinCondition = Nothing
        Private _CentralizarFGTS_erh_J As JoinCondition = Nothing
        Private _DataMesFolha_erh_J As JoinCondition = Nothing
        Private _DataUltMes_erh_J As JoinCondition = Nothing
        Private _UsrAprovMesFolha_erh_J As JoinCondition = Nothing
        Private _DataAprovMesFolha_erh_J As JoinCondition = Nothing
        Private _PorcFAP_erh_J As JoinCondition = Nothing
        Private _NumProcFAP_erh_J As JoinCondition = Nothing
        Private _NumProcRAT_erh_J As JoinCondition = Nothing
        ''' <summary>
        ''' From here to the end of the list, the slots match the eight columns that the aggregate
        ''' TearOff above also exposes.
        ''' </summary>
        Private _CodTercsSusp_erh_J As JoinCondition = Nothing
        Private _IndContribuicao_erh_J As JoinCondition = Nothing
        Private _TipoLotacaoTrib_erh_J As JoinCondition = Nothing
        Private _DtProducaoeSocial_erh_J As JoinCondition = Nothing
        Private _EnviarESocial_erh_J As JoinCondition = Nothing
        Private _TipoAmbienteES_erh_J As JoinCondition = Nothing
        Private _DataInicio_erh_J As JoinCondition = Nothing
        Private _PorcContribSocialFGTS_erh_J As JoinCondition = Nothing

        ''' <summary>
        ''' This is the shared join state. The join conditions and the joined-table result
        ''' columns live in this JoinParameter, not in this class. The JoinClause and its
        ''' TearOff hold the same reference, so both write into one collection.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' The reference is stored without any check. If Nothing is passed, the failure only
        ''' shows at the first call that uses it, such as AddResultColumn, AddJoinCondition or
        ''' any column property.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' This reference is used in three ways. The TearOff getter passes it on,
            ' AddResultColumn and ClearResultColumn call into it, and AddJoinCondition reads it on
            ' another JoinClause to get that clause's JoinedAlias.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The TearOff is created on first access and reused after that. It gets the same
        ''' JoinParameter as this clause, so the conditions it builds are added to the same
        ''' JoinConditions collection that AddJoinCondition looks up.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' Creation is lazy. A JoinClause whose TearOff is never read, for example one used
                ' only for AddResultColumn, never constructs a TearOffJoinParameter.
                If _tearOff Is Nothing Then
                    ' The stored reference is passed on, not a new JoinParameter. That is what
                    ' makes conditions from the TearOff and from AddJoinCondition land in one
                    ' collection. Passing a different object here would split the join state in
                    ' two.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                ' ClearJoinConditions does not reset _tearOff. The same TearOff instance, pointing
                ' at the same JoinParameter, survives a clear and is reused.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' This stays Nothing until TearOff is first read. Read it only through the TearOff
        ''' property, so it is never used before it exists.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' This adds the column to the result columns taken from the joined table, not from the
        ''' base employer table. The name is passed through as given.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' This class does no checking or normalising of the name. If the same name is added
            ' twice, it reaches the JoinParameter twice, and only the JoinParameter decides what
            ' happens to the duplicate.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Only the joined-table result columns are removed. Join conditions are not affected;
        ''' ClearJoinConditions handles those.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The per-column cache fields are left as they are, because result columns are stored
            ' only in the JoinParameter and never in this class.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' The JoinParameter's dictionary is emptied and the per-column fields above are set
        ''' back to Nothing. A column property read after this call goes through the TearOff
        ''' again and registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary and every cached field must be reset in the same call. If a slot is
            ' declared at the top of the class but not reset below, its property keeps returning a
            ' condition that this line has removed from the JoinParameter.
            Me._joinparameter.JoinConditions.Clear()
            ' The resets follow the same order as the field declarations. A missing line is easy
            ' to spot by comparing the two lists side by side.
            Me._Empresa_erh_J = Nothing
            Me._NatEst_erh_J = Nothing
            Me._AtvEco_erh_J = Nothing
            Me._CnaeFisc_erh_J = Nothing
            Me._CodGPS_erh_J = Nothing
            Me._CodFPAS_erh_J = Nothing
            Me._CodTerc_erh_J = Nothing
            Me._CodFGTS_erh_J = Nothing
            Me._DtEncAtv_erh_J = Nothing
            Me._PorcFGTS_erh_J = Nothing
            Me._PorcEmp_erh_J = Nothing
            Me._PorcSEBRAE_erh_J = Nothing
            Me._PorcFAEREA_erh_J = Nothing
            Me._PorcDPC_erh_J = Nothing
            Me._PorcINCRA_erh_J = Nothing
            Me._PorcSESI_erh_J = Nothing
            Me._PorcSESC_erh_J = Nothing
            Me._PorcSEST_erh_J = Nothing
            Me._PorcSENAR_erh_J = Nothing
            Me._PorcSENAI_erh_J = Nothing
            Me._PorcSENAC_erh_J = Nothing
            Me._PorcSENAT_erh_J = Nothing
            Me._PorcEDUC_erh_J = Nothing
            Me._PorcSESCOOP_erh_J = Nothing
            Me._PartcPAT_erh_J = Nothing
            ' The four FGTS bank slots are cleared one by one, as they are cached one by one.
            ' Clearing one does not imply the others.
            Me._NumeroBancoFGTS_erh_J = Nothing
            Me._ContaBancoFGTS_erh_J = Nothing
            Me._BancoFGTS_erh_J = Nothing
            Me._AgenciaFGTS_erh_J = Nothing
            Me._PorcOutros_erh_J = Nothing
            Me._PisPasep_erh_J = Nothing
            Me._PorteEmp_erh_J = Nothing
            Me._CodPesResp_erh_J = Nothing
            Me._CodPesDir_erh_J = Nothing
            Me._PorcTerc_erh_J = Nothing
            Me._PorcSAT_erh_J = Nothing
            Me._CodEmpRE_erh_J = Nothing
            Me._CodEmpSeqRE_erh_J = Nothing
            Me._MesComercial_erh_J = Nothing
            Me._PorcINSSEmp_erh_J = Nothing
            Me._MatINSS_erh_J = Nothing
            Me._PorcMultaFGTS_erh_J = Nothing
            Me._CodNatJur_erh_J = Nothing
            Me._CodAtvEco_erh_J = Nothing
            Me._EmpresaMatriz_erh_J = Nothing
            Me._Tipo_erh_J = Nothing
            Me._TipoContabil_erh_J = Nothing
            Me._NomeAgFGTS_erh_J = Nothing
            Me._NumEndFGTS_erh_J = Nothing
            Me._NumBrrFGTS_erh_J = Nothing
            Me._NumLogrFGTS_erh_J = Nothing
            Me._NatDeclarante_erh_J = Nothing
            ' _CodPesRespFolha_erh_J is reset separately from _CodPesResp_erh_J, matching its
            ' separate declaration.
            Me._CodPesRespFolha_erh_J = Nothing
            Me._CentralizarFGTS_erh_J = Nothing
            Me._DataMesFolha_erh_J = Nothing
            Me._DataUltMes_erh_J = Nothing
            Me._UsrAprovMesFolha_erh_J = Nothing
            Me._DataAprovMesFolha_erh_J = Nothing
            Me._PorcFAP_erh_J = Nothing
            Me._NumProcFAP_erh_J = Nothing
            Me._NumProcRAT_erh_J = Nothing
            ' The last eight resets cover the columns that the aggregate TearOff also exposes.
            ' Their aggregate registrations on the Query are not touched by this method.
            Me._CodTercsSusp_erh_J = Nothing
            Me._IndContribuicao_erh_J = Nothing
            Me._TipoLotacaoTrib_erh_J = Nothing
            Me._DtProducaoeSocial_erh_J = Nothing
            Me._EnviarESocial_erh_J = Nothing
            Me._TipoAmbienteES_erh_J = Nothing
            Me._DataInicio_erh_J = Nothing
            ' Nothing after this reset touches the result columns. Columns added with
            ' AddResultColumn remain after the join conditions have been cleared.
            Me._PorcContribSocialFGTS_erh_J = Nothing
        End Sub

        ''' <summary>
        ''' This adds a join condition for ColumnParameter, or returns the one already
        ''' registered under the same key. The key depends on FromJoinClause. With Nothing, the
        ''' key is the parameter name without "@". Otherwise it is the column qualified by the
        ''' other clause's joined alias. ColumnParameter must not be Nothing, because its Name
        ''' is read on both paths.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.None) As JoinCondition
            ' The same key serves as the dictionary lookup and as the first argument to the new
            ' JoinCondition. For any condition added here, the stored key and the condition's own
            ' key are therefore identical.
            Dim key As String
            ' With no source clause, the column is unqualified. For example, a parameter named
            ' "@CodGPS_erh" gives the key "CodGPS_erh". Every "@" in the name is removed, not
            ' only a leading one.
            If (FromJoinClause Is Nothing) Then
                ' A name with no "@" is used unchanged, so "Tipo_erh" gives the key "Tipo_erh".
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' The column is qualified with the other clause's alias in square brackets.
                ' For example, alias "T1" and parameter "@Empresa_erh" give
                ' "[T1].[Empresa_erh]". An unqualified key and a qualified key for the same
                ' column differ, so joining one column both ways gives two separate
                ' conditions.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' Both branches below assign this before the Return. Operand only counts on the first
            ' call for a key: if the key already exists, an operand passed in a later call, such
            ' as one different from None, is not applied to the stored condition.
            Dim result As JoinCondition
            ' This check keeps at most one condition per key in the JoinParameter. Calling the
            ' method again with the same column and source clause does not add a duplicate.
            If (Not Me._joinparameter.JoinConditions.ContainsKey(key)) Then
                ' A new condition is always built with the computed key and ColumnParameter.
                ' The operand is the one passed in; the remaining constructor arguments are
                ' fixed here.
                Dim newCondition As New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The lookup above reads JoinConditions, but the insert goes through the
                ' JoinParameter's AddJoinCondition method. The two must agree on the key, or
                ' repeated calls would fail the ContainsKey check and build a new condition each
                ' time.
                Me._joinparameter.AddJoinCondition(newCondition)
                ' Returning newCondition, and not doing a fresh lookup, hands back the very object
                ' that was passed to the JoinParameter.
                result = newCondition
            Else
                ' When the key already exists, the stored condition is returned unchanged. The
                ' ColumnParameter passed in this call is not applied to it.
                result = Me._joinparameter.JoinConditions(key)
            End If
            ' The caller always gets a condition that is present in the JoinParameter at the
            ' moment of return. That is either the newly added one or the existing one.
            Return result
        End Function
#Region "Empresa_erh (OneToOne)"
        ''' <summary>
        ''' The condition is fetched from the TearOff on first read and cached in its field.
        ''' Later reads return the same object, so changes made to it stay in effect for this
        ''' JoinClause. Every column property below works the same way, each with its own field.
        ''' </summary>
        Public ReadOnly Property Empresa_erh() As JoinCondition
            Get
                ' The Is Nothing test is the only guard. If the TearOff member returned Nothing,
                ' the slot stays empty and the next read calls the TearOff again.
                If (Me._Empresa_erh_J Is Nothing) Then
                    ' Reading the TearOff property here creates the TearOff on the first column
                    ' read if nothing has created it yet. Column properties can be read without
                    ' touching TearOff first.
                    Me._Empresa_erh_J = Me.TearOff.Empresa_erh()
                End If
                ' Code that reads Me.TearOff.Empresa_erh directly skips this slot. That code
                ' neither sees nor fills the cached condition.
                Return Me._Empresa_erh_J
            End Get
        End Property

#End Region
#Region "NatEst_erh (OneToOne)"
        ''' <summary>
        ''' NatEst_erh follows the same lazy pattern and uses _NatEst_erh_J. Reading it has no
        ''' effect on any other column's slot.
        ''' </summary>
        Public ReadOnly Property NatEst_erh() As JoinCondition
            Get
                If (Me._NatEst_erh_J Is Nothing) Then
                    ' The TearOff result is stored in the field before it is returned. A caller
                    ' that ignores the return value has still filled the slot.
                    Me._NatEst_erh_J = Me.TearOff.NatEst_erh()
                End If
                ' The value comes from the field, not from the call result. The first read and
                ' every later read therefore take the same path out.
                Return Me._NatEst_erh_J
            End Get
        End Property

#End Region
#Region "AtvEco_erh (OneToOne)"
        Public ReadOnly Property AtvEco_erh() As JoinCondition
            Get
                If (Me._AtvEco_erh_J Is Nothing) Then
                    Me._AtvEco_erh_J = Me.TearOff.AtvEco_erh()
                End If
                Return Me._AtvEco_erh_J
            End Get
        End Property

#End Region
#Region "CnaeFisc_erh (OneToOne)"
        Public ReadOnly Property CnaeFisc_erh() As JoinCondition
            Get
                If (Me._CnaeFisc_erh_J Is Nothing) Then
                    Me._CnaeFisc_erh_J = Me.TearOff.CnaeFisc_erh()
                End If
                Return Me._CnaeFisc_erh_J
            End Get
        End Property

#End Region
#Region "CodGPS_erh (OneToOne)"
        ''' <summary>
        ''' CodGPS_erh is the column in the key example of AddJoinCondition. Calling
        ''' AddJoinCondition directly never writes these cache fields, so a condition built that way
        ''' does not appear in this slot.
        ''' </summary>
        Public ReadOnly Property CodGPS_erh() As JoinCondition
            Get
                If (Me._CodGPS_erh_J Is Nothing) Then
                    Me._CodGPS_erh_J = Me.TearOff.CodGPS_erh()
                End If
                Return Me._CodGPS_erh_J
            End Get
        End Property

#End Region
#Region "CodFPAS_erh (OneToOne)"
        Public ReadOnly Property CodFPAS_erh() As JoinCondition
            Get
                If (Me._CodFPAS_erh_J Is Nothing) Then
                    Me._CodFPAS_erh_J = Me.TearOff.CodFPAS_erh()
                End If
                Return Me._CodFPAS_erh_J
            End Get
        End Property

#End Region
#Region "CodTerc_erh (OneToOne)"
        ''' <summary>
        ''' CodTerc_erh and the later CodTercsSusp_erh have separate slots. The similar names do not
        ''' share a cache.
        ''' </summary>
        Public ReadOnly Property CodTerc_erh() As JoinCondition
            Get
                If (Me._CodTerc_erh_J Is Nothing) Then
                    Me._CodTerc_erh_J = Me.TearOff.CodTerc_erh()
                End If
                Return Me._CodTerc_erh_J
            End Get
        End Property

#End Region
#Region "CodFGTS_erh (OneToOne)"
        Public ReadOnly Property CodFGTS_erh() As JoinCondition
            Get
                If (Me._CodFGTS_erh_J Is Nothing) Then
                    Me._CodFGTS_erh_J = Me.TearOff.CodFGTS_erh()
                End If
                Return Me._CodFGTS_erh_J
            End Get
        End Property

#End Region
#Region "DtEncAtv_erh (OneToOne)"
        Public ReadOnly Property DtEncAtv_erh() As JoinCondition
            Get
                If (Me._DtEncAtv_erh_J Is Nothing) Then
                    Me._DtEncAtv_erh_J = Me.TearOff.DtEncAtv_erh()
                End If
                Return Me._DtEncAtv_erh_J
            End Get
        End Property

#End Region
#Region "PorcFGTS_erh (OneToOne)"
        ''' <summary>
        ''' Each Porc property from here to PorcSESCOOP_erh owns one slot. Reading several of them
        ''' in a row calls the TearOff once per property, not once for the whole group.
        ''' </summary>
        Public ReadOnly Property PorcFGTS_erh() As JoinCondition
            Get
                If (Me._PorcFGTS_erh_J Is Nothing) Then
                    Me._PorcFGTS_erh_J = Me.TearOff.PorcFGTS_erh()
                End If
                Return Me._PorcFGTS_erh_J
            End Get
        End Property

#End Region
#Region "PorcEmp_erh (OneToOne)"
        Public ReadOnly Property PorcEmp_erh() As JoinCondition
            Get
                If (Me._PorcEmp_erh_J Is Nothing) Then
                    Me._PorcEmp_erh_J = Me.TearOff.PorcEmp_erh()
                End If
                Return Me._PorcEmp_erh_J
            End Get
        End Property

#End Region
#Region "PorcSEBRAE_erh (OneToOne)"
        Public ReadOnly Property PorcSEBRAE_erh() As JoinCondition
            Get
                If (Me._PorcSEBRAE_erh_J Is Nothing) Then
                    Me._PorcSEBRAE_erh_J = Me.TearOff.PorcSEBRAE_erh()
                End If
                Return Me._PorcSEBRAE_erh_J
            End Get
        End Property

#End Region
#Region "PorcFAEREA_erh (OneToOne)"
        Public ReadOnly Property PorcFAEREA_erh() As JoinCondition
            Get
                If (Me._PorcFAEREA_erh_J Is Nothing) Then
                    Me._PorcFAEREA_erh_J = Me.TearOff.PorcFAEREA_erh()
                End If
                Return Me._PorcFAEREA_erh_J
            End Get
        End Property

#End Region
#Region "PorcDPC_erh (OneToOne)"
        Public ReadOnly Property PorcDPC_erh() As JoinCondition
            Get
                If (Me._PorcDPC_erh_J Is Nothing) Then
                    Me._PorcDPC_erh_J = Me.TearOff.PorcDPC_erh()
                End If
                Return Me._PorcDPC_erh_J
            End Get
        End Property

#End Region
#Region "PorcINCRA_erh (OneToOne)"
        ''' <summary>
        ''' PorcINCRA_erh uses the same lazy pattern. Its slot is filled only by this getter and
        ''' emptied only by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property PorcINCRA_erh() As JoinCondition
            Get
                If (Me._PorcINCRA_erh_J Is Nothing) Then
                    Me._PorcINCRA_erh_J = Me.TearOff.PorcINCRA_erh()
                End If
                Return Me._PorcINCRA_erh_J
            End Get
        End Property

#End Region
#Region "PorcSESI_erh (OneToOne)"
        Public ReadOnly Property PorcSESI_erh() As JoinCondition
            Get
                If (Me._PorcSESI_erh_J Is Nothing) Then
                    Me._PorcSESI_erh_J = Me.TearOff.PorcSESI_erh()
                End If
                Return Me._PorcSESI_erh_J
            End Get
        End Property

#End Region
#Region "PorcSESC_erh (OneToOne)"
        Public ReadOnly Property PorcSESC_erh() As JoinCondition
            Get
                If (Me._PorcSESC_erh_J Is Nothing) Then
                    Me._PorcSESC_erh_J = Me.TearOff.PorcSESC_erh()
                End If
                Return Me._PorcSESC_erh_J
            End Get
        End Property

#End Region
#Region "PorcSEST_erh (OneToOne)"
        Public ReadOnly Property PorcSEST_erh() As JoinCondition
            Get
                If (Me._PorcSEST_erh_J Is Nothing) Then
                    Me._PorcSEST_erh_J = Me.TearOff.PorcSEST_erh()
                End If
                Return Me._PorcSEST_erh_J
            End Get
        End Property

#End Region
#Region "PorcSENAR_erh (OneToOne)"
        Public ReadOnly Property PorcSENAR_erh() As JoinCondition
            Get
                If (Me._PorcSENAR_erh_J Is Nothing) Then
                    Me._PorcSENAR_erh_J = Me.TearOff.PorcSENAR_erh()
                End If
                Return Me._PorcSENAR_erh_J
            End Get
        End Property

#End Region
#Region "PorcSENAI_erh (OneToOne)"
        Public ReadOnly Property PorcSENAI_erh() As JoinCondition
            Get
                If (Me._PorcSENAI_erh_J Is Nothing) Then
                    Me._PorcSENAI_erh_J = Me.TearOff.PorcSENAI_erh()
                End If
                Return Me._PorcSENAI_erh_J
            End Get
        End Property

#End Region
#Region "PorcSENAC_erh (OneToOne)"
        Public ReadOnly Property PorcSENAC_erh() As JoinCondition
            Get
                If (Me._PorcSENAC_erh_J Is Nothing) Then
                    Me._PorcSENAC_erh_J = Me.TearOff.PorcSENAC_erh()
                End If
                Return Me._PorcSENAC_erh_J
            End Get
        End Property

#End Region
#Region "PorcSENAT_erh (OneToOne)"
        Public ReadOnly Property PorcSENAT_erh() As JoinCondition
            Get
                If (Me._PorcSENAT_erh_J Is Nothing) Then
                    Me._PorcSENAT_erh_J = Me.TearOff.PorcSENAT_erh()
                End If
                Return Me._PorcSENAT_erh_J
            End Get
        End Property

#End Region
#Region "PorcEDUC_erh (OneToOne)"
        Public ReadOnly Property PorcEDUC_erh() As JoinCondition
            Get
                If (Me._PorcEDUC_erh_J Is Nothing) Then
                    Me._PorcEDUC_erh_J = Me.TearOff.PorcEDUC_erh()
                End If
                Return Me._PorcEDUC_erh_J
            End Get
        End Property

#End Region
#Region "PorcSESCOOP_erh (OneToOne)"
        Public ReadOnly Property PorcSESCOOP_erh() As JoinCondition
            Get
                If (Me._PorcSESCOOP_erh_J Is Nothing) Then
                    Me._PorcSESCOOP_erh_J = Me.TearOff.PorcSESCOOP_erh()
                End If
                Return Me._PorcSESCOOP_erh_J
            End Get
        End Property

#End Region
#Region "PartcPAT_erh (OneToOne)"
        ''' <summary>
        ''' PartcPAT_erh is cached in _PartcPAT_erh_J. Like every slot, it is filled only on the
        ''' first read after construction or after a clear.
        ''' </summary>
        Public ReadOnly Property PartcPAT_erh() As JoinCondition
            Get
                If (Me._PartcPAT_erh_J Is Nothing) Then
                    Me._PartcPAT_erh_J = Me.TearOff.PartcPAT_erh()
                End If
                Return Me._PartcPAT_erh_J
            End Get
        End Property

#End Region
#Region "NumeroBancoFGTS_erh (OneToOne)"
        ''' <summary>
        ''' The FGTS banking columns that follow (number, account, bank, agency) each have an
        ''' independent cache slot. Joining on one does not create or reuse a condition for
        ''' another.
        ''' </summary>
        Public ReadOnly Property NumeroBancoFGTS_erh() As JoinCondition
            Get
                If (Me._NumeroBancoFGTS_erh_J Is Nothing) Then
                    Me._NumeroBancoFGTS_erh_J = Me.TearOff.NumeroBancoFGTS_erh()
                End If
                Return Me._NumeroBancoFGTS_erh_J
            End Get
        End Property

#End Region
#Region "ContaBancoFGTS_erh (OneToOne)"
        Public ReadOnly Property ContaBancoFGTS_erh() As JoinCondition
            Get
                If (Me._ContaBancoFGTS_erh_J Is Nothing) Then
                    Me._ContaBancoFGTS_erh_J = Me.TearOff.ContaBancoFGTS_erh()
                End If
                Return Me._ContaBancoFGTS_erh_J
            End Get
        End Property

#End Region
#Region "BancoFGTS_erh (OneToOne)"
        Public ReadOnly Property BancoFGTS_erh() As JoinCondition
            Get
                If (Me._BancoFGTS_erh_J Is Nothing) Then
                    Me._BancoFGTS_erh_J = Me.TearOff.BancoFGTS_erh()
                End If
                Return Me._BancoFGTS_erh_J
            End Get
        End Property

#End Region
#Region "AgenciaFGTS_erh (OneToOne)"
        Public ReadOnly Property AgenciaFGTS_erh() As JoinCondition
            Get
                If (Me._AgenciaFGTS_erh_J Is Nothing) Then
                    Me._AgenciaFGTS_erh_J = Me.TearOff.AgenciaFGTS_erh()
                End If
                Return Me._AgenciaFGTS_erh_J
            End Get
        End Property

#End Region
#Region "PorcOutros_erh (OneToOne)"
        ''' <summary>
        ''' PorcOutros_erh sits after the FGTS bank group but follows the same cache rule. Its slot
        ''' is reset together with all the others.
        ''' </summary>
        Public ReadOnly Property PorcOutros_erh() As JoinCondition
            Get
                If (Me._PorcOutros_erh_J Is Nothing) Then
                    Me._PorcOutros_erh_J = Me.TearOff.PorcOutros_erh()
                End If
                Return Me._PorcOutros_erh_J
            End Get
        End Property

#End Region
#Region "PisPasep_erh (OneToOne)"
        Public ReadOnly Property PisPasep_erh() As JoinCondition
            Get
                If (Me._PisPasep_erh_J Is Nothing) Then
                    Me._PisPasep_erh_J = Me.TearOff.PisPasep_erh()
                End If
                Return Me._PisPasep_erh_J
            End Get
        End Property

#End Region
#Region "PorteEmp_erh (OneToOne)"
        Public ReadOnly Property PorteEmp_erh() As JoinCondition
            Get
                If (Me._PorteEmp_erh_J Is Nothing) Then
                    Me._PorteEmp_erh_J = Me.TearOff.PorteEmp_erh()
                End If
                Return Me._PorteEmp_erh_J
            End Get
        End Property

#End Region
#Region "CodPesResp_erh (OneToOne)"
        ''' <summary>
        ''' CodPesResp_erh, CodPesDir_erh and the later CodPesRespFolha_erh are three distinct
        ''' slots. A condition cached for one is never returned for another.
        ''' </summary>
        Public ReadOnly Property CodPesResp_erh() As JoinCondition
            Get
                If (Me._CodPesResp_erh_J Is Nothing) Then
                    Me._CodPesResp_erh_J = Me.TearOff.CodPesResp_erh()
                End If
                Return Me._CodPesResp_erh_J
            End Get
        End Property

#End Region
#Region "CodPesDir_erh (OneToOne)"
        Public ReadOnly Property CodPesDir_erh() As JoinCondition
            Get
                If (Me._CodPesDir_erh_J Is Nothing) Then
                    Me._CodPesDir_erh_J = Me.TearOff.CodPesDir_erh()
                End If
                Return Me._CodPesDir_erh_J
            End Get
        End Property

#End Region
#Region "PorcTerc_erh (OneToOne)"
        Public ReadOnly Property PorcTerc_erh() As JoinCondition
            Get
                If (Me._PorcTerc_erh_J Is Nothing) Then
                    Me._PorcTerc_erh_J = Me.TearOff.PorcTerc_erh()
                End If
                Return Me._PorcTerc_erh_J
            End Get
        End Property

#End Region
#Region "PorcSAT_erh (OneToOne)"
        Public ReadOnly Property PorcSAT_erh() As JoinCondition
            Get
                If (Me._PorcSAT_erh_J Is Nothing) Then
                    Me._PorcSAT_erh_J = Me.TearOff.PorcSAT_erh()
                End If
                Return Me._PorcSAT_erh_J
            End Get
        End Property

#End Region
#Region "CodEmpRE_erh (OneToOne)"
        ''' <summary>
        ''' CodEmpRE_erh and CodEmpSeqRE_erh are read through the same TearOff, but each is stored
        ''' in its own field.
        ''' </summary>
        Public ReadOnly Property CodEmpRE_erh() As JoinCondition
            Get
                If (Me._CodEmpRE_erh_J Is Nothing) Then
                    Me._CodEmpRE_erh_J = Me.TearOff.CodEmpRE_erh()
                End If
                Return Me._CodEmpRE_erh_J
            End Get
        End Property

#End Region
#Region "CodEmpSeqRE_erh (OneToOne)"
        Public ReadOnly Property CodEmpSeqRE_erh() As JoinCondition
            Get
                If (Me._CodEmpSeqRE_erh_J Is Nothing) Then
                    Me._CodEmpSeqRE_erh_J = Me.TearOff.CodEmpSeqRE_erh()
                End If
                Return Me._CodEmpSeqRE_erh_J
            End Get
        End Property

#End Region
#Region "MesComercial_erh (OneToOne)"
        Public ReadOnly Property MesComercial_erh() As JoinCondition
            Get
                If (Me._MesComercial_erh_J Is Nothing) Then
                    Me._MesComercial_erh_J = Me.TearOff.MesComercial_erh()
                End If
                Return Me._MesComercial_erh_J
            End Get
        End Property

#End Region
#Region "PorcINSSEmp_erh (OneToOne)"
        ''' <summary>
        ''' PorcINSSEmp_erh is independent of PorcEmp_erh. Reading one leaves the other's slot empty
        ''' until it is read.
        ''' </summary>
        Public ReadOnly Property PorcINSSEmp_erh() As JoinCondition
            Get
                If (Me._PorcINSSEmp_erh_J Is Nothing) Then
                    Me._PorcINSSEmp_erh_J = Me.TearOff.PorcINSSEmp_erh()
                End If
                Return Me._PorcINSSEmp_erh_J
            End Get
        End Property

#End Region
#Region "MatINSS_erh (OneToOne)"
        Public ReadOnly Property MatINSS_erh() As JoinCondition
            Get
                If (Me._MatINSS_erh_J Is Nothing) Then
                    Me._MatINSS_erh_J = Me.TearOff.MatINSS_erh()
                End If
                Return Me._MatINSS_erh_J
            End Get
        End Property

#End Region
#Region "PorcMultaFGTS_erh (OneToOne)"
        Public ReadOnly Property PorcMultaFGTS_erh() As JoinCondition
            Get
                If (Me._PorcMultaFGTS_erh_J Is Nothing) Then
                    Me._PorcMultaFGTS_erh_J = Me.TearOff.PorcMultaFGTS_erh()
                End If
                Return Me._PorcMultaFGTS_erh_J
            End Get
        End Property

#End Region
#Region "CodNatJur_erh (OneToOne)"
        ''' <summary>
        ''' CodNatJur_erh fetches from the TearOff only while _CodNatJur_erh_J is Nothing. After
        ''' that, the TearOff is not consulted for this column again until a clear.
        ''' </summary>
        Public ReadOnly Property CodNatJur_erh() As JoinCondition
            Get
                If (Me._CodNatJur_erh_J Is Nothing) Then
                    Me._CodNatJur_erh_J = Me.TearOff.CodNatJur_erh()
                End If
                Return Me._CodNatJur_erh_J
            End Get
        End Property

#End Region
#Region "CodAtvEco_erh (OneToOne)"
        Public ReadOnly Property CodAtvEco_erh() As JoinCondition
            Get
                If (Me._CodAtvEco_erh_J Is Nothing) Then
                    Me._CodAtvEco_erh_J = Me.TearOff.CodAtvEco_erh()
                End If
                Return Me._CodAtvEco_erh_J
            End Get
        End Property

#End Region
#Region "EmpresaMatriz_erh (OneToOne)"
        ''' <summary>
        ''' EmpresaMatriz_erh has its own slot, separate from Empresa_erh. Joining on one column
        ''' does not reuse the other's condition.
        ''' </summary>
        Public ReadOnly Property EmpresaMatriz_erh() As JoinCondition
            Get
                If (Me._EmpresaMatriz_erh_J Is Nothing) Then
                    Me._EmpresaMatriz_erh_J = Me.TearOff.EmpresaMatriz_erh()
                End If
                Return Me._EmpresaMatriz_erh_J
            End Get
        End Property

#End Region
#Region "Tipo_erh (OneToOne)"
        ''' <summary>
        ''' Tipo_erh and TipoContabil_erh are cached separately, each with its own reset in
        ''' ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Tipo_erh() As JoinCondition
            Get
                If (Me._Tipo_erh_J Is Nothing) Then
                    Me._Tipo_erh_J = Me.TearOff.Tipo_erh()
                End If
                Return Me._Tipo_erh_J
            End Get
        End Property

#End Region
#Region "TipoContabil_erh (OneToOne)"
        Public ReadOnly Property TipoContabil_erh() As JoinCondition
            Get
                If (Me._TipoContabil_erh_J Is Nothing) Then
                    Me._TipoContabil_erh_J = Me.TearOff.TipoContabil_erh()
                End If
                Return Me._TipoContabil_erh_J
            End Get
        End Property

#End Region
#Region "NomeAgFGTS_erh (OneToOne)"
        ''' <summary>
        ''' The FGTS agency name and address columns below follow the same rule. Each read of a
        ''' different property can add a separate condition through the TearOff.
        ''' </summary>
        Public ReadOnly Property NomeAgFGTS_erh() As JoinCondition
            Get
                If (Me._NomeAgFGTS_erh_J Is Nothing) Then
                    Me._NomeAgFGTS_erh_J = Me.TearOff.NomeAgFGTS_erh()
                End If
                Return Me._NomeAgFGTS_erh_J
            End Get
        End Property

#End Region
#Region "NumEndFGTS_erh (OneToOne)"
        Public ReadOnly Property NumEndFGTS_erh() As JoinCondition
            Get
                If (Me._NumEndFGTS_erh_J Is Nothing) Then
                    Me._NumEndFGTS_erh_J = Me.TearOff.NumEndFGTS_erh()
                End If
                Return Me._NumEndFGTS_erh_J
            End Get
        End Property

#End Region
#Region "NumBrrFGTS_erh (OneToOne)"
        Public ReadOnly Property NumBrrFGTS_erh() As JoinCondition
            Get
                If (Me._NumBrrFGTS_erh_J Is Nothing) Then
                    Me._NumBrrFGTS_erh_J = Me.TearOff.NumBrrFGTS_erh()
                End If
                Return Me._NumBrrFGTS_erh_J
            End Get
        End Property

#End Region
#Region "NumLogrFGTS_erh (OneToOne)"
        ''' <summary>
        ''' NumLogrFGTS_erh belongs to the FGTS address group described above and keeps the same
        ''' single-slot rule.
        ''' </summary>
        Public ReadOnly Property NumLogrFGTS_erh() As JoinCondition
            Get
                If (Me._NumLogrFGTS_erh_J Is Nothing) Then
                    Me._NumLogrFGTS_erh_J = Me.TearOff.NumLogrFGTS_erh()
                End If
                Return Me._NumLogrFGTS_erh_J
            End Get
        End Property

#End Region
#Region "NatDeclarante_erh (OneToOne)"
        ''' <summary>
        ''' NatDeclarante_erh stores what the TearOff returns without inspecting or changing it.
        ''' </summary>
        Public ReadOnly Property NatDeclarante_erh() As JoinCondition
            Get
                If (Me._NatDeclarante_erh_J Is Nothing) Then
                    Me._NatDeclarante_erh_J = Me.TearOff.NatDeclarante_erh()
                End If
                Return Me._NatDeclarante_erh_J
            End Get
        End Property

#End Region
#Region "CodPesRespFolha_erh (OneToOne)"
        ''' <summary>
        ''' CodPesRespFolha_erh fills _CodPesRespFolha_erh_J. Its reset sits among the payroll
        ''' resets in ClearJoinConditions, not next to CodPesResp_erh.
        ''' </summary>
        Public ReadOnly Property CodPesRespFolha_erh() As JoinCondition
            Get
                If (Me._CodPesRespFolha_erh_J Is Nothing) Then
                    Me._CodPesRespFolha_erh_J = Me.TearOff.CodPesRespFolha_erh()
                End If
                Return Me._CodPesRespFolha_erh_J
            End Get
        End Property

#End Region
#Region "CentralizarFGTS_erh (OneToOne)"
        ''' <summary>
        ''' CentralizarFGTS_erh is cached like the other FGTS columns. Its condition is separate
        ''' from theirs even though the names share a suffix.
        ''' </summary>
        Public ReadOnly Property CentralizarFGTS_erh() As JoinCondition
            Get
                If (Me._CentralizarFGTS_erh_J Is Nothing) Then
                    Me._CentralizarFGTS_erh_J = Me.TearOff.CentralizarFGTS_erh()
                End If
                Return Me._CentralizarFGTS_erh_J
            End Get
        End Property

#End Region
#Region "DataMesFolha_erh (OneToOne)"
        ''' <summary>
        ''' The payroll month columns below are cached the same way as the rest. After
        ''' ClearJoinConditions they go through the TearOff again.
        ''' </summary>
        Public ReadOnly Property DataMesFolha_erh() As JoinCondition
            Get
                If (Me._DataMesFolha_erh_J Is Nothing) Then
                    Me._DataMesFolha_erh_J = Me.TearOff.DataMesFolha_erh()
                End If
                Return Me._DataMesFolha_erh_J
            End Get
        End Property

#End Region
#Region "DataUltMes_erh (OneToOne)"
        ''' <summary>
        ''' DataUltMes_erh uses _DataUltMes_erh_J. Reading DataMesFolha_erh first does not fill this
        ''' slot.
        ''' </summary>
        Public ReadOnly Property DataUltMes_erh() As JoinCondition
            Get
                If (Me._DataUltMes_erh_J Is Nothing) Then
                    Me._DataUltMes_erh_J = Me.TearOff.DataUltMes_erh()
                End If
                Return Me._DataUltMes_erh_J
            End Get
        End Property

#End Region
#Region "UsrAprovMesFolha_erh (OneToOne)"
        ''' <summary>
        ''' UsrAprovMesFolha_erh follows the same pattern. Until the property is read, the TearOff
        ''' is not asked for this column's condition.
        ''' </summary>
        Public ReadOnly Property UsrAprovMesFolha_erh() As JoinCondition
            Get
                ' As in every getter, Is Nothing is the only check. Any non-Nothing condition is
                ' kept until ClearJoinConditions runs.
                If (Me._UsrAprovMesFolha_erh_J Is Nothing) Then
                    Me._UsrAprovMesFolha_erh_J = Me.TearOff.UsrAprovMesFolha_erh()
                End If
                ' The cached condition is returned as stored. Later changes made to it through
                ' this reference persist for this JoinClause.
                Return Me._UsrAprovMesFolha_erh_J
            End Get
        End Property

#End Region
    End Class

#End Region

End Class
