' Builds equality join conditions over the EmpRH columns and reuses one condition per column name
' within a shared join clause. TearOffJoinParameter wraps a JoinParameter handed to its
' constructor. Each of its properties looks up its column name in that clause's JoinConditions. On
' a miss, it constructs a JoinCondition bound to the matching _EmpRH.Parameters member, with the
' Equal operand and the "EmpRH" tag, and registers it. JoinClause sits in front: each of its
' properties asks its TearOff once and keeps the answer in a private field, so repeated reads skip
' TearOff entirely. The clause is the shared state, so tear-offs over one JoinParameter reuse each
' other's conditions, and a tear-off needs a non-Nothing clause before any property is read.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _EmpRH
	Inherits SqlClientEntity
	
		
	#Region "Where Clause"
    Partial Public Class JoinClause

        ''' <summary>
        ''' Fetches the condition from TearOff on the first read and returns the cached field on
        ''' every read after that.
        ''' </summary>
        Public ReadOnly Property DataAprovMesFolha_erh As JoinCondition
            Get
                ' If TearOff yields Nothing, the field stays Nothing and the next read asks
                ' TearOff again, so a Nothing result is never cached.
                If _DataAprovMesFolha_erh_J Is Nothing Then
                    ' Only this line reaches TearOff. Whatever object it returns is stored as is,
                    ' with no check of its name, operand or tag, and becomes the answer for every
                    ' later read of this property.
                    _DataAprovMesFolha_erh_J = Me.TearOff.DataAprovMesFolha_erh
                End If
                ' Once the field is filled, later changes in the clause behind TearOff, such as a
                ' different condition put under the same name, do not reach this property. It
                ' keeps returning the value it stored first.
                Return _DataAprovMesFolha_erh_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern as DataAprovMesFolha_erh, for PorcFAP_erh.
        ''' </summary>
        Public ReadOnly Property PorcFAP_erh As JoinCondition
            Get
                ' The test looks only at this property's own field, so a filled
                ' DataAprovMesFolha_erh cache above does nothing for it. Each column is fetched
                ' from TearOff on its own first read.
                If _PorcFAP_erh_J Is Nothing Then
                    ' Example: reading DataAprovMesFolha_erh and then PorcFAP_erh makes two
                    ' TearOff calls. A second read of PorcFAP_erh makes none, since its field is
                    ' already set.
                    _PorcFAP_erh_J = Me.TearOff.PorcFAP_erh
                End If
                Return _PorcFAP_erh_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern, for NumProcFAP_erh.
        ''' </summary>
        Public ReadOnly Property NumProcFAP_erh As JoinCondition
            Get
                If _NumProcFAP_erh_J Is Nothing Then
                    ' If Me.TearOff itself returns Nothing, this member access throws
                    ' NullReferenceException. Because the field is still Nothing, the next read
                    ' tries again and fails the same way.
                    _NumProcFAP_erh_J = Me.TearOff.NumProcFAP_erh
                End If
                ' The value comes only from the field, never straight from TearOff, so the first
                ' read and all later reads hand back the same stored value.
                Return _NumProcFAP_erh_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern, for NumProcRAT_erh.
        ''' </summary>
        Public ReadOnly Property NumProcRAT_erh As JoinCondition
            Get
                If _NumProcRAT_erh_J Is Nothing Then
                    ' The store must stay ahead of the Return below, because the Return reads the
                    ' field rather than the TearOff result; on the first read the caller gets its
                    ' answer only through this assignment.
                    _NumProcRAT_erh_J = Me.TearOff.NumProcRAT_erh
                End If
                Return _NumProcRAT_erh_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern, for CodTercsSusp_erh.
        ''' </summary>
        Public ReadOnly Property CodTercsSusp_erh As JoinCondition
            Get
                If _CodTercsSusp_erh_J Is Nothing Then
                    _CodTercsSusp_erh_J = Me.TearOff.CodTercsSusp_erh
                End If
                Return _CodTercsSusp_erh_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern, for IndContribuicao_erh.
        ''' </summary>
        Public ReadOnly Property IndContribuicao_erh As JoinCondition
            Get
                If _IndContribuicao_erh_J Is Nothing Then
                    ' Example: if TearOff answers Nothing on the first read and an object on the
                    ' second, the first read returns Nothing, the second stores and returns the
                    ' object, and from then on TearOff is not asked for IndContribuicao_erh.
                    _IndContribuicao_erh_J = Me.TearOff.IndContribuicao_erh
                End If
                Return _IndContribuicao_erh_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern, for TipoLotacaoTrib_erh.
        ''' </summary>
        Public ReadOnly Property TipoLotacaoTrib_erh As JoinCondition
            Get
                If _TipoLotacaoTrib_erh_J Is Nothing Then
                    ' Example: on a fresh JoinClause, reading TipoLotacaoTrib_erh three times
                    ' calls TearOff once, as long as that first call returns an object. The second
                    ' and third reads stop at the test above.
                    _TipoLotacaoTrib_erh_J = Me.TearOff.TipoLotacaoTrib_erh
                End If
                Return _TipoLotacaoTrib_erh_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern, for DtProducaoeSocial_erh.
        ''' </summary>
        Public ReadOnly Property DtProducaoeSocial_erh As JoinCondition
            Get
                If _DtProducaoeSocial_erh_J Is Nothing Then
                    _DtProducaoeSocial_erh_J = Me.TearOff.DtProducaoeSocial_erh
                End If
                Return _DtProducaoeSocial_erh_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern, for EnviarESocial_erh.
        ''' </summary>
        Public ReadOnly Property EnviarESocial_erh As JoinCondition
            Get
                If _EnviarESocial_erh_J Is Nothing Then
                    _EnviarESocial_erh_J = Me.TearOff.EnviarESocial_erh
                End If
                Return _EnviarESocial_erh_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern, for TipoAmbienteES_erh.
        ''' </summary>
        Public ReadOnly Property TipoAmbienteES_erh As JoinCondition
            Get
                If _TipoAmbienteES_erh_J Is Nothing Then
                    ' Each cached property needs its own backing field. If two properties shared
                    ' one field, whichever was read first would fill it, and the other would then
                    ' return that column's condition instead of its own.
                    _TipoAmbienteES_erh_J = Me.TearOff.TipoAmbienteES_erh
                End If
                Return _TipoAmbienteES_erh_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern, for DataInicio_erh.
        ''' </summary>
        Public ReadOnly Property DataInicio_erh As JoinCondition
            Get
                If _DataInicio_erh_J Is Nothing Then
                    ' This getter writes nothing but its own field. Any change to a clause happens
                    ' inside the TearOff member it calls, not here.
                    _DataInicio_erh_J = Me.TearOff.DataInicio_erh
                End If
                Return _DataInicio_erh_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern, for PorcContribSocialFGTS_erh.
        ''' </summary>
        Public ReadOnly Property PorcContribSocialFGTS_erh As JoinCondition
            Get
                If _PorcContribSocialFGTS_erh_J Is Nothing Then
                    ' Like the other cached properties, PorcContribSocialFGTS_erh has only a
                    ' getter, so callers can obtain the cached condition through JoinClause but
                    ' cannot replace it.
                    _PorcContribSocialFGTS_erh_J = Me.TearOff.PorcContribSocialFGTS_erh
                End If
                Return _PorcContribSocialFGTS_erh_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(false)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Wraps one JoinParameter. Every condition built through this tear-off is stored in
            ''' that clause and read back from it, so tear-offs over the same clause see the same
            ''' conditions. The constructor accepts Nothing without complaint; the failure only
            ''' appears as a NullReferenceException on the first property read.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' No other member assigns _clause, so the clause chosen here is the one every
                ' property below reads and changes for the life of the tear-off.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Get-or-create: returns the condition already held under "Empresa_erh", otherwise
            ''' builds one and adds it to the clause. Reading the property is therefore enough to
            ''' change the clause, even if the caller only wanted to look.
            ''' </summary>
            Public ReadOnly Property Empresa_erh() As JoinCondition
                Get
                    ' Assigned on both branches below, so the initial Nothing is never returned.
                    Dim where As JoinCondition = Nothing

                    ' The lookup key and the name passed to the constructor are the same literal.
                    ' If they are ever made to differ, a later read may miss the condition
                    ' registered here and add another.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_erh") Then
                        ' This branch never touches _EmpRH.Parameters. It hands back whatever is
                        ' stored under the key, even an entry added by other code with a different
                        ' parameter or operand.
                        where = Me._clause.JoinConditions("Empresa_erh")
                    Else
                        ' Every new condition starts with the Equal operand and the "EmpRH" tag.
                        ' The remaining arguments are fixed values shared by all properties in
                        ' this class.
                        where = New JoinCondition("Empresa_erh", _EmpRH.Parameters.Empresa_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        ' Registration has to happen before the return, so the next read takes the
                        ' lookup branch instead of building a second condition.
                        Me._clause.AddJoinCondition(where)
                    End If

                    ' Example: on a clause with no entries, reading Empresa_erh builds and adds
                    ' one condition. Reading NatEst_erh then adds a second under its own key.
                    ' Reading Empresa_erh again finds its key and returns the first condition,
                    ' leaving two entries.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern as Empresa_erh, keyed and named "NatEst_erh".
            ''' </summary>
            Public ReadOnly Property NatEst_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    ' A debugger watch or quick-view of NatEst_erh also runs this getter. Merely
                    ' inspecting it on a clause that lacks the entry therefore adds one.
                    If Me._clause.JoinConditions.ContainsKey("NatEst_erh") Then
                        where = Me._clause.JoinConditions("NatEst_erh")
                    Else
                        ' _EmpRH.Parameters.NatEst_erh is read only on this miss branch. The empty
                        ' string, False and Nothing sit in the same positions as in Empresa_erh,
                        ' so conditions built here differ from each other only in name and
                        ' parameter.
                        where = New JoinCondition("NatEst_erh", _EmpRH.Parameters.NatEst_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "AtvEco_erh".
            ''' </summary>
            Public ReadOnly Property AtvEco_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("AtvEco_erh") Then
                        ' The ContainsKey literal and the indexer literal must also match each
                        ' other. If they drifted apart, the test would pass on one key while this
                        ' read went to a different entry.
                        where = Me._clause.JoinConditions("AtvEco_erh")
                    Else
                        where = New JoinCondition("AtvEco_erh", _EmpRH.Parameters.AtvEco_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "CnaeFisc_erh".
            ''' </summary>
            Public ReadOnly Property CnaeFisc_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    ' Example: two tear-offs are built over the same JoinParameter. The first
                    ' reads CnaeFisc_erh and adds it. The second then reads CnaeFisc_erh, finds
                    ' the key and returns that same registered condition instead of building
                    ' another.
                    If Me._clause.JoinConditions.ContainsKey("CnaeFisc_erh") Then
                        where = Me._clause.JoinConditions("CnaeFisc_erh")
                    Else
                        where = New JoinCondition("CnaeFisc_erh", _EmpRH.Parameters.CnaeFisc_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "CodGPS_erh".
            ''' </summary>
            Public ReadOnly Property CodGPS_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("CodGPS_erh") Then
                        where = Me._clause.JoinConditions("CodGPS_erh")
                    Else
                        ' The operand is fixed at Equal and the getter takes no arguments, so this
                        ' property alone cannot produce a CodGPS_erh condition with any other
                        ' operand.
                        where = New JoinCondition("CodGPS_erh", _EmpRH.Parameters.CodGPS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "CodFPAS_erh".
            ''' </summary>
            Public ReadOnly Property CodFPAS_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("CodFPAS_erh") Then
                        where = Me._clause.JoinConditions("CodFPAS_erh")
                    Else
                        ' The condition is created before it is added. If the JoinCondition
                        ' constructor throws, AddJoinCondition is never reached and the clause is
                        ' left as it was.
                        where = New JoinCondition("CodFPAS_erh", _EmpRH.Parameters.CodFPAS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        ' If AddJoinCondition throws, the condition built on the line above is not
                        ' returned, and the next read of CodFPAS_erh runs the whole miss branch
                        ' again.
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "CodTerc_erh".
            ''' </summary>
            Public ReadOnly Property CodTerc_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("CodTerc_erh") Then
                        where = Me._clause.JoinConditions("CodTerc_erh")
                    Else
                        ' Example: on a clause already holding Empresa_erh and NatEst_erh, reading
                        ' CodTerc_erh misses, builds a condition tagged EmpRH and adds it, leaving
                        ' three registered. A second read finds it, and no fourth is built.
                        where = New JoinCondition("CodTerc_erh", _EmpRH.Parameters.CodTerc_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "CodFGTS_erh".
            ''' </summary>
            Public ReadOnly Property CodFGTS_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    ' The key is matched exactly as written, including the _erh suffix. A
                    ' condition a caller registered under the bare column name is not found here,
                    ' and this getter adds its own.
                    If Me._clause.JoinConditions.ContainsKey("CodFGTS_erh") Then
                        where = Me._clause.JoinConditions("CodFGTS_erh")
                    Else
                        where = New JoinCondition("CodFGTS_erh", _EmpRH.Parameters.CodFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "DtEncAtv_erh".
            ''' </summary>
            Public ReadOnly Property DtEncAtv_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("DtEncAtv_erh") Then
                        where = Me._clause.JoinConditions("DtEncAtv_erh")
                    Else
                        ' Nothing in this getter varies by column. Apart from the name and the
                        ' parameter, its arguments are the same literals used in every property of
                        ' this class.
                        where = New JoinCondition("DtEncAtv_erh", _EmpRH.Parameters.DtEncAtv_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcFGTS_erh".
            ''' </summary>
            Public ReadOnly Property PorcFGTS_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    ' PorcFGTS_erh and PorcMultaFGTS_erh further down are separate keys. Reading
                    ' one never satisfies the ContainsKey test of the other.
                    If Me._clause.JoinConditions.ContainsKey("PorcFGTS_erh") Then
                        where = Me._clause.JoinConditions("PorcFGTS_erh")
                    Else
                        where = New JoinCondition("PorcFGTS_erh", _EmpRH.Parameters.PorcFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcEmp_erh".
            ''' </summary>
            Public ReadOnly Property PorcEmp_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcEmp_erh") Then
                        where = Me._clause.JoinConditions("PorcEmp_erh")
                    Else
                        ' PorcEmp_erh, PorteEmp_erh and PorcINSSEmp_erh differ by a few letters.
                        ' If a copy edit leaves one of them holding another's literal, two
                        ' properties share a key and return each other's condition.
                        where = New JoinCondition("PorcEmp_erh", _EmpRH.Parameters.PorcEmp_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcSEBRAE_erh".
            ''' </summary>
            Public ReadOnly Property PorcSEBRAE_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcSEBRAE_erh") Then
                        where = Me._clause.JoinConditions("PorcSEBRAE_erh")
                    Else
                        ' Registration goes through AddJoinCondition rather than writing to
                        ' JoinConditions, so the clause decides how the condition is stored. The
                        ' ContainsKey test above relies on that method placing it under its name.
                        where = New JoinCondition("PorcSEBRAE_erh", _EmpRH.Parameters.PorcSEBRAE_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcFAEREA_erh".
            ''' </summary>
            Public ReadOnly Property PorcFAEREA_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcFAEREA_erh") Then
                        ' On a hit, a read costs only the key test and one lookup. The parameter
                        ' is read and a new condition is created on the first miss only.
                        where = Me._clause.JoinConditions("PorcFAEREA_erh")
                    Else
                        where = New JoinCondition("PorcFAEREA_erh", _EmpRH.Parameters.PorcFAEREA_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcDPC_erh".
            ''' </summary>
            Public ReadOnly Property PorcDPC_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcDPC_erh") Then
                        where = Me._clause.JoinConditions("PorcDPC_erh")
                    Else
                        ' Example: reading PorcDPC_erh, PorcINCRA_erh and PorcDPC_erh in that
                        ' order on an empty clause builds two conditions, not three, because the
                        ' third read takes the lookup branch.
                        where = New JoinCondition("PorcDPC_erh", _EmpRH.Parameters.PorcDPC_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcINCRA_erh".
            ''' </summary>
            Public ReadOnly Property PorcINCRA_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcINCRA_erh") Then
                        where = Me._clause.JoinConditions("PorcINCRA_erh")
                    Else
                        where = New JoinCondition("PorcINCRA_erh", _EmpRH.Parameters.PorcINCRA_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcSESI_erh".
            ''' </summary>
            Public ReadOnly Property PorcSESI_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    ' PorcSESI_erh and PorcSESC_erh below differ by one letter in their keys. Both
                    ' literals must stay exactly as written so that each property keeps its own
                    ' entry.
                    If Me._clause.JoinConditions.ContainsKey("PorcSESI_erh") Then
                        where = Me._clause.JoinConditions("PorcSESI_erh")
                    Else
                        where = New JoinCondition("PorcSESI_erh", _EmpRH.Parameters.PorcSESI_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcSESC_erh".
            ''' </summary>
            Public ReadOnly Property PorcSESC_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcSESC_erh") Then
                        where = Me._clause.JoinConditions("PorcSESC_erh")
                    Else
                        where = New JoinCondition("PorcSESC_erh", _EmpRH.Parameters.PorcSESC_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcSEST_erh".
            ''' </summary>
            Public ReadOnly Property PorcSEST_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcSEST_erh") Then
                        where = Me._clause.JoinConditions("PorcSEST_erh")
                    Else
                        ' The last argument, "EmpRH", is the same for every condition in this
                        ' class while the name changes, so within one clause the tag does not tell
                        ' these conditions apart; the name does.
                        where = New JoinCondition("PorcSEST_erh", _EmpRH.Parameters.PorcSEST_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcSENAR_erh".
            ''' </summary>
            Public ReadOnly Property PorcSENAR_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcSENAR_erh") Then
                        where = Me._clause.JoinConditions("PorcSENAR_erh")
                    Else
                        where = New JoinCondition("PorcSENAR_erh", _EmpRH.Parameters.PorcSENAR_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcSENAI_erh".
            ''' </summary>
            Public ReadOnly Property PorcSENAI_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcSENAI_erh") Then
                        where = Me._clause.JoinConditions("PorcSENAI_erh")
                    Else
                        ' The same where value is both registered and returned, so on the first
                        ' read the caller and the clause get the condition built on the line
                        ' above.
                        where = New JoinCondition("PorcSENAI_erh", _EmpRH.Parameters.PorcSENAI_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcSENAC_erh".
            ''' </summary>
            Public ReadOnly Property PorcSENAC_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcSENAC_erh") Then
                        where = Me._clause.JoinConditions("PorcSENAC_erh")
                    Else
                        where = New JoinCondition("PorcSENAC_erh", _EmpRH.Parameters.PorcSENAC_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcSENAT_erh".
            ''' </summary>
            Public ReadOnly Property PorcSENAT_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcSENAT_erh") Then
                        where = Me._clause.JoinConditions("PorcSENAT_erh")
                    Else
                        where = New JoinCondition("PorcSENAT_erh", _EmpRH.Parameters.PorcSENAT_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcEDUC_erh".
            ''' </summary>
            Public ReadOnly Property PorcEDUC_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcEDUC_erh") Then
                        where = Me._clause.JoinConditions("PorcEDUC_erh")
                    Else
                        where = New JoinCondition("PorcEDUC_erh", _EmpRH.Parameters.PorcEDUC_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcSESCOOP_erh".
            ''' </summary>
            Public ReadOnly Property PorcSESCOOP_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    ' PorcSESCOOP_erh begins with the same letters as PorcSESC_erh, but
                    ' ContainsKey compares whole keys, so a PorcSESC_erh entry does not count as a
                    ' hit here.
                    If Me._clause.JoinConditions.ContainsKey("PorcSESCOOP_erh") Then
                        where = Me._clause.JoinConditions("PorcSESCOOP_erh")
                    Else
                        where = New JoinCondition("PorcSESCOOP_erh", _EmpRH.Parameters.PorcSESCOOP_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PartcPAT_erh".
            ''' </summary>
            Public ReadOnly Property PartcPAT_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PartcPAT_erh") Then
                        where = Me._clause.JoinConditions("PartcPAT_erh")
                    Else
                        where = New JoinCondition("PartcPAT_erh", _EmpRH.Parameters.PartcPAT_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "NumeroBancoFGTS_erh".
            ''' </summary>
            Public ReadOnly Property NumeroBancoFGTS_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    ' NumeroBancoFGTS_erh, ContaBancoFGTS_erh, BancoFGTS_erh and AgenciaFGTS_erh
                    ' each keep a separate entry. Reading all four on an empty clause makes four
                    ' AddJoinCondition calls, one per getter.
                    If Me._clause.JoinConditions.ContainsKey("NumeroBancoFGTS_erh") Then
                        where = Me._clause.JoinConditions("NumeroBancoFGTS_erh")
                    Else
                        where = New JoinCondition("NumeroBancoFGTS_erh", _EmpRH.Parameters.NumeroBancoFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "ContaBancoFGTS_erh".
            ''' </summary>
            Public ReadOnly Property ContaBancoFGTS_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("ContaBancoFGTS_erh") Then
                        where = Me._clause.JoinConditions("ContaBancoFGTS_erh")
                    Else
                        ' _EmpRH.Parameters.ContaBancoFGTS_erh is passed on without any check
                        ' here. Whatever value that member yields, JoinCondition's constructor is
                        ' what decides the outcome.
                        where = New JoinCondition("ContaBancoFGTS_erh", _EmpRH.Parameters.ContaBancoFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "BancoFGTS_erh".
            ''' </summary>
            Public ReadOnly Property BancoFGTS_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("BancoFGTS_erh") Then
                        where = Me._clause.JoinConditions("BancoFGTS_erh")
                    Else
                        where = New JoinCondition("BancoFGTS_erh", _EmpRH.Parameters.BancoFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "AgenciaFGTS_erh".
            ''' </summary>
            Public ReadOnly Property AgenciaFGTS_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("AgenciaFGTS_erh") Then
                        where = Me._clause.JoinConditions("AgenciaFGTS_erh")
                    Else
                        where = New JoinCondition("AgenciaFGTS_erh", _EmpRH.Parameters.AgenciaFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcOutros_erh".
            ''' </summary>
            Public ReadOnly Property PorcOutros_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcOutros_erh") Then
                        where = Me._clause.JoinConditions("PorcOutros_erh")
                    Else
                        ' No member of this class removes an entry from the clause. Once
                        ' PorcOutros_erh is added, later reads find it until something outside
                        ' this class changes the clause.
                        where = New JoinCondition("PorcOutros_erh", _EmpRH.Parameters.PorcOutros_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PisPasep_erh".
            ''' </summary>
            Public ReadOnly Property PisPasep_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PisPasep_erh") Then
                        where = Me._clause.JoinConditions("PisPasep_erh")
                    Else
                        where = New JoinCondition("PisPasep_erh", _EmpRH.Parameters.PisPasep_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorteEmp_erh".
            ''' </summary>
            Public ReadOnly Property PorteEmp_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorteEmp_erh") Then
                        where = Me._clause.JoinConditions("PorteEmp_erh")
                    Else
                        where = New JoinCondition("PorteEmp_erh", _EmpRH.Parameters.PorteEmp_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "CodPesResp_erh".
            ''' </summary>
            Public ReadOnly Property CodPesResp_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("CodPesResp_erh") Then
                        where = Me._clause.JoinConditions("CodPesResp_erh")
                    Else
                        where = New JoinCondition("CodPesResp_erh", _EmpRH.Parameters.CodPesResp_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "CodPesDir_erh".
            ''' </summary>
            Public ReadOnly Property CodPesDir_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("CodPesDir_erh") Then
                        where = Me._clause.JoinConditions("CodPesDir_erh")
                    Else
                        where = New JoinCondition("CodPesDir_erh", _EmpRH.Parameters.CodPesDir_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcTerc_erh".
            ''' </summary>
            Public ReadOnly Property PorcTerc_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    ' Example: on a tear-off whose constructor got Nothing, a read of PorcTerc_erh
                    ' fails at this ContainsKey call, before New JoinCondition runs, so the failed
                    ' read leaves no half-built condition behind.
                    If Me._clause.JoinConditions.ContainsKey("PorcTerc_erh") Then
                        where = Me._clause.JoinConditions("PorcTerc_erh")
                    Else
                        where = New JoinCondition("PorcTerc_erh", _EmpRH.Parameters.PorcTerc_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcSAT_erh".
            ''' </summary>
            Public ReadOnly Property PorcSAT_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcSAT_erh") Then
                        where = Me._clause.JoinConditions("PorcSAT_erh")
                    Else
                        where = New JoinCondition("PorcSAT_erh", _EmpRH.Parameters.PorcSAT_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "CodEmpRE_erh".
            ''' </summary>
            Public ReadOnly Property CodEmpRE_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("CodEmpRE_erh") Then
                        where = Me._clause.JoinConditions("CodEmpRE_erh")
                    Else
                        where = New JoinCondition("CodEmpRE_erh", _EmpRH.Parameters.CodEmpRE_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "CodEmpSeqRE_erh".
            ''' </summary>
            Public ReadOnly Property CodEmpSeqRE_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("CodEmpSeqRE_erh") Then
                        where = Me._clause.JoinConditions("CodEmpSeqRE_erh")
                    Else
                        where = New JoinCondition("CodEmpSeqRE_erh", _EmpRH.Parameters.CodEmpSeqRE_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "MesComercial_erh".
            ''' </summary>
            Public ReadOnly Property MesComercial_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("MesComercial_erh") Then
                        where = Me._clause.JoinConditions("MesComercial_erh")
                    Else
                        where = New JoinCondition("MesComercial_erh", _EmpRH.Parameters.MesComercial_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcINSSEmp_erh".
            ''' </summary>
            Public ReadOnly Property PorcINSSEmp_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcINSSEmp_erh") Then
                        where = Me._clause.JoinConditions("PorcINSSEmp_erh")
                    Else
                        where = New JoinCondition("PorcINSSEmp_erh", _EmpRH.Parameters.PorcINSSEmp_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "MatINSS_erh".
            ''' </summary>
            Public ReadOnly Property MatINSS_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("MatINSS_erh") Then
                        where = Me._clause.JoinConditions("MatINSS_erh")
                    Else
                        where = New JoinCondition("MatINSS_erh", _EmpRH.Parameters.MatINSS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed and named "PorcMultaFGTS_erh".
            ''' </summary>
            Public ReadOnly Property PorcMultaFGTS_erh() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey("PorcMultaFGTS_erh") Then
                        where = Me._clause.JoinConditions("PorcMultaFGTS_erh")
                    Else
                        where = New JoinCondition("PorcMultaFGTS_erh", _EmpRH.Parameters.PorcMultaFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
                        Me._clause.AddJoinCondition(where)
                    End If

                    ' As in every getter above, what comes back is the condition now registered
                    ' under this name, whether it was found or just added.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only in the constructor. Every property above reads and writes conditions
            ''' through it.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
    End Class	
	#End Region	

End Class
