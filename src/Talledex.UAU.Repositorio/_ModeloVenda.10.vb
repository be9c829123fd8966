' Builds and hands out per-column join conditions for the ModeloVenda table, inside the nested
' JoinClause of _ModeloVenda. The nested TearOffJoinParameter wraps a JoinParameter supplied by
' the caller. For each column property it returns the JoinCondition already stored under that
' column's name in the parameter's JoinConditions. If there is none, it creates one with the Equal
' operand, registers it through AddJoinCondition and returns it. The JoinClause properties sit in
' front of the TearOff member: on first read each fetches its column's condition from TearOff and
' keeps it in a matching _..._J field, so later reads skip the lookup. The shared state is the
' wrapped JoinParameter's condition collection, which these getters fill simply by being read.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ModeloVenda
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "ModeloVenda Join Clause"


    Partial Public Class JoinClause

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter this tear-off works on. Every property below reads its
            ''' JoinConditions collection and may add to it, so any condition created here is seen
            ''' by any other code holding the same JoinParameter.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' Stores the given clause without checking it. Passing Nothing still constructs, but
            ''' the first property read then fails with a NullReferenceException when it touches
            ''' _clause.JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                _clause = clause
            End Sub

            ''' <summary>
            ''' Get-or-create for Num_Mven. On a fresh clause, the first read finds no "Num_Mven"
            ''' key, builds a condition and registers it. A second read on the same clause finds the
            ''' key and returns that same object, so settings made on the first result persist.
            ''' </summary>
            Public ReadOnly Property Num_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' The key looked up here and the name given to the new JoinCondition below are
                    ' the same literal. Keep them identical, including case, so a later read finds
                    ' the condition this branch registers.
                    If _clause.JoinConditions.ContainsKey("Num_Mven") Then
                        e = _clause.JoinConditions("Num_Mven")
                    Else
                        ' A new condition gets the column's entry from _ModeloVenda.Parameters, an
                        ' empty string, the Equal operand, False, Nothing, and the literal
                        ' "ModeloVenda" as its last argument.
                        e = New JoinCondition("Num_Mven", _ModeloVenda.Parameters.Num_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        ' Registering the condition sends the next read through the ContainsKey
                        ' branch. Without this step, each access would return a new condition that
                        ' the clause never holds.
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create flow for Descricao_Mven. Reading this property has the side
            ''' effect of adding a Descricao_Mven condition to the clause if none is there yet, even
            ''' if the caller only wanted to inspect it.
            ''' </summary>
            Public ReadOnly Property Descricao_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Descricao_Mven") Then
                        e = _clause.JoinConditions("Descricao_Mven")
                    Else
                        ' Built like the others. Only the name and the Parameters member change
                        ' from one column to the next; the operand starts as Equal for every
                        ' column in this class.
                        e = New JoinCondition("Descricao_Mven", _ModeloVenda.Parameters.Descricao_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The key for GerarResiduo_MVen keeps the upper-case V used by its Parameters member.
            ''' A lookup spelled with a lower-case v would not match the registered entry if the
            ''' collection compares keys by exact text.
            ''' </summary>
            Public ReadOnly Property GerarResiduo_MVen() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("GerarResiduo_MVen") Then
                        e = _clause.JoinConditions("GerarResiduo_MVen")
                    Else
                        ' Name and parameter come from the same column, so the registered
                        ' condition and the later lookup agree on "GerarResiduo_MVen".
                        e = New JoinCondition("GerarResiduo_MVen", _ModeloVenda.Parameters.GerarResiduo_MVen, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' ReajusteAnual_Mven follows the pattern. Each property is independent, so reading
            ''' this one registers only its own condition and leaves the other columns absent from
            ''' the collection.
            ''' </summary>
            Public ReadOnly Property ReajusteAnual_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ReajusteAnual_Mven") Then
                        e = _clause.JoinConditions("ReajusteAnual_Mven")
                    Else
                        ' Only this column's condition is built here. For example, reading
                        ' Multa_Mven and Juros_Mven on an empty clause leaves exactly two
                        ' conditions in it.
                        e = New JoinCondition("ReajusteAnual_Mven", _ModeloVenda.Parameters.ReajusteAnual_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' CorrecaoAtr_Mven: the first read creates the condition, and each later read on the
            ''' same JoinParameter returns the same reference.
            ''' </summary>
            Public ReadOnly Property CorrecaoAtr_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CorrecaoAtr_Mven") Then
                        e = _clause.JoinConditions("CorrecaoAtr_Mven")
                    Else
                        e = New JoinCondition("CorrecaoAtr_Mven", _ModeloVenda.Parameters.CorrecaoAtr_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' RetroagirIdx_Mven: the ContainsKey check runs before any construction, so a
            ''' condition already placed in the clause by other code under this key is returned
            ''' unchanged instead of being replaced.
            ''' </summary>
            Public ReadOnly Property RetroagirIdx_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("RetroagirIdx_Mven") Then
                        e = _clause.JoinConditions("RetroagirIdx_Mven")
                    Else
                        e = New JoinCondition("RetroagirIdx_Mven", _ModeloVenda.Parameters.RetroagirIdx_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' JurContrato_Mven: get-or-create keyed by the column name. Two tear-offs built over
            ''' the same JoinParameter share this condition, because both look in the same
            ''' collection.
            ''' </summary>
            Public ReadOnly Property JurContrato_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("JurContrato_Mven") Then
                        e = _clause.JoinConditions("JurContrato_Mven")
                    Else
                        e = New JoinCondition("JurContrato_Mven", _ModeloVenda.Parameters.JurContrato_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' CorrecaoProRata_Mven: the lookup and the registration use the same string, so the
            ''' collection holds at most one condition per key added by this getter.
            ''' </summary>
            Public ReadOnly Property CorrecaoProRata_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CorrecaoProRata_Mven") Then
                        e = _clause.JoinConditions("CorrecaoProRata_Mven")
                    Else
                        e = New JoinCondition("CorrecaoProRata_Mven", _ModeloVenda.Parameters.CorrecaoProRata_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Adiantamento_Mven: a new condition compares with Equal. A caller who needs another
            ''' comparison changes it on the returned object, which the clause itself holds.
            ''' </summary>
            Public ReadOnly Property Adiantamento_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Adiantamento_Mven") Then
                        e = _clause.JoinConditions("Adiantamento_Mven")
                    Else
                        e = New JoinCondition("Adiantamento_Mven", _ModeloVenda.Parameters.Adiantamento_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Multa_Mven: returns the stored condition when present. Otherwise it creates,
            ''' registers and returns a new one, so the result is never Nothing unless the clause's
            ''' collection holds Nothing under this key.
            ''' </summary>
            Public ReadOnly Property Multa_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Multa_Mven") Then
                        e = _clause.JoinConditions("Multa_Mven")
                    Else
                        e = New JoinCondition("Multa_Mven", _ModeloVenda.Parameters.Multa_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Juros_Mven: same flow. The literal "ModeloVenda" passed below is the same for every
            ''' column built in this class.
            ''' </summary>
            Public ReadOnly Property Juros_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Juros_Mven") Then
                        e = _clause.JoinConditions("Juros_Mven")
                    Else
                        e = New JoinCondition("Juros_Mven", _ModeloVenda.Parameters.Juros_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' CarenciaAtraso_Mven at the tear-off level. The JoinClause property of the same name
            ''' reads this getter once and caches what it returns.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CarenciaAtraso_Mven") Then
                        e = _clause.JoinConditions("CarenciaAtraso_Mven")
                    Else
                        e = New JoinCondition("CarenciaAtraso_Mven", _ModeloVenda.Parameters.CarenciaAtraso_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' PlanoIndexador_Mven: the get-or-create here is what the JoinClause-level
            ''' PlanoIndexador_Mven relies on for its first read.
            ''' </summary>
            Public ReadOnly Property PlanoIndexador_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PlanoIndexador_Mven") Then
                        e = _clause.JoinConditions("PlanoIndexador_Mven")
                    Else
                        e = New JoinCondition("PlanoIndexador_Mven", _ModeloVenda.Parameters.PlanoIndexador_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_Mven: the condition is created lazily on first access and then reused for the
            ''' life of the wrapped JoinParameter's collection.
            ''' </summary>
            Public ReadOnly Property UsrCad_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_Mven") Then
                        e = _clause.JoinConditions("UsrCad_Mven")
                    Else
                        e = New JoinCondition("UsrCad_Mven", _ModeloVenda.Parameters.UsrCad_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' DataCad_Mven: same pattern. The condition's name, key and table literal are all
            ''' fixed strings, so no input from the caller affects which column it targets.
            ''' </summary>
            Public ReadOnly Property DataCad_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_Mven") Then
                        e = _clause.JoinConditions("DataCad_Mven")
                    Else
                        e = New JoinCondition("DataCad_Mven", _ModeloVenda.Parameters.DataCad_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Atinat_Mven: the first read registers the condition; later reads take the
            ''' ContainsKey branch and return it.
            ''' </summary>
            Public ReadOnly Property Atinat_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Atinat_Mven") Then
                        e = _clause.JoinConditions("Atinat_Mven")
                    Else
                        e = New JoinCondition("Atinat_Mven", _ModeloVenda.Parameters.Atinat_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' AniversarioContr_Mven: as above. The order in which callers read these properties
            ''' decides the order in which AddJoinCondition is called.
            ''' </summary>
            Public ReadOnly Property AniversarioContr_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AniversarioContr_Mven") Then
                        e = _clause.JoinConditions("AniversarioContr_Mven")
                    Else
                        e = New JoinCondition("AniversarioContr_Mven", _ModeloVenda.Parameters.AniversarioContr_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' CobrarTaxaBol_Mven: get-or-create against _clause. It returns the stored instance
            ''' rather than a copy, so edits through the result act on the clause's own entry.
            ''' </summary>
            Public ReadOnly Property CobrarTaxaBol_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CobrarTaxaBol_Mven") Then
                        e = _clause.JoinConditions("CobrarTaxaBol_Mven")
                    Else
                        e = New JoinCondition("CobrarTaxaBol_Mven", _ModeloVenda.Parameters.CobrarTaxaBol_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' CapProvisaoCurto_Mven: paired with CapProvisaoLongo_Mven below. Each has its own
            ''' key, so reading one does not create the other.
            ''' </summary>
            Public ReadOnly Property CapProvisaoCurto_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapProvisaoCurto_Mven") Then
                        e = _clause.JoinConditions("CapProvisaoCurto_Mven")
                    Else
                        e = New JoinCondition("CapProvisaoCurto_Mven", _ModeloVenda.Parameters.CapProvisaoCurto_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' CapProvisaoLongo_Mven: independent of the Curto column. It registers only under
            ''' "CapProvisaoLongo_Mven".
            ''' </summary>
            Public ReadOnly Property CapProvisaoLongo_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapProvisaoLongo_Mven") Then
                        e = _clause.JoinConditions("CapProvisaoLongo_Mven")
                    Else
                        e = New JoinCondition("CapProvisaoLongo_Mven", _ModeloVenda.Parameters.CapProvisaoLongo_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' CarenciaAtrasoCorrecao_Mven has a separate key from CarenciaAtraso_Mven, even though
            ''' one name starts with the other, so the two never share a condition.
            ''' </summary>
            Public ReadOnly Property CarenciaAtrasoCorrecao_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_Mven") Then
                        e = _clause.JoinConditions("CarenciaAtrasoCorrecao_Mven")
                    Else
                        e = New JoinCondition("CarenciaAtrasoCorrecao_Mven", _ModeloVenda.Parameters.CarenciaAtrasoCorrecao_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' AntecipaCorrecao_Mven: the standard get-or-create. Its JoinClause counterpart caches
            ''' the result after the first call.
            ''' </summary>
            Public ReadOnly Property AntecipaCorrecao_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AntecipaCorrecao_Mven") Then
                        e = _clause.JoinConditions("AntecipaCorrecao_Mven")
                    Else
                        e = New JoinCondition("AntecipaCorrecao_Mven", _ModeloVenda.Parameters.AntecipaCorrecao_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' CobrarJurosRecPosChave_Mven: same flow, keyed by this exact column name.
            ''' </summary>
            Public ReadOnly Property CobrarJurosRecPosChave_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CobrarJurosRecPosChave_Mven") Then
                        e = _clause.JoinConditions("CobrarJurosRecPosChave_Mven")
                    Else
                        e = New JoinCondition("CobrarJurosRecPosChave_Mven", _ModeloVenda.Parameters.CobrarJurosRecPosChave_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' MultaFracionada_Mven: looks up, or creates and registers, the condition for this
            ''' column. It is separate from the Multa_Mven entry.
            ''' </summary>
            Public ReadOnly Property MultaFracionada_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("MultaFracionada_Mven") Then
                        e = _clause.JoinConditions("MultaFracionada_Mven")
                    Else
                        e = New JoinCondition("MultaFracionada_Mven", _ModeloVenda.Parameters.MultaFracionada_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' AntecipaJurosLinear_mven keeps the lower-case "mven" suffix in its key, name and
            ''' Parameters member. All three must stay spelled alike for the lookup to find what was
            ''' registered.
            ''' </summary>
            Public ReadOnly Property AntecipaJurosLinear_mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AntecipaJurosLinear_mven") Then
                        e = _clause.JoinConditions("AntecipaJurosLinear_mven")
                    Else
                        e = New JoinCondition("AntecipaJurosLinear_mven", _ModeloVenda.Parameters.AntecipaJurosLinear_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' PeriodoMesReajuste_Mven: last getter in this tear-off; same get-or-create against
            ''' the wrapped clause.
            ''' </summary>
            Public ReadOnly Property PeriodoMesReajuste_Mven() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PeriodoMesReajuste_Mven") Then
                        e = _clause.JoinConditions("PeriodoMesReajuste_Mven")
                    Else
                        e = New JoinCondition("PeriodoMesReajuste_Mven", _ModeloVenda.Parameters.PeriodoMesReajuste_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

        End Class

        ''' <summary>
        ''' JoinClause-level accessor. _CarenciaAtraso_Mven_J stays Nothing until the first read,
        ''' which takes the condition from TearOff; later reads return the cached reference without
        ''' touching TearOff.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_Mven() As JoinCondition
            Get
                ' This Nothing test is the only guard. If TearOff ever returned Nothing, the field
                ' would stay empty and the next read would ask TearOff again.
                If _CarenciaAtraso_Mven_J Is Nothing Then
                    _CarenciaAtraso_Mven_J = TearOff.CarenciaAtraso_Mven
                End If

                Return _CarenciaAtraso_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' Caches TearOff.PlanoIndexador_Mven on first access. Once set, the field is never
        ''' reassigned by this getter, so it keeps returning that first object.
        ''' </summary>
        Public ReadOnly Property PlanoIndexador_Mven() As JoinCondition
            Get
                If _PlanoIndexador_Mven_J Is Nothing Then
                    _PlanoIndexador_Mven_J = TearOff.PlanoIndexador_Mven
                End If

                Return _PlanoIndexador_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' Lazy cache for UsrCad_Mven. TearOff is consulted only while _UsrCad_Mven_J is Nothing.
        ''' </summary>
        Public ReadOnly Property UsrCad_Mven() As JoinCondition
            Get
                If _UsrCad_Mven_J Is Nothing Then
                    _UsrCad_Mven_J = TearOff.UsrCad_Mven
                End If

                Return _UsrCad_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' DataCad_Mven: the first read fills _DataCad_Mven_J from TearOff, and each later read
        ''' returns the field directly.
        ''' </summary>
        Public ReadOnly Property DataCad_Mven() As JoinCondition
            Get
                If _DataCad_Mven_J Is Nothing Then
                    _DataCad_Mven_J = TearOff.DataCad_Mven
                End If

                Return _DataCad_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' Atinat_Mven: same caching. Because the tear-off also reuses stored conditions, both
        ''' layers hand out the same object.
        ''' </summary>
        Public ReadOnly Property Atinat_Mven() As JoinCondition
            Get
                If _Atinat_Mven_J Is Nothing Then
                    _Atinat_Mven_J = TearOff.Atinat_Mven
                End If

                Return _Atinat_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' AniversarioContr_Mven: fetched from TearOff once, then served from
        ''' _AniversarioContr_Mven_J.
        ''' </summary>
        Public ReadOnly Property AniversarioContr_Mven() As JoinCondition
            Get
                If _AniversarioContr_Mven_J Is Nothing Then
                    _AniversarioContr_Mven_J = TearOff.AniversarioContr_Mven
                End If

                Return _AniversarioContr_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' CobrarTaxaBol_Mven: the cache holds a reference, so changes made through it show up
        ''' wherever TearOff's clause is used.
        ''' </summary>
        Public ReadOnly Property CobrarTaxaBol_Mven() As JoinCondition
            Get
                If _CobrarTaxaBol_Mven_J Is Nothing Then
                    _CobrarTaxaBol_Mven_J = TearOff.CobrarTaxaBol_Mven
                End If

                Return _CobrarTaxaBol_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' CapProvisaoCurto_Mven: lazily cached in its own _J field, separate from the Longo
        ''' column.
        ''' </summary>
        Public ReadOnly Property CapProvisaoCurto_Mven() As JoinCondition
            Get
                If _CapProvisaoCurto_Mven_J Is Nothing Then
                    _CapProvisaoCurto_Mven_J = TearOff.CapProvisaoCurto_Mven
                End If

                Return _CapProvisaoCurto_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' CapProvisaoLongo_Mven: lazily cached; the first read triggers TearOff's lookup for this
        ''' column only.
        ''' </summary>
        Public ReadOnly Property CapProvisaoLongo_Mven() As JoinCondition
            Get
                If _CapProvisaoLongo_Mven_J Is Nothing Then
                    _CapProvisaoLongo_Mven_J = TearOff.CapProvisaoLongo_Mven
                End If

                Return _CapProvisaoLongo_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' CarenciaAtrasoCorrecao_Mven: own backing field, so it is cached apart from
        ''' CarenciaAtraso_Mven.
        ''' </summary>
        Public ReadOnly Property CarenciaAtrasoCorrecao_Mven() As JoinCondition
            Get
                If _CarenciaAtrasoCorrecao_Mven_J Is Nothing Then
                    _CarenciaAtrasoCorrecao_Mven_J = TearOff.CarenciaAtrasoCorrecao_Mven
                End If

                Return _CarenciaAtrasoCorrecao_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' AntecipaCorrecao_Mven: the first read goes to TearOff, and the rest return
        ''' _AntecipaCorrecao_Mven_J.
        ''' </summary>
        Public ReadOnly Property AntecipaCorrecao_Mven() As JoinCondition
            Get
                If _AntecipaCorrecao_Mven_J Is Nothing Then
                    _AntecipaCorrecao_Mven_J = TearOff.AntecipaCorrecao_Mven
                End If

                Return _AntecipaCorrecao_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' CobrarJurosRecPosChave_Mven: the same lazy fetch and cache as the properties above.
        ''' </summary>
        Public ReadOnly Property CobrarJurosRecPosChave_Mven() As JoinCondition
            Get
                If _CobrarJurosRecPosChave_Mven_J Is Nothing Then
                    _CobrarJurosRecPosChave_Mven_J = TearOff.CobrarJurosRecPosChave_Mven
                End If

                Return _CobrarJurosRecPosChave_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' MultaFracionada_Mven: cached after the first TearOff call.
        ''' </summary>
        Public ReadOnly Property MultaFracionada_Mven() As JoinCondition
            Get
                If _MultaFracionada_Mven_J Is Nothing Then
                    _MultaFracionada_Mven_J = TearOff.MultaFracionada_Mven
                End If

                Return _MultaFracionada_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' AntecipaJurosLinear_mven keeps the lower-case suffix, matching the TearOff member it
        ''' reads.
        ''' </summary>
        Public ReadOnly Property AntecipaJurosLinear_mven() As JoinCondition
            Get
                If _AntecipaJurosLinear_mven_J Is Nothing Then
                    _AntecipaJurosLinear_mven_J = TearOff.AntecipaJurosLinear_mven
                End If

                Return _AntecipaJurosLinear_mven_J
            End Get
        End Property

        ''' <summary>
        ''' PeriodoMesReajuste_Mven: lazily cached from TearOff.
        ''' </summary>
        Public ReadOnly Property PeriodoMesReajuste_Mven() As JoinCondition
            Get
                If _PeriodoMesReajuste_Mven_J Is Nothing Then
                    _PeriodoMesReajuste_Mven_J = TearOff.PeriodoMesReajuste_Mven
                End If

                Return _PeriodoMesReajuste_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' ZerarCorrecaoNegativa_Mven: same pattern. Nothing is fetched until this property is
        ''' first read.
        ''' </summary>
        Public ReadOnly Property ZerarCorrecaoNegativa_Mven() As JoinCondition
            Get
                If _ZerarCorrecaoNegativa_Mven_J Is Nothing Then
                    _ZerarCorrecaoNegativa_Mven_J = TearOff.ZerarCorrecaoNegativa_Mven
                End If

                Return _ZerarCorrecaoNegativa_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' JuroAtrasoMensal_mven: the first access fills _JuroAtrasoMensal_mven_J from TearOff, and
        ''' later accesses reuse it.
        ''' </summary>
        Public ReadOnly Property JuroAtrasoMensal_mven() As JoinCondition
            Get
                If _JuroAtrasoMensal_mven_J Is Nothing Then
                    _JuroAtrasoMensal_mven_J = TearOff.JuroAtrasoMensal_mven
                End If

                Return _JuroAtrasoMensal_mven_J
            End Get
        End Property

        ''' <summary>
        ''' CorrecaoCrescente_Mven: lazily cached condition.
        ''' </summary>
        Public ReadOnly Property CorrecaoCrescente_Mven() As JoinCondition
            Get
                If _CorrecaoCrescente_Mven_J Is Nothing Then
                    _CorrecaoCrescente_Mven_J = TearOff.CorrecaoCrescente_Mven
                End If

                Return _CorrecaoCrescente_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' CorrecaoAtrasoPerson_mven: read from TearOff once and kept in its _J field.
        ''' </summary>
        Public ReadOnly Property CorrecaoAtrasoPerson_mven() As JoinCondition
            Get
                If _CorrecaoAtrasoPerson_mven_J Is Nothing Then
                    _CorrecaoAtrasoPerson_mven_J = TearOff.CorrecaoAtrasoPerson_mven
                End If

                Return _CorrecaoAtrasoPerson_mven_J
            End Get
        End Property

        ''' <summary>
        ''' DiaRepasse_Mven: lazily cached from TearOff on first read.
        ''' </summary>
        Public ReadOnly Property DiaRepasse_Mven() As JoinCondition
            Get
                If _DiaRepasse_Mven_J Is Nothing Then
                    _DiaRepasse_Mven_J = TearOff.DiaRepasse_Mven
                End If

                Return _DiaRepasse_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' Anexos_mven: the same lazy caching.
        ''' </summary>
        Public ReadOnly Property Anexos_mven() As JoinCondition
            Get
                If _Anexos_mven_J Is Nothing Then
                    _Anexos_mven_J = TearOff.Anexos_mven
                End If

                Return _Anexos_mven_J
            End Get
        End Property

        ''' <summary>
        ''' PendAprov_mven: fetched once from TearOff, then returned from the field.
        ''' </summary>
        Public ReadOnly Property PendAprov_mven() As JoinCondition
            Get
                If _PendAprov_mven_J Is Nothing Then
                    _PendAprov_mven_J = TearOff.PendAprov_mven
                End If

                Return _PendAprov_mven_J
            End Get
        End Property

        ''' <summary>
        ''' JurosAnual_Mven: cached separately from JurosAnualPercent_Mven further down, each
        ''' through its own TearOff member.
        ''' </summary>
        Public ReadOnly Property JurosAnual_Mven() As JoinCondition
            Get
                If _JurosAnual_Mven_J Is Nothing Then
                    _JurosAnual_Mven_J = TearOff.JurosAnual_Mven
                End If

                Return _JurosAnual_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' PeriodoMesJuros_Mven: lazily cached condition.
        ''' </summary>
        Public ReadOnly Property PeriodoMesJuros_Mven() As JoinCondition
            Get
                If _PeriodoMesJuros_Mven_J Is Nothing Then
                    _PeriodoMesJuros_Mven_J = TearOff.PeriodoMesJuros_Mven
                End If

                Return _PeriodoMesJuros_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' BuscaDtContrDataBaseResiduo_mven: the first read asks TearOff, and later reads return
        ''' the cached field.
        ''' </summary>
        Public ReadOnly Property BuscaDtContrDataBaseResiduo_mven() As JoinCondition
            Get
                If _BuscaDtContrDataBaseResiduo_mven_J Is Nothing Then
                    _BuscaDtContrDataBaseResiduo_mven_J = TearOff.BuscaDtContrDataBaseResiduo_mven
                End If

                Return _BuscaDtContrDataBaseResiduo_mven_J
            End Get
        End Property

        ''' <summary>
        ''' DataBaseResiduo_mven: lazily cached.
        ''' </summary>
        Public ReadOnly Property DataBaseResiduo_mven() As JoinCondition
            Get
                If _DataBaseResiduo_mven_J Is Nothing Then
                    _DataBaseResiduo_mven_J = TearOff.DataBaseResiduo_mven
                End If

                Return _DataBaseResiduo_mven_J
            End Get
        End Property

        ''' <summary>
        ''' QtdDifMesesDataBaseResiduo_mven: lazily cached from TearOff.
        ''' </summary>
        Public ReadOnly Property QtdDifMesesDataBaseResiduo_mven() As JoinCondition
            Get
                If _QtdDifMesesDataBaseResiduo_mven_J Is Nothing Then
                    _QtdDifMesesDataBaseResiduo_mven_J = TearOff.QtdDifMesesDataBaseResiduo_mven
                End If

                Return _QtdDifMesesDataBaseResiduo_mven_J
            End Get
        End Property

        ''' <summary>
        ''' AnteciparCorrecaoProxPer_Mven: cached after the first read.
        ''' </summary>
        Public ReadOnly Property AnteciparCorrecaoProxPer_Mven() As JoinCondition
            Get
                If _AnteciparCorrecaoProxPer_Mven_J Is Nothing Then
                    _AnteciparCorrecaoProxPer_Mven_J = TearOff.AnteciparCorrecaoProxPer_Mven
                End If

                Return _AnteciparCorrecaoProxPer_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' HistLancVenda_mven: one of four HistLanc properties, each with its own field and TearOff
        ''' member, so none shares a cached object with another.
        ''' </summary>
        Public ReadOnly Property HistLancVenda_mven() As JoinCondition
            Get
                If _HistLancVenda_mven_J Is Nothing Then
                    _HistLancVenda_mven_J = TearOff.HistLancVenda_mven
                End If

                Return _HistLancVenda_mven_J
            End Get
        End Property

        ''' <summary>
        ''' HistLancRecebidas_mven: lazily cached.
        ''' </summary>
        Public ReadOnly Property HistLancRecebidas_mven() As JoinCondition
            Get
                If _HistLancRecebidas_mven_J Is Nothing Then
                    _HistLancRecebidas_mven_J = TearOff.HistLancRecebidas_mven
                End If

                Return _HistLancRecebidas_mven_J
            End Get
        End Property

        ''' <summary>
        ''' HistLancProvJurosCorre_mven: lazily cached.
        ''' </summary>
        Public ReadOnly Property HistLancProvJurosCorre_mven() As JoinCondition
            Get
                If _HistLancProvJurosCorre_mven_J Is Nothing Then
                    _HistLancProvJurosCorre_mven_J = TearOff.HistLancProvJurosCorre_mven
                End If

                Return _HistLancProvJurosCorre_mven_J
            End Get
        End Property

        ''' <summary>
        ''' HistLancImposto_mven: lazily cached.
        ''' </summary>
        Public ReadOnly Property HistLancImposto_mven() As JoinCondition
            Get
                If _HistLancImposto_mven_J Is Nothing Then
                    _HistLancImposto_mven_J = TearOff.HistLancImposto_mven
                End If

                Return _HistLancImposto_mven_J
            End Get
        End Property

        ''' <summary>
        ''' CobrarHonorario_Mven: lazily cached, separate from PercentHonorario_Mven below.
        ''' </summary>
        Public ReadOnly Property CobrarHonorario_Mven() As JoinCondition
            Get
                If _CobrarHonorario_Mven_J Is Nothing Then
                    _CobrarHonorario_Mven_J = TearOff.CobrarHonorario_Mven
                End If

                Return _CobrarHonorario_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' PercentHonorario_Mven: lazily cached from TearOff.
        ''' </summary>
        Public ReadOnly Property PercentHonorario_Mven() As JoinCondition
            Get
                If _PercentHonorario_Mven_J Is Nothing Then
                    _PercentHonorario_Mven_J = TearOff.PercentHonorario_Mven
                End If

                Return _PercentHonorario_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' TipoContrato_Mven: lazily cached.
        ''' </summary>
        Public ReadOnly Property TipoContrato_Mven() As JoinCondition
            Get
                If _TipoContrato_Mven_J Is Nothing Then
                    _TipoContrato_Mven_J = TearOff.TipoContrato_Mven
                End If

                Return _TipoContrato_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' MetodoAmortizacao_Mven: lazily cached.
        ''' </summary>
        Public ReadOnly Property MetodoAmortizacao_Mven() As JoinCondition
            Get
                If _MetodoAmortizacao_Mven_J Is Nothing Then
                    _MetodoAmortizacao_Mven_J = TearOff.MetodoAmortizacao_Mven
                End If

                Return _MetodoAmortizacao_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' IndicePrecoPreObra_Mven: cached apart from the PosObra column below.
        ''' </summary>
        Public ReadOnly Property IndicePrecoPreObra_Mven() As JoinCondition
            Get
                If _IndicePrecoPreObra_Mven_J Is Nothing Then
                    _IndicePrecoPreObra_Mven_J = TearOff.IndicePrecoPreObra_Mven
                End If

                Return _IndicePrecoPreObra_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' IndicePrecoPosObra_Mven: lazily cached.
        ''' </summary>
        Public ReadOnly Property IndicePrecoPosObra_Mven() As JoinCondition
            Get
                If _IndicePrecoPosObra_Mven_J Is Nothing Then
                    _IndicePrecoPosObra_Mven_J = TearOff.IndicePrecoPosObra_Mven
                End If

                Return _IndicePrecoPosObra_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' JurosAnualPercent_Mven: own cache field, distinct from JurosAnual_Mven.
        ''' </summary>
        Public ReadOnly Property JurosAnualPercent_Mven() As JoinCondition
            Get
                If _JurosAnualPercent_Mven_J Is Nothing Then
                    _JurosAnualPercent_Mven_J = TearOff.JurosAnualPercent_Mven
                End If

                Return _JurosAnualPercent_Mven_J
            End Get
        End Property

        ''' <summary>
        ''' AplicacaoJuros_Mven: last cached accessor. On its first read it takes the condition from
        ''' TearOff and then keeps returning it.
        ''' </summary>
        Public ReadOnly Property AplicacaoJuros_Mven() As JoinCondition
            Get
                If _AplicacaoJuros_Mven_J Is Nothing Then
                    _AplicacaoJuros_Mven_J = TearOff.AplicacaoJuros_Mven
                End If

                Return _AplicacaoJuros_Mven_J
            End Get
        End Property

    End Class

#End Region

End Class
