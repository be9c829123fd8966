' Builds and hands out equality join conditions on the columns of the HistoricoProvDescFunc table
' for query building. TearOffJoinParameter does the real work: each of its properties looks up the
' field's condition in the JoinConditions dictionary of the JoinParameter it wraps and, if it is
' absent, creates one and registers it there. JoinClause sits in front of a TearOff and keeps each
' condition it fetches in a private field per column, so later reads skip the lookup. All readers
' share the clause's condition dictionary, keyed by field name. No call order is needed, because
' the first read of any field creates what it needs.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


Partial Public MustInherit Class _HistoricoProvDescFunc
    Inherits SqlClientEntity

#Region "JoinClause Class"

    Partial Public Class JoinClause

#Region "TearOff's class"

        <ComVisible(false)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Exposes one JoinCondition per field of HistoricoProvDescFunc, kept in the
            ''' JoinParameter passed here. Apart from that reference the wrapper holds no state
            ''' of its own, so several wrappers over one clause share the same conditions.
            ''' ComVisible(false) keeps the class out of COM interop. A clause of Nothing is
            ''' accepted here, but the first property read then fails with
            ''' NullReferenceException on _clause.JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' Only the reference is kept here. JoinConditions is read through it on every
                ' property call, so conditions that other code adds to the same clause after this
                ' constructor runs are found by the lookups below.
                _clause = clause
            End Sub

            ''' <summary>
            ''' Get-or-create for Num_PDFunc. It returns the condition the clause already holds
            ''' for this field. Otherwise it creates one, registers it on the clause and returns
            ''' it, so repeated reads give the same instance.
            ''' </summary>
            Public ReadOnly Property Num_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Both branches assign this local before the Return, so the getter yields
                    ' either the stored entry for the key or the condition just built. It can be
                    ' Nothing only when Nothing itself is stored under the key.
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Keep this key, the name read on the next line and the first constructor
                    ' argument below as the same string as the property name. If they differ,
                    ' this check can miss the condition already stored for the field, and
                    ' every read then builds and adds another one. That breaks the rule that
                    ' each field gets exactly one condition.
                    If _clause.JoinConditions.ContainsKey("Num_PDFunc") Then
                        ' Taken when the key is already present, whether it was added by an
                        ' earlier read of this property, by another tear-off on the same clause,
                        ' or by other code. No new object is built and nothing is added, so the
                        ' clause keeps a single entry for the field.
                        where = _clause.JoinConditions("Num_PDFunc")
                    Else
                        ' Every condition in this class is built with Operand.Equal, so a join
                        ' on the field matches only equal values. The other arguments are
                        ' identical for all fields, and only the field name and its Parameters
                        ' entry change. The table name "HistoricoProvDescFunc" is repeated in
                        ' every block and must stay the same in each.
                        where = New Talledex.UAU.DAL.JoinCondition("Num_PDFunc", Parameters.Num_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        ' Registering the new condition on the shared JoinParameter lets the
                        ' next read return this same instance instead of building a new one.
                        ' This holds for this tear-off and for any other tear-off built over
                        ' the same clause. Settings a caller puts on the returned condition
                        ' therefore stay in effect for all later reads of this field.
                        _clause.AddJoinCondition(where)
                    End If
                    ' Example: on a clause with no conditions, the first read misses the key,
                    ' builds the condition and adds it, so JoinConditions grows from 0 to 1 entry.
                    ' A second read finds the key, takes the If branch and returns that same
                    ' object, and the count stays at 1.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each property below repeats the Num_PDFunc block. The field name appears in
            ''' three places (the lookup, the read and the constructor), and the Parameters
            ''' member must match it too. When copying a block, change all four together.
            ''' </summary>
            Public ReadOnly Property CodProvDesc_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Same get-or-create as Num_PDFunc, but keyed by CodProvDesc_PDFunc. Reading
                    ' both on a fresh clause leaves two entries, one per key, holding two
                    ' independent condition objects.
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodProvDesc_PDFunc") Then
                        where = _clause.JoinConditions("CodProvDesc_PDFunc")
                    Else
                        ' Arguments follow the fixed order used by every block: the field name,
                        ' that field's Parameters entry, then the shared constant values. Passing
                        ' another field's Parameters entry here would still compile, and nothing
                        ' in this getter checks that the name and the entry match.
                        where = New Talledex.UAU.DAL.JoinCondition("CodProvDesc_PDFunc", Parameters.CodProvDesc_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Keep the casing of this key identical to the name passed to the constructor
                    ' below. The stored entry and the lookup then use the same text, however the
                    ' dictionary compares keys.
                    If _clause.JoinConditions.ContainsKey("NumCapRH_PDFunc") Then
                        where = _clause.JoinConditions("NumCapRH_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumCapRH_PDFunc", Parameters.NumCapRH_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        ' AddJoinCondition is reached only after ContainsKey returned False, so
                        ' this getter never asks the clause to add a second condition under a key
                        ' it already holds.
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Every getter here has a side effect on first use. Simply reading
                    ' CodEmp_PDFunc on a clause adds a condition for it, even when the caller
                    ' discards the result.
                    If _clause.JoinConditions.ContainsKey("CodEmp_PDFunc") Then
                        where = _clause.JoinConditions("CodEmp_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodEmp_PDFunc", Parameters.CodEmp_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' To test whether a Descricao_PDFunc condition exists without creating one,
                    ' check JoinConditions.ContainsKey on the JoinParameter itself. Reading this
                    ' property registers a condition when the key is missing.
                    If _clause.JoinConditions.ContainsKey("Descricao_PDFunc") Then
                        where = _clause.JoinConditions("Descricao_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Descricao_PDFunc", Parameters.Descricao_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Tipo_PDFunc and TipoCalculo_PDFunc share a prefix but are distinct keys.
                    ' ContainsKey matches whole keys, so reading one never returns or blocks the
                    ' other.
                    If _clause.JoinConditions.ContainsKey("Tipo_PDFunc") Then
                        where = _clause.JoinConditions("Tipo_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Tipo_PDFunc", Parameters.Tipo_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCalculo_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Example: on a fresh clause, reading Tipo_PDFunc, then TipoCalculo_PDFunc,
                    ' then Tipo_PDFunc again adds two entries in total. The third read returns the
                    ' object made by the first.
                    If _clause.JoinConditions.ContainsKey("TipoCalculo_PDFunc") Then
                        where = _clause.JoinConditions("TipoCalculo_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoCalculo_PDFunc", Parameters.TipoCalculo_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeValor_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Any two places in a query build that read QtdeValor_PDFunc through the same
                    ' clause receive one shared condition object rather than two separate ones, so
                    ' they cannot set it up differently.
                    If _clause.JoinConditions.ContainsKey("QtdeValor_PDFunc") Then
                        where = _clause.JoinConditions("QtdeValor_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("QtdeValor_PDFunc", Parameters.QtdeValor_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porcentual_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Same pattern for Porcentual_PDFunc. A miss both builds the condition and
                    ' registers it, so the clause's count of conditions grows by one on the first
                    ' read only.
                    If _clause.JoinConditions.ContainsKey("Porcentual_PDFunc") Then
                        where = _clause.JoinConditions("Porcentual_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Porcentual_PDFunc", Parameters.Porcentual_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseCalculo_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Which conditions a clause holds depends only on which getters were read, not
                    ' on the order of the reads. The order only decides when each AddJoinCondition
                    ' call happens.
                    If _clause.JoinConditions.ContainsKey("BaseCalculo_PDFunc") Then
                        where = _clause.JoinConditions("BaseCalculo_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("BaseCalculo_PDFunc", Parameters.BaseCalculo_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property HoraExtraDSR_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' After the first read of HoraExtraDSR_PDFunc, each further read costs one
                    ' ContainsKey and one indexer lookup, with no allocation.
                    If _clause.JoinConditions.ContainsKey("HoraExtraDSR_PDFunc") Then
                        where = _clause.JoinConditions("HoraExtraDSR_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("HoraExtraDSR_PDFunc", Parameters.HoraExtraDSR_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDSR_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Once added, the PorcDSR_PDFunc condition lives in the clause's dictionary
                    ' and not in this tear-off, so it stays reachable through the clause even
                    ' after this wrapper is gone.
                    If _clause.JoinConditions.ContainsKey("PorcDSR_PDFunc") Then
                        where = _clause.JoinConditions("PorcDSR_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PorcDSR_PDFunc", Parameters.PorcDSR_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property RAIS_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' If other code already put a condition under RAIS_PDFunc in the clause with
                    ' different settings, this getter returns that object unchanged rather than
                    ' one built with Operand.Equal.
                    If _clause.JoinConditions.ContainsKey("RAIS_PDFunc") Then
                        where = _clause.JoinConditions("RAIS_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("RAIS_PDFunc", Parameters.RAIS_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategDirf_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CategDirf_PDFunc") Then
                        where = _clause.JoinConditions("CategDirf_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CategDirf_PDFunc", Parameters.CategDirf_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Rescisao_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' JoinClause.Rescisao_PDFunc reads this getter once and keeps the result, so
                    ' the condition created or found here is the one that property goes on
                    ' returning.
                    If _clause.JoinConditions.ContainsKey("Rescisao_PDFunc") Then
                        where = _clause.JoinConditions("Rescisao_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Rescisao_PDFunc", Parameters.Rescisao_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Irrf_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' JoinClause.Irrf_PDFunc likewise fetches Irrf_PDFunc once. Later reads
                    ' through JoinClause do not reach this lookup again while that cache field is
                    ' filled.
                    If _clause.JoinConditions.ContainsKey("Irrf_PDFunc") Then
                        where = _clause.JoinConditions("Irrf_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Irrf_PDFunc", Parameters.Irrf_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Inss_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' When JoinClause's TearOff wraps the same clause, reading Inss_PDFunc here
                    ' directly and reading it through JoinClause give the same object, because
                    ' both routes end at this get-or-create.
                    If _clause.JoinConditions.ContainsKey("Inss_PDFunc") Then
                        where = _clause.JoinConditions("Inss_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Inss_PDFunc", Parameters.Inss_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fgts_PDFunc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Fgts_PDFunc is the last field in this group. A field added to the tear-off
                    ' needs its own block in this form, plus a cached property in JoinClause if it
                    ' should be reachable there.
                    If _clause.JoinConditions.ContainsKey("Fgts_PDFunc") Then
                        where = _clause.JoinConditions("Fgts_PDFunc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Fgts_PDFunc", Parameters.Fgts_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only by the constructor and never replaced, so a tear-off stays bound to one
            ''' clause for its whole lifetime. The conditions it creates belong to that clause,
            ''' not to the tear-off.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

#End Region

        ''' <summary>
        ''' This property and every one below it follow one pattern: fetch the field's condition
        ''' from TearOff once, then keep it in a private _J field. Adding a field here needs a
        ''' matching _J field and a matching TearOff member with the same name.
        ''' </summary>
        Public ReadOnly Property Rescisao_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The condition is cached in _Rescisao_PDFunc_J on the first read and kept
                ' until ClearJoinConditions sets it back to Nothing. If the clause behind
                ' TearOff otherwise drops or replaces its condition for this field, this
                ' property still returns the old instance. If TearOff returns Nothing,
                ' nothing is cached and the next read asks TearOff again.
                If _Rescisao_PDFunc_J Is Nothing Then
                    ' On a fresh clause the first read runs as follows: _Rescisao_PDFunc_J is
                    ' Nothing, TearOff.Rescisao_PDFunc misses its key, builds the condition and
                    ' adds it to the clause, and that object is stored here. The clause and this
                    ' field then hold the same reference.
                    _Rescisao_PDFunc_J = TearOff.Rescisao_PDFunc
                End If

                ' From the second read on, this returns at once, with no call into TearOff and no
                ' dictionary lookup.
                Return _Rescisao_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Irrf_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Same one-time caching as Rescisao_PDFunc. Once filled, _Irrf_PDFunc_J is
                ' returned even if the clause's condition for Irrf_PDFunc is later replaced.
                If _Irrf_PDFunc_J Is Nothing Then
                    ' Two caches stand behind this read: this private field and the clause's
                    ' JoinConditions entry that TearOff.Irrf_PDFunc fills. After the first read
                    ' both refer to one object.
                    _Irrf_PDFunc_J = TearOff.Irrf_PDFunc
                End If

                Return _Irrf_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Inss_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Inss_PDFunc_J Is Nothing Then
                    ' Each property fills only its own field, so reading Inss_PDFunc leaves the
                    ' cached fields for Irrf_PDFunc and Fgts_PDFunc untouched.
                    _Inss_PDFunc_J = TearOff.Inss_PDFunc
                End If

                Return _Inss_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Fgts_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Fgts_PDFunc_J Is Nothing Then
                    ' If a block is copied and its _J field name is left unchanged, two properties
                    ' share one cache field, and the second returns the first one's condition.
                    ' Keep each field name paired with its property.
                    _Fgts_PDFunc_J = TearOff.Fgts_PDFunc
                End If

                Return _Fgts_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property DecTerceiro_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DecTerceiro_PDFunc_J Is Nothing Then
                    ' Nothing is built in this getter. The value cached is exactly what
                    ' TearOff.DecTerceiro_PDFunc returns, including any settings earlier callers
                    ' gave it.
                    _DecTerceiro_PDFunc_J = TearOff.DecTerceiro_PDFunc
                End If

                Return _DecTerceiro_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Ferias_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Ferias_PDFunc_J Is Nothing Then
                    ' The Is Nothing test, not a separate flag, marks the cache as filled. A field
                    ' that was set back to Nothing is filled again on the next read by asking
                    ' TearOff.
                    _Ferias_PDFunc_J = TearOff.Ferias_PDFunc
                End If

                Return _Ferias_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property PensaoAl_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PensaoAl_PDFunc_J Is Nothing Then
                    ' Reading PensaoAl_PDFunc on a JoinClause whose cache is empty has the same
                    ' side effect as reading TearOff directly: the clause may gain a condition for
                    ' this field.
                    _PensaoAl_PDFunc_J = TearOff.PensaoAl_PDFunc
                End If

                Return _PensaoAl_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property ContSindical_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ContSindical_PDFunc_J Is Nothing Then
                    ' Callers that hold the returned reference keep it even after the cache field
                    ' is reset. A reset affects only what later reads return.
                    _ContSindical_PDFunc_J = TearOff.ContSindical_PDFunc
                End If

                Return _ContSindical_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property BaseAdtoQuinz_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _BaseAdtoQuinz_PDFunc_J Is Nothing Then
                    ' BaseAdtoQuinz_PDFunc is fetched only on demand. A JoinClause that never
                    ' reads it leaves this field Nothing for its whole life.
                    _BaseAdtoQuinz_PDFunc_J = TearOff.BaseAdtoQuinz_PDFunc
                End If

                Return _BaseAdtoQuinz_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property AtInat_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AtInat_PDFunc_J Is Nothing Then
                    _AtInat_PDFunc_J = TearOff.AtInat_PDFunc
                End If

                Return _AtInat_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property VerbaIrrf_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VerbaIrrf_PDFunc_J Is Nothing Then
                    ' VerbaIrrf_PDFunc and Irrf_PDFunc are different properties with different
                    ' cache fields and TearOff members. One name containing the other has no
                    ' effect on either lookup.
                    _VerbaIrrf_PDFunc_J = TearOff.VerbaIrrf_PDFunc
                End If

                Return _VerbaIrrf_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property VerbaDec_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VerbaDec_PDFunc_J Is Nothing Then
                    _VerbaDec_PDFunc_J = TearOff.VerbaDec_PDFunc
                End If

                Return _VerbaDec_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property VerbaInss_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VerbaInss_PDFunc_J Is Nothing Then
                    ' VerbaInss_PDFunc and Inss_PDFunc differ in name, TearOff member and cache
                    ' field, so each keeps its own condition.
                    _VerbaInss_PDFunc_J = TearOff.VerbaInss_PDFunc
                End If

                Return _VerbaInss_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Fixo_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Fixo_PDFunc_J Is Nothing Then
                    _Fixo_PDFunc_J = TearOff.Fixo_PDFunc
                End If

                Return _Fixo_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property ValorLimite_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorLimite_PDFunc_J Is Nothing Then
                    ' ValorLimite_PDFunc returns the cached reference itself, so two callers that
                    ' read it get the same object and see each other's changes to it.
                    _ValorLimite_PDFunc_J = TearOff.ValorLimite_PDFunc
                End If

                Return _ValorLimite_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property ValorExterno_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorExterno_PDFunc_J Is Nothing Then
                    ' ValorExterno_PDFunc and ValorLimite_PDFunc are unrelated caches. Clearing or
                    ' filling one has no effect on the other.
                    _ValorExterno_PDFunc_J = TearOff.ValorExterno_PDFunc
                End If

                Return _ValorExterno_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Instituto_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Instituto_PDFunc_J Is Nothing Then
                    ' After a first read that returned a value, reading Instituto_PDFunc again is
                    ' just a field read and a return.
                    _Instituto_PDFunc_J = TearOff.Instituto_PDFunc
                End If

                Return _Instituto_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_PDFunc_J Is Nothing Then
                    ' UsrCad_PDFunc and UsrAlt_PDFunc have separate cache fields. Filling one
                    ' leaves the other Nothing until it is read.
                    _UsrCad_PDFunc_J = TearOff.UsrCad_PDFunc
                End If

                Return _UsrCad_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property DataCad_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_PDFunc_J Is Nothing Then
                    ' After the first read, the value of DataCad_PDFunc depends only on what
                    ' TearOff returned at that time.
                    _DataCad_PDFunc_J = TearOff.DataCad_PDFunc
                End If

                Return _DataCad_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CodEntidade_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Same one-time caching as the other JoinClause properties. A Nothing result
                ' from TearOff is not cached and is fetched again on the next read.
                If _CodEntidade_PDFunc_J Is Nothing Then
                    _CodEntidade_PDFunc_J = TearOff.CodEntidade_PDFunc
                End If

                Return _CodEntidade_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Cap_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Cap_PDFunc_J Is Nothing Then
                    ' TearOff is read at most once for Cap_PDFunc while the field stays filled.
                    ' Reading it again after a reset may return a different object.
                    _Cap_PDFunc_J = TearOff.Cap_PDFunc
                End If

                Return _Cap_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrAlt_PDFunc_J Is Nothing Then
                    _UsrAlt_PDFunc_J = TearOff.UsrAlt_PDFunc
                End If

                Return _UsrAlt_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataAlt_PDFunc_J Is Nothing Then
                    _DataAlt_PDFunc_J = TearOff.DataAlt_PDFunc
                End If

                Return _DataAlt_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Retencao_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Retencao_PDFunc_J Is Nothing Then
                    _Retencao_PDFunc_J = TearOff.Retencao_PDFunc
                End If

                Return _Retencao_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CodTv_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodTv_PDFunc_J Is Nothing Then
                    ' A JoinClause that never reads CodTv_PDFunc never calls TearOff.CodTv_PDFunc,
                    ' so this class gives the clause no condition for that field.
                    _CodTv_PDFunc_J = TearOff.CodTv_PDFunc
                End If

                Return _CodTv_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CodPesFav_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodPesFav_PDFunc_J Is Nothing Then
                    _CodPesFav_PDFunc_J = TearOff.CodPesFav_PDFunc
                End If

                Return _CodPesFav_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ChequeNominal_PDFunc_J Is Nothing Then
                    ' The ChequeNominal_PDFunc object is shared by every caller of this JoinClause
                    ' until the cache field is reset.
                    _ChequeNominal_PDFunc_J = TearOff.ChequeNominal_PDFunc
                End If

                Return _ChequeNominal_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property DiasTrab_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DiasTrab_PDFunc_J Is Nothing Then
                    ' DiasTrab_PDFunc is distinct from the DiasTrabDesc fields further down, and
                    ' each has its own cache field and TearOff member.
                    _DiasTrab_PDFunc_J = TearOff.DiasTrab_PDFunc
                End If

                Return _DiasTrab_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CodEventoRes_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodEventoRes_PDFunc_J Is Nothing Then
                    ' CodEventoRes_PDFunc, CodEventoPonto_PDFunc and CodEvento_PDFunc are three
                    ' distinct properties with their own fields. Reading one fills only its own
                    ' cache.
                    _CodEventoRes_PDFunc_J = TearOff.CodEventoRes_PDFunc
                End If

                Return _CodEventoRes_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CodEventoPonto_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodEventoPonto_PDFunc_J Is Nothing Then
                    _CodEventoPonto_PDFunc_J = TearOff.CodEventoPonto_PDFunc
                End If

                Return _CodEventoPonto_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Anexos_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Anexos_PDFunc_J Is Nothing Then
                    _Anexos_PDFunc_J = TearOff.Anexos_PDFunc
                End If

                Return _Anexos_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Salario_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Salario_PDFunc_J Is Nothing Then
                    _Salario_PDFunc_J = TearOff.Salario_PDFunc
                End If

                Return _Salario_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Natureza_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Natureza_PDFunc_J Is Nothing Then
                    _Natureza_PDFunc_J = TearOff.Natureza_PDFunc
                End If

                Return _Natureza_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property NumProcINSS_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumProcINSS_PDFunc_J Is Nothing Then
                    ' Example: reading NumProcINSS_PDFunc twice calls TearOff once, and the second
                    ' read returns the field filled by the first.
                    _NumProcINSS_PDFunc_J = TearOff.NumProcINSS_PDFunc
                End If

                Return _NumProcINSS_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property NumProcIRRF_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumProcIRRF_PDFunc_J Is Nothing Then
                    _NumProcIRRF_PDFunc_J = TearOff.NumProcIRRF_PDFunc
                End If

                Return _NumProcIRRF_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property NumProcFGTS_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumProcFGTS_PDFunc_J Is Nothing Then
                    _NumProcFGTS_PDFunc_J = TearOff.NumProcFGTS_PDFunc
                End If

                Return _NumProcFGTS_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property VerbaIrrfPlr_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VerbaIrrfPlr_PDFunc_J Is Nothing Then
                    _VerbaIrrfPlr_PDFunc_J = TearOff.VerbaIrrfPlr_PDFunc
                End If

                Return _VerbaIrrfPlr_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property DiasHoras_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DiasHoras_PDFunc_J Is Nothing Then
                    _DiasHoras_PDFunc_J = TearOff.DiasHoras_PDFunc
                End If

                Return _DiasHoras_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CodIncINSS_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodIncINSS_PDFunc_J Is Nothing Then
                    ' CodIncINSS_PDFunc, CodIncIRRF_PDFunc and CodIncFGTS_PDFunc are cached
                    ' separately. Reading all three costs three TearOff calls the first time and
                    ' none after.
                    _CodIncINSS_PDFunc_J = TearOff.CodIncINSS_PDFunc
                End If

                Return _CodIncINSS_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CodIncIRRF_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodIncIRRF_PDFunc_J Is Nothing Then
                    _CodIncIRRF_PDFunc_J = TearOff.CodIncIRRF_PDFunc
                End If

                Return _CodIncIRRF_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CodIncFGTS_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodIncFGTS_PDFunc_J Is Nothing Then
                    _CodIncFGTS_PDFunc_J = TearOff.CodIncFGTS_PDFunc
                End If

                Return _CodIncFGTS_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property ExtensaoDecisao_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ExtensaoDecisao_PDFunc_J Is Nothing Then
                    _ExtensaoDecisao_PDFunc_J = TearOff.ExtensaoDecisao_PDFunc
                End If

                Return _ExtensaoDecisao_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property InicioValidade_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _InicioValidade_PDFunc_J Is Nothing Then
                    ' InicioValidade_PDFunc and TerminoValidade_PDFunc are independent. Reading
                    ' one does not fill the other, and each returns Nothing only when TearOff
                    ' does.
                    _InicioValidade_PDFunc_J = TearOff.InicioValidade_PDFunc
                End If

                Return _InicioValidade_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property TerminoValidade_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TerminoValidade_PDFunc_J Is Nothing Then
                    _TerminoValidade_PDFunc_J = TearOff.TerminoValidade_PDFunc
                End If

                Return _TerminoValidade_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescFolha_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DiasTrabDescFolha_PDFunc_J Is Nothing Then
                    _DiasTrabDescFolha_PDFunc_J = TearOff.DiasTrabDescFolha_PDFunc
                End If

                Return _DiasTrabDescFolha_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DiasTrabDescAdiant_PDFunc_J Is Nothing Then
                    ' The three DiasTrabDesc properties are read independently, so a query that
                    ' joins on only one of them fetches only that one.
                    _DiasTrabDescAdiant_PDFunc_J = TearOff.DiasTrabDescAdiant_PDFunc
                End If

                Return _DiasTrabDescAdiant_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DiasTrabDescRescisao_PDFunc_J Is Nothing Then
                    _DiasTrabDescRescisao_PDFunc_J = TearOff.DiasTrabDescRescisao_PDFunc
                End If

                Return _DiasTrabDescRescisao_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CapEstorno_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapEstorno_PDFunc_J Is Nothing Then
                    ' CapEstorno_PDFunc has a cache separate from Cap_PDFunc, despite the shared
                    ' prefix.
                    _CapEstorno_PDFunc_J = TearOff.CapEstorno_PDFunc
                End If

                Return _CapEstorno_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Observacao_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Observacao_PDFunc_J Is Nothing Then
                    _Observacao_PDFunc_J = TearOff.Observacao_PDFunc
                End If

                Return _Observacao_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataInicio_PDFunc_J Is Nothing Then
                    ' A query that reads only DataInicio_PDFunc never fetches DataTermino_PDFunc,
                    ' because each property is filled on its own first read.
                    _DataInicio_PDFunc_J = TearOff.DataInicio_PDFunc
                End If

                Return _DataInicio_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataTermino_PDFunc_J Is Nothing Then
                    _DataTermino_PDFunc_J = TearOff.DataTermino_PDFunc
                End If

                Return _DataTermino_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Acao_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Acao_PDFunc_J Is Nothing Then
                    _Acao_PDFunc_J = TearOff.Acao_PDFunc
                End If

                Return _Acao_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property CodEvento_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodEvento_PDFunc_J Is Nothing Then
                    _CodEvento_PDFunc_J = TearOff.CodEvento_PDFunc
                End If

                Return _CodEvento_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property Alocacao_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Alocacao_PDFunc_J Is Nothing Then
                    _Alocacao_PDFunc_J = TearOff.Alocacao_PDFunc
                End If

                Return _Alocacao_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AlocacaoDiasTrabDesc_PDFunc_J Is Nothing Then
                    ' AlocacaoDiasTrabDesc_PDFunc and Alocacao_PDFunc use separate fields. Reading
                    ' the longer name never fills the shorter one's cache.
                    _AlocacaoDiasTrabDesc_PDFunc_J = TearOff.AlocacaoDiasTrabDesc_PDFunc
                End If

                Return _AlocacaoDiasTrabDesc_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property TipoHistorico_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoHistorico_PDFunc_J Is Nothing Then
                    _TipoHistorico_PDFunc_J = TearOff.TipoHistorico_PDFunc
                End If

                Return _TipoHistorico_PDFunc_J
            End Get
        End Property

        Public ReadOnly Property IncImp_PDFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _IncImp_PDFunc_J Is Nothing Then
                    ' IncImp_PDFunc is the last cached property. A field added after it needs the
                    ' same three parts as the others: this getter, its _J field and the TearOff
                    ' member it reads.
                    _IncImp_PDFunc_J = TearOff.IncImp_PDFunc
                End If

                ' Like every property in JoinClause, this returns the reference held in the field,
                ' so repeated reads by different callers share one condition.
                Return _IncImp_PDFunc_J
            End Get
        End Property


    End Class
#End Region

End Class
