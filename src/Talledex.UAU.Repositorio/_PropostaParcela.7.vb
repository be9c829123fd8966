' Gives query-building code access to join conditions on PropostaParcela columns, with one
' JoinCondition per column name. JoinsProxy looks up a joined table by alias. It wraps the
' JoinParameter it finds in a new JoinClause, or returns Nothing when the alias is absent.
' JoinClause exposes some of the columns as properties that fetch a condition through TearOff on
' first use and keep it in a per-column field. TearOffJoinParameter works directly on the
' JoinParameter it wraps: it returns the condition registered under the column name in
' JoinConditions, or builds an Equal condition bound to the matching Parameters member and
' registers it with AddJoinCondition. The JoinParameter's collection is the shared state, so
' callers read a condition through these accessors first and then set values on the object they
' get back.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _PropostaParcela
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        ''' <summary>
        ''' Fetched lazily. TearOff is asked only on the first read, and later reads return the
        ''' cached reference until ClearJoinConditions resets it, even if that condition is
        ''' otherwise removed from or replaced in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property DataIniPeriodoAluguel_ppar() As JoinCondition
            Get
                ' If TearOff returns Nothing, the field stays Nothing and the next read asks
                ' TearOff again.
                If _DataIniPeriodoAluguel_ppar_J Is Nothing Then
                    ' The reference is stored as-is. Changes made through it also reach
                    ' whatever holds the same condition.
                    _DataIniPeriodoAluguel_ppar_J = TearOff.DataIniPeriodoAluguel_ppar
                End If
                ' After the first non-Nothing result, every read of this wrapper returns the
                ' same reference.
                Return _DataIniPeriodoAluguel_ppar_J
            End Get
        End Property

        ''' <summary>
        ''' Works like DataIniPeriodoAluguel_ppar above. The first successful read goes through
        ''' TearOff, and later reads return the field. Adding a column here takes three things: a
        ''' property, its own _J field, and a TearOff member with the same name.
        ''' </summary>
        Public ReadOnly Property DataSegJuros_ppar() As JoinCondition
            Get
                ' Worked case: while _DataSegJuros_ppar_J is Nothing, the first read takes this
                ' branch. A second read finds the field set and goes straight to the Return
                ' without touching TearOff.
                If _DataSegJuros_ppar_J Is Nothing Then
                    ' This is the only write to the field in this getter. Once it stores a
                    ' condition, this property has no path that replaces it.
                    _DataSegJuros_ppar_J = TearOff.DataSegJuros_ppar
                End If
                ' A caller that keeps the returned reference and a caller that reads the property
                ' again hold one object, so values set through either are visible to both.
                Return _DataSegJuros_ppar_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for PorcSegJuros_ppar. Each property caches into its own field, so
        ''' reading this one leaves the cached value of every other column in this wrapper
        ''' untouched.
        ''' </summary>
        Public ReadOnly Property PorcSegJuros_ppar() As JoinCondition
            Get
                If _PorcSegJuros_ppar_J Is Nothing Then
                    ' The TearOff member must be PorcSegJuros_ppar exactly. If this line named
                    ' another member, that column's condition would be cached and returned under
                    ' this property's name.
                    _PorcSegJuros_ppar_J = TearOff.PorcSegJuros_ppar
                End If
                Return _PorcSegJuros_ppar_J
            End Get
        End Property

        ''' <summary>
        ''' CarenciaAtraso_ppar and CarenciaAtrasoCorrecao_ppar below use separate fields and
        ''' separate TearOff members. The shared prefix creates no link between their conditions.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_ppar() As JoinCondition
            Get
                If _CarenciaAtraso_ppar_J Is Nothing Then
                    _CarenciaAtraso_ppar_J = TearOff.CarenciaAtraso_ppar
                End If
                Return _CarenciaAtraso_ppar_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_ppar() As JoinCondition
            Get
                ' The test here and the assignment below must name the same field,
                ' _CarenciaAtrasoCorrecao_ppar_J. If they differ, TearOff is read on every call
                ' and the cached value is never returned.
                If _CarenciaAtrasoCorrecao_ppar_J Is Nothing Then
                    _CarenciaAtrasoCorrecao_ppar_J = TearOff.CarenciaAtrasoCorrecao_ppar
                End If
                Return _CarenciaAtrasoCorrecao_ppar_J
            End Get
        End Property

        ''' <summary>
        ''' Caches the condition for CobrarJurosProRata_ppar. The next property handles
        ''' CobrarJurosProRataPrimeiroMes_ppar on its own field and is not affected by this one.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRata_ppar() As JoinCondition
            Get
                If _CobrarJurosProRata_ppar_J Is Nothing Then
                    _CobrarJurosProRata_ppar_J = TearOff.CobrarJurosProRata_ppar
                End If
                Return _CobrarJurosProRata_ppar_J
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppar() As JoinCondition
            Get
                ' This field belongs to the PrimeiroMes column only. Reading
                ' CobrarJurosProRata_ppar first does not fill it, and it does not reuse that
                ' property's condition.
                If _CobrarJurosProRataPrimeiroMes_ppar_J Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_ppar_J = TearOff.CobrarJurosProRataPrimeiroMes_ppar
                End If
                Return _CobrarJurosProRataPrimeiroMes_ppar_J
            End Get
        End Property

        ''' <summary>
        ''' The order in which these properties are read does not change any result. Each one
        ''' depends only on its own field and its own TearOff member.
        ''' </summary>
        Public ReadOnly Property CobrarTaxaAdm_ppar() As JoinCondition
            Get
                If _CobrarTaxaAdm_ppar_J Is Nothing Then
                    _CobrarTaxaAdm_ppar_J = TearOff.CobrarTaxaAdm_ppar
                End If
                Return _CobrarTaxaAdm_ppar_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern as the accessors above. The tear-off below also exposes columns
        ''' such as NumProp_ppar and NumParc_ppar that have no cached accessor here.
        ''' </summary>
        Public ReadOnly Property NumMdrPreferencial_ppar() As JoinCondition
            Get
                ' Same check as the other wrappers. The field is only compared with Nothing. It is
                ' never checked against the JoinParameter's current contents.
                If _NumMdrPreferencial_ppar_J Is Nothing Then
                    _NumMdrPreferencial_ppar_J = TearOff.NumMdrPreferencial_ppar
                End If
                Return _NumMdrPreferencial_ppar_J
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Also hidden from COM. This type holds the lookup-or-create logic. Each property
        ''' returns the condition already registered under its column name in the wrapped
        ''' JoinParameter, or creates and registers one. Through these accessors a column
        ''' therefore gets at most one condition per JoinParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter whose JoinConditions collection is read and extended.
            ''' Conditions created here are added to it and are not kept in this object.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' clause must not be Nothing. It is stored without a check and every property
            ''' dereferences it, so a null only fails on the first property read, with a
            ''' NullReferenceException.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' No copy of the collection is taken here. Each accessor reads
                ' _clause.JoinConditions at the moment it runs, so it also sees entries added to
                ' the clause after this object was built.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every accessor below follows this same pattern. Only the column name differs.
            ''' </summary>
            Public ReadOnly Property NumProp_ppar() As JoinCondition
                Get
                    ' The variable is set in exactly one branch below. It stays Nothing at the
                    ' Return only when the entry already stored under the key is itself Nothing,
                    ' which CType passes through unchanged.
                    Dim where As JoinCondition = Nothing
                    ' The lookup key must be spelled exactly like the name passed to the
                    ' JoinCondition constructor below. If the two drift apart, this check
                    ' never matches and every read adds another condition for the same column.
                    If Me._clause.JoinConditions.ContainsKey("NumProp_ppar") Then
                        ' CType throws InvalidCastException if other code stored something
                        ' that is not a JoinCondition under this key.
                        where = CType(Me._clause.JoinConditions("NumProp_ppar"), JoinCondition)
                    Else
                        ' A new condition starts as an equality comparison tied to the
                        ' PropostaParcela table. The same reference is registered and
                        ' returned, so whatever a caller sets on the returned object is set on
                        ' the instance the clause holds.
                        where = New JoinCondition("NumProp_ppar", Parameters.NumProp_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        ' Registering before returning makes the next read take the
                        ' ContainsKey branch and get back this same instance instead of a
                        ' duplicate.
                        Me._clause.AddJoinCondition(where)
                    End If

                    ' Both branches return the instance held in the clause's collection. A
                    ' caller never gets a detached copy.
                    Return where

                End Get
            End Property
            ''' <summary>
            ''' Keyed on "NumParc_ppar", separately from "NumProp_ppar" above. Reading both on one
            ''' tear-off leaves two entries in the clause, each created once, whichever is read
            ''' first.
            ''' </summary>
            Public ReadOnly Property NumParc_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumParc_ppar") Then
                        where = CType(Me._clause.JoinConditions("NumParc_ppar"), JoinCondition)
                    Else
                        ' Parameters.NumParc_ppar is read only on this creation path. Later reads
                        ' return the stored condition with whatever parameter it was built with,
                        ' and Parameters is not consulted again.
                        where = New JoinCondition("NumParc_ppar", Parameters.NumParc_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        ' AddJoinCondition runs only in the Else branch, so an entry that is
                        ' already present is never overwritten here. A condition placed under this
                        ' key by other code is returned as it stands.
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' This column name is mixed-case (Tipo_pPar). It is used as-is for the lookup key,
            ''' the condition name and the Parameters member, so keep all three identical when
            ''' editing.
            ''' </summary>
            Public ReadOnly Property Tipo_pPar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Tipo_pPar") Then
                        ' The indexer result is cast, not copied. The returned JoinCondition is
                        ' the very entry held under "Tipo_pPar".
                        where = CType(Me._clause.JoinConditions("Tipo_pPar"), JoinCondition)
                    Else
                        ' The name argument here must match the ContainsKey and indexer
                        ' strings above character for character, casing included.
                        where = New JoinCondition("Tipo_pPar", Parameters.Tipo_pPar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' Trace on a clause with no entry for NumParcGer_ppar: the first read fails
            ''' ContainsKey, creates the condition and adds it, leaving one entry. A second read
            ''' passes ContainsKey and still leaves one entry.
            ''' </summary>
            Public ReadOnly Property NumParcGer_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumParcGer_ppar") Then
                        where = CType(Me._clause.JoinConditions("NumParcGer_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("NumParcGer_ppar", Parameters.NumParcGer_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        ' Because this call happens inside a property getter, merely evaluating
                        ' NumParcGer_ppar, for example to inspect it, changes the clause on its
                        ' first run.
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' Data_ppar is created with the same arguments as every other column. Only the name
            ''' string and the Parameters member set it apart.
            ''' </summary>
            Public ReadOnly Property Data_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Data_ppar") Then
                        where = CType(Me._clause.JoinConditions("Data_ppar"), JoinCondition)
                    Else
                        ' This accessor offers no way to pick another operand. The new condition
                        ' is built with WhereParameter.Operand.Equal, and any other comparison has
                        ' to be applied to the returned object afterwards.
                        where = New JoinCondition("Data_ppar", Parameters.Data_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' Valor_ppar follows the same pattern. The lookup key, the condition name and
            ''' Parameters.Valor_ppar must all stay spelled "Valor_ppar" for the existing-entry
            ''' branch to be taken.
            ''' </summary>
            Public ReadOnly Property Valor_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Valor_ppar") Then
                        where = CType(Me._clause.JoinConditions("Valor_ppar"), JoinCondition)
                    Else
                        ' The three arguments after the operand are the same literals in every
                        ' accessor of this type. Changing them here alone would make Valor_ppar
                        ' conditions differ from the rest.
                        where = New JoinCondition("Valor_ppar", Parameters.Valor_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            Public ReadOnly Property Origem_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' Read-only in name only. The first run for this key adds an Origem_ppar entry
                    ' to _clause, even if the caller only wanted to look at the condition.
                    If Me._clause.JoinConditions.ContainsKey("Origem_ppar") Then
                        where = CType(Me._clause.JoinConditions("Origem_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("Origem_ppar", Parameters.Origem_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' JurosParc_ppar gets its own entry, separate from JurosAtr, ProRata and the other
            ''' interest-related columns further down. Each is looked up only under its full name.
            ''' </summary>
            Public ReadOnly Property JurosParc_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("JurosParc_ppar") Then
                        where = CType(Me._clause.JoinConditions("JurosParc_ppar"), JoinCondition)
                    Else
                        ' The new condition keeps a reference to Parameters.JurosParc_ppar as
                        ' returned at this moment. Whether that object is shared elsewhere depends
                        ' on what Parameters returns.
                        where = New JoinCondition("JurosParc_ppar", Parameters.JurosParc_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' CodTv_ppar: on a hit the stored entry is returned, and on a miss an Equal condition
            ''' is created and registered. Both paths end at the same Return.
            ''' </summary>
            Public ReadOnly Property CodTv_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodTv_ppar") Then
                        where = CType(Me._clause.JoinConditions("CodTv_ppar"), JoinCondition)
                    Else
                        ' The last argument is the literal "PropostaParcela" in every accessor
                        ' here. Conditions created through this type name that table whichever
                        ' JoinParameter _clause happens to be.
                        where = New JoinCondition("CodTv_ppar", Parameters.CodTv_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' CodIdx_ppar and GrupoIdx_ppar are keyed under different strings. Creating one never
            ''' makes ContainsKey succeed for the other.
            ''' </summary>
            Public ReadOnly Property CodIdx_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodIdx_ppar") Then
                        where = CType(Me._clause.JoinConditions("CodIdx_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("CodIdx_ppar", Parameters.CodIdx_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' AmortParc_ppar follows the pattern unchanged. A caller that reads it and sets
            ''' nothing on the result still leaves a registered condition in the clause.
            ''' </summary>
            Public ReadOnly Property AmortParc_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("AmortParc_ppar") Then
                        where = CType(Me._clause.JoinConditions("AmortParc_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("AmortParc_ppar", Parameters.AmortParc_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' The key "BeginEndParc_ppar" appears three times in this getter. An edit to any one
            ''' of them has to be made to all three.
            ''' </summary>
            Public ReadOnly Property BeginEndParc_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("BeginEndParc_ppar") Then
                        where = CType(Me._clause.JoinConditions("BeginEndParc_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("BeginEndParc_ppar", Parameters.BeginEndParc_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' DataIdxParc_ppar is a separate column from DataJurParc_ppar and DataParc_ppar below.
            ''' Each date-named accessor registers only its own key.
            ''' </summary>
            Public ReadOnly Property DataIdxParc_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataIdxParc_ppar") Then
                        where = CType(Me._clause.JoinConditions("DataIdxParc_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("DataIdxParc_ppar", Parameters.DataIdxParc_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' On a repeat read this getter does only the ContainsKey test, the indexer and the
            ''' cast. It creates nothing and does not call AddJoinCondition.
            ''' </summary>
            Public ReadOnly Property DataJurParc_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataJurParc_ppar") Then
                        where = CType(Me._clause.JoinConditions("DataJurParc_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("DataJurParc_ppar", Parameters.DataJurParc_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' TotParc_ppar and TotParcGrupo_ppar further down use different key strings, so one
            ''' never satisfies the other's ContainsKey test and each gets its own entry.
            ''' </summary>
            Public ReadOnly Property TotParc_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TotParc_ppar") Then
                        where = CType(Me._clause.JoinConditions("TotParc_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("TotParc_ppar", Parameters.TotParc_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' DataParc_ppar works like Data_ppar above but under its own key. Setting a value on
            ''' one condition leaves the other untouched.
            ''' </summary>
            Public ReadOnly Property DataParc_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataParc_ppar") Then
                        where = CType(Me._clause.JoinConditions("DataParc_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("DataParc_ppar", Parameters.DataParc_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' GrupoIdx_ppar and GrupoParc_ppar below each add one condition at most through this
            ''' type, keyed by their own names.
            ''' </summary>
            Public ReadOnly Property GrupoIdx_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("GrupoIdx_ppar") Then
                        where = CType(Me._clause.JoinConditions("GrupoIdx_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("GrupoIdx_ppar", Parameters.GrupoIdx_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            Public ReadOnly Property GrupoParc_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("GrupoParc_ppar") Then
                        where = CType(Me._clause.JoinConditions("GrupoParc_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("GrupoParc_ppar", Parameters.GrupoParc_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' CobrarMulta_ppar is created with Operand.Equal and Parameters.CobrarMulta_ppar. What
            ''' it compares against comes from the parameter, not from this getter.
            ''' </summary>
            Public ReadOnly Property CobrarMulta_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarMulta_ppar") Then
                        where = CType(Me._clause.JoinConditions("CobrarMulta_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("CobrarMulta_ppar", Parameters.CobrarMulta_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' CobrarJurosAtr_ppar is independent of CobrarJurosProRata_ppar and
            ''' CobrarJurosProRataPrimeiroMes_ppar further down. All three keys are distinct
            ''' strings.
            ''' </summary>
            Public ReadOnly Property CobrarJurosAtr_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarJurosAtr_ppar") Then
                        where = CType(Me._clause.JoinConditions("CobrarJurosAtr_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("CobrarJurosAtr_ppar", Parameters.CobrarJurosAtr_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' CobrarImposto_ppar, CobrarCPMF_ppar and the other Cobrar columns each map to exactly
            ''' one key. No accessor here writes under another column's key.
            ''' </summary>
            Public ReadOnly Property CobrarImposto_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarImposto_ppar") Then
                        where = CType(Me._clause.JoinConditions("CobrarImposto_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("CobrarImposto_ppar", Parameters.CobrarImposto_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            Public ReadOnly Property CobrarCPMF_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarCPMF_ppar") Then
                        where = CType(Me._clause.JoinConditions("CobrarCPMF_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("CobrarCPMF_ppar", Parameters.CobrarCPMF_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' TotParcGrupo_ppar: a miss creates and registers a condition, and a hit returns the
            ''' registered one. The clause's collection is the only state this getter touches.
            ''' </summary>
            Public ReadOnly Property TotParcGrupo_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TotParcGrupo_ppar") Then
                        where = CType(Me._clause.JoinConditions("TotParcGrupo_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("TotParcGrupo_ppar", Parameters.TotParcGrupo_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            Public ReadOnly Property DtJurosComJuros_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DtJurosComJuros_ppar") Then
                        where = CType(Me._clause.JoinConditions("DtJurosComJuros_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("DtJurosComJuros_ppar", Parameters.DtJurosComJuros_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' JoinClause.DataIniPeriodoAluguel_ppar reads a member of this name from TearOff.
            ''' Keeping the name identical here is what connects the cached wrapper property to this
            ''' lookup.
            ''' </summary>
            Public ReadOnly Property DataIniPeriodoAluguel_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataIniPeriodoAluguel_ppar") Then
                        where = CType(Me._clause.JoinConditions("DataIniPeriodoAluguel_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("DataIniPeriodoAluguel_ppar", Parameters.DataIniPeriodoAluguel_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            Public ReadOnly Property DataSegJuros_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataSegJuros_ppar") Then
                        where = CType(Me._clause.JoinConditions("DataSegJuros_ppar"), JoinCondition)
                    Else
                        ' Only the miss path calls the JoinCondition constructor. On a hit no
                        ' arguments are evaluated, including Parameters.DataSegJuros_ppar.
                        where = New JoinCondition("DataSegJuros_ppar", Parameters.DataSegJuros_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            Public ReadOnly Property PorcSegJuros_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("PorcSegJuros_ppar") Then
                        where = CType(Me._clause.JoinConditions("PorcSegJuros_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("PorcSegJuros_ppar", Parameters.PorcSegJuros_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' CarenciaAtraso_ppar is one of the columns that also has a cached wrapper in
            ''' JoinClause. The wrapper keeps whatever this getter returns on its first read.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CarenciaAtraso_ppar") Then
                        where = CType(Me._clause.JoinConditions("CarenciaAtraso_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("CarenciaAtraso_ppar", Parameters.CarenciaAtraso_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            Public ReadOnly Property CarenciaAtrasoCorrecao_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_ppar") Then
                        where = CType(Me._clause.JoinConditions("CarenciaAtrasoCorrecao_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("CarenciaAtrasoCorrecao_ppar", Parameters.CarenciaAtrasoCorrecao_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            Public ReadOnly Property CobrarJurosProRata_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarJurosProRata_ppar") Then
                        where = CType(Me._clause.JoinConditions("CobrarJurosProRata_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("CobrarJurosProRata_ppar", Parameters.CobrarJurosProRata_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' The longest key in this type. The ContainsKey test, the indexer, the constructor
            ''' name and the Parameters member all use the full
            ''' "CobrarJurosProRataPrimeiroMes_ppar".
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarJurosProRataPrimeiroMes_ppar") Then
                        where = CType(Me._clause.JoinConditions("CobrarJurosProRataPrimeiroMes_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("CobrarJurosProRataPrimeiroMes_ppar", Parameters.CobrarJurosProRataPrimeiroMes_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' CobrarTaxaAdm_ppar repeats the pattern. Its JoinClause wrapper caches the result, so
            ''' this getter's code runs again only on reads made through other wrappers or directly.
            ''' </summary>
            Public ReadOnly Property CobrarTaxaAdm_ppar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CobrarTaxaAdm_ppar") Then
                        where = CType(Me._clause.JoinConditions("CobrarTaxaAdm_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("CobrarTaxaAdm_ppar", Parameters.CobrarTaxaAdm_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            ''' <summary>
            ''' The last accessor. Adding a column means repeating the pattern with the new name
            ''' in all three string positions and in the Parameters member.
            ''' </summary>
            Public ReadOnly Property NumMdrPreferencial_ppar() As JoinCondition
                Get
                    ' Local used by both branches. When the clause already has a
                    ' NumMdrPreferencial_ppar entry, the constructor and AddJoinCondition are
                    ' skipped.
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumMdrPreferencial_ppar") Then
                        where = CType(Me._clause.JoinConditions("NumMdrPreferencial_ppar"), JoinCondition)
                    Else
                        where = New JoinCondition("NumMdrPreferencial_ppar", Parameters.NumMdrPreferencial_ppar, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcela")
                        ' After this call the clause holds the new condition under
                        ' "NumMdrPreferencial_ppar", so JoinClause.NumMdrPreferencial_ppar and any
                        ' later direct read resolve to this same instance.
                        Me._clause.AddJoinCondition(where)
                    End If

                    ' The returned object is the live entry. Setting a value on it changes the
                    ' condition held in _clause.JoinConditions.
                    Return where

                End Get
            End Property

        End Class

#End Region

    End Class


#End Region

#Region "Joins Proxy"

    ''' <summary>
    ''' ComVisible(False) leaves this proxy out of COM type exports. Calls from .NET code are
    ''' not affected.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Indexer by the alias of a joined table. It builds a new JoinClause wrapper on every
        ''' call, so two lookups of the same alias give different objects, and each wrapper's
        ''' cached fields start out empty.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A missing alias yields Nothing rather than an exception. Callers must test
                ' the result before reading any condition from it.
                If MyBase.Contains(JoinedAlias) Then
                    ' Conditions cached on the wrapper last only as long as this instance. Any
                    ' reuse across separate lookups has to come from the JoinParameter the
                    ' wrapper is built on.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Returning Nothing here means a later property read on the result fails
                    ' with a NullReferenceException instead of reporting the missing alias.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

End Class
