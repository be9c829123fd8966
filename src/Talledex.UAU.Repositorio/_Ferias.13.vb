' Builds and hands out the join conditions used to filter on Ferias columns. Each JoinClause
' property fetches a condition from the member of the same name on TearOff, keeps it in its own
' backing field and returns that cached object on later reads. Each TearOffJoinParameter property
' works on the JoinParameter given to its constructor. It looks the column name up in that
' parameter's JoinConditions and returns the stored condition if there is one. Otherwise it
' creates a condition bound to the Parameters member of the same name and adds it. The state the
' two share is the JoinClause backing fields and the wrapped JoinParameter's JoinConditions, so
' the constructor must get a usable clause before any property is read.
Partial Public MustInherit Class _Ferias
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Join Functionality "

    Partial Public Class JoinClause

        ''' <summary>
        ''' Every property in JoinClause works the same way. The first read asks TearOff for the
        ''' condition and keeps it in its own backing field. Later reads hand back that same
        ''' object, so changes a caller makes to it are seen by every later reader of this
        ''' JoinClause instance.
        ''' </summary>
        Public ReadOnly Property ObraProc_Fer() As DAL.JoinCondition
            Get
                ' Only Nothing counts as "not yet created". If TearOff yields Nothing, nothing
                ' is cached, and the next read asks TearOff again.
                If Me._ObraProc_Fer_J Is Nothing Then
                    ' This is the only place the backing field is assigned in this property.
                    ' After the first read that returns an object, later reads no longer call
                    ' TearOff.
                    Me._ObraProc_Fer_J = Me.TearOff.ObraProc_Fer
                End If
                ' Callers share this reference. Changing it affects every other read of
                ' ObraProc_Fer on the same JoinClause.
                Return Me._ObraProc_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' ValTribFgtsD_Fer is filled on the first read that gets an object back. For example,
        ''' three more reads after that make no TearOff calls and return the one cached condition
        ''' each time.
        ''' </summary>
        Public ReadOnly Property ValTribFgtsD_Fer() As DAL.JoinCondition
            Get
                ' The test looks only at the backing field, so the cache is never refreshed. Once
                ' the field is set, whatever TearOff.ValTribFgtsD_Fer would return later is not
                ' seen by this JoinClause.
                If Me._ValTribFgtsD_Fer_J Is Nothing Then
                    Me._ValTribFgtsD_Fer_J = Me.TearOff.ValTribFgtsD_Fer
                End If
                Return Me._ValTribFgtsD_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' ValFgtsD_Fer has its own backing field, apart from the one for ValTribFgtsD_Fer. Reading
        ''' one property neither fills nor replaces the other's cached condition.
        ''' </summary>
        Public ReadOnly Property ValFgtsD_Fer() As DAL.JoinCondition
            Get
                If Me._ValFgtsD_Fer_J Is Nothing Then
                    Me._ValFgtsD_Fer_J = Me.TearOff.ValFgtsD_Fer
                End If
                Return Me._ValFgtsD_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' Until LicencaRemunerada_Fer is read, its backing field stays Nothing. Code in this class
        ''' that reads the field directly, instead of going through this property, sees Nothing
        ''' rather than a condition.
        ''' </summary>
        Public ReadOnly Property LicencaRemunerada_Fer() As DAL.JoinCondition
            Get
                If Me._LicencaRemunerada_Fer_J Is Nothing Then
                    Me._LicencaRemunerada_Fer_J = Me.TearOff.LicencaRemunerada_Fer
                End If
                Return Me._LicencaRemunerada_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' CAP_Fer has no setter, so callers can change the condition object they get back but
        ''' cannot swap it for another one. Only an assignment to the backing field can replace the
        ''' cached reference.
        ''' </summary>
        Public ReadOnly Property CAP_Fer() As DAL.JoinCondition
            Get
                If Me._CAP_Fer_J Is Nothing Then
                    Me._CAP_Fer_J = Me.TearOff.CAP_Fer
                End If
                Return Me._CAP_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' After the first read that returns an object, the getter costs one Nothing test and one
        ''' field load. TearOff.ValTribIrrf_Fer is not evaluated again.
        ''' </summary>
        Public ReadOnly Property ValTribIrrf_Fer() As DAL.JoinCondition
            Get
                If Me._ValTribIrrf_Fer_J Is Nothing Then
                    Me._ValTribIrrf_Fer_J = Me.TearOff.ValTribIrrf_Fer
                End If
                Return Me._ValTribIrrf_Fer_J
            End Get
        End Property

        Public ReadOnly Property AbonoAntesDepois_Fer() As DAL.JoinCondition
            Get
                ' If TearOff.AbonoAntesDepois_Fer would build a new object on each call, this
                ' property still returns the first one it stored. Only that first object is ever
                ' seen through this JoinClause.
                If Me._AbonoAntesDepois_Fer_J Is Nothing Then
                    Me._AbonoAntesDepois_Fer_J = Me.TearOff.AbonoAntesDepois_Fer
                End If
                Return Me._AbonoAntesDepois_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' A Nothing from TearOff.QtdeDiasAbono_Fer passes straight through to the caller. The
        ''' property adds no fallback, so callers that can get Nothing must test for it.
        ''' </summary>
        Public ReadOnly Property QtdeDiasAbono_Fer() As DAL.JoinCondition
            Get
                If Me._QtdeDiasAbono_Fer_J Is Nothing Then
                    Me._QtdeDiasAbono_Fer_J = Me.TearOff.QtdeDiasAbono_Fer
                End If
                Return Me._QtdeDiasAbono_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' AvosInteiroFracionado_Fer does not check what TearOff hands back. The condition is
        ''' returned exactly as obtained, typed as DAL.JoinCondition.
        ''' </summary>
        Public ReadOnly Property AvosInteiroFracionado_Fer() As DAL.JoinCondition
            Get
                If Me._AvosInteiroFracionado_Fer_J Is Nothing Then
                    Me._AvosInteiroFracionado_Fer_J = Me.TearOff.AvosInteiroFracionado_Fer
                End If
                Return Me._AvosInteiroFracionado_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' Only the path inside the If touches TearOff. Once FeriasConvencao_Fer is cached, every
        ''' read goes straight to the Return.
        ''' </summary>
        Public ReadOnly Property FeriasConvencao_Fer() As DAL.JoinCondition
            Get
                If Me._FeriasConvencao_Fer_J Is Nothing Then
                    Me._FeriasConvencao_Fer_J = Me.TearOff.FeriasConvencao_Fer
                End If
                Return Me._FeriasConvencao_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' DataIniFerias_Fer and DataFimFerias_Fer are cached independently. Reading
        ''' DataIniFerias_Fer leaves the DataFimFerias_Fer field at Nothing until that property is
        ''' read in turn.
        ''' </summary>
        Public ReadOnly Property DataIniFerias_Fer() As DAL.JoinCondition
            Get
                If Me._DataIniFerias_Fer_J Is Nothing Then
                    Me._DataIniFerias_Fer_J = Me.TearOff.DataIniFerias_Fer
                End If
                Return Me._DataIniFerias_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' Reading DataFimFerias_Fer before DataIniFerias_Fer gives the same results as the reverse
        ''' order, because neither getter depends on the other having run.
        ''' </summary>
        Public ReadOnly Property DataFimFerias_Fer() As DAL.JoinCondition
            Get
                If Me._DataFimFerias_Fer_J Is Nothing Then
                    Me._DataFimFerias_Fer_J = Me.TearOff.DataFimFerias_Fer
                End If
                Return Me._DataFimFerias_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' Example: the first read finds the field Nothing, gets object C from
        ''' TearOff.CodCargo_Fer, stores C and returns C. The second read finds C, skips the If and
        ''' returns C again.
        ''' </summary>
        Public ReadOnly Property CodCargo_Fer() As DAL.JoinCondition
            Get
                If Me._CodCargo_Fer_J Is Nothing Then
                    Me._CodCargo_Fer_J = Me.TearOff.CodCargo_Fer
                End If
                Return Me._CodCargo_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' NumFunc_Fer is cached once per instance. A new JoinClause starts with its own empty
        ''' field and asks TearOff again on its first read.
        ''' </summary>
        Public ReadOnly Property NumFunc_Fer() As DAL.JoinCondition
            Get
                If Me._NumFunc_Fer_J Is Nothing Then
                    Me._NumFunc_Fer_J = Me.TearOff.NumFunc_Fer
                End If
                Return Me._NumFunc_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' If the first read of CodDep_Fer gets Nothing, the field stays Nothing and the second
        ''' read calls TearOff.CodDep_Fer again. Caching only starts once an object comes back.
        ''' </summary>
        Public ReadOnly Property CodDep_Fer() As DAL.JoinCondition
            Get
                If Me._CodDep_Fer_J Is Nothing Then
                    Me._CodDep_Fer_J = Me.TearOff.CodDep_Fer
                End If
                Return Me._CodDep_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' The property, the backing field and the TearOff member all use the name
        ''' MediasHoraExtraSeparada_Fer. A typo in just one of them would tie this property to a
        ''' different member.
        ''' </summary>
        Public ReadOnly Property MediasHoraExtraSeparada_Fer() As DAL.JoinCondition
            Get
                If Me._MediasHoraExtraSeparada_Fer_J Is Nothing Then
                    Me._MediasHoraExtraSeparada_Fer_J = Me.TearOff.MediasHoraExtraSeparada_Fer
                End If
                Return Me._MediasHoraExtraSeparada_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' Settings applied to the returned Observacao_Fer condition land on the cached object.
        ''' They last for the life of this JoinClause and are visible on every later read.
        ''' </summary>
        Public ReadOnly Property Observacao_Fer() As DAL.JoinCondition
            Get
                If Me._Observacao_Fer_J Is Nothing Then
                    Me._Observacao_Fer_J = Me.TearOff.Observacao_Fer
                End If
                Return Me._Observacao_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' The cached QtdeDiasLicRemunerada_Fer object is held for as long as this JoinClause
        ''' exists, because the backing field keeps the reference and nothing in this getter clears
        ''' it.
        ''' </summary>
        Public ReadOnly Property QtdeDiasLicRemunerada_Fer() As DAL.JoinCondition
            Get
                If Me._QtdeDiasLicRemunerada_Fer_J Is Nothing Then
                    Me._QtdeDiasLicRemunerada_Fer_J = Me.TearOff.QtdeDiasLicRemunerada_Fer
                End If
                Return Me._QtdeDiasLicRemunerada_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' This property and the next two end in lower-case "_fer". The property, its backing
        ''' field and the TearOff member all use that spelling, so keep all three in step when
        ''' renaming.
        ''' </summary>
        Public ReadOnly Property QtdeDiasNConsiderados_fer() As DAL.JoinCondition
            Get
                ' Visual Basic resolves names without regard to case. The lower-case _fer ending
                ' therefore compiles against the same field and TearOff member whichever case
                ' their declarations use.
                If Me._QtdeDiasNConsiderados_fer_J Is Nothing Then
                    Me._QtdeDiasNConsiderados_fer_J = Me.TearOff.QtdeDiasNConsiderados_fer
                End If
                Return Me._QtdeDiasNConsiderados_fer_J
            End Get
        End Property

        ''' <summary>
        ''' AbonoDasFaltas_fer uses the lower-case ending in all three of its names, like the
        ''' properties on either side. Its caching works the same way as for the _Fer properties.
        ''' </summary>
        Public ReadOnly Property AbonoDasFaltas_fer() As DAL.JoinCondition
            Get
                If Me._AbonoDasFaltas_fer_J Is Nothing Then
                    Me._AbonoDasFaltas_fer_J = Me.TearOff.AbonoDasFaltas_fer
                End If
                Return Me._AbonoDasFaltas_fer_J
            End Get
        End Property

        ''' <summary>
        ''' DobroParcial_fer is the last of the three lower-case properties. Its getter stores the
        ''' TearOff result once and then returns the stored reference.
        ''' </summary>
        Public ReadOnly Property DobroParcial_fer() As DAL.JoinCondition
            Get
                If Me._DobroParcial_fer_J Is Nothing Then
                    Me._DobroParcial_fer_J = Me.TearOff.DobroParcial_fer
                End If
                Return Me._DobroParcial_fer_J
            End Get
        End Property

        ''' <summary>
        ''' CalculoUmTerco_Fer has its own backing field, filled only from
        ''' TearOff.CalculoUmTerco_Fer. Reading it does not affect NumFerSemUmTerco_Fer or
        ''' RemuneracaoUmTerco_Fer.
        ''' </summary>
        Public ReadOnly Property CalculoUmTerco_Fer() As DAL.JoinCondition
            Get
                If Me._CalculoUmTerco_Fer_J Is Nothing Then
                    Me._CalculoUmTerco_Fer_J = Me.TearOff.CalculoUmTerco_Fer
                End If
                Return Me._CalculoUmTerco_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' Example: NumFerSemUmTerco_Fer is read twice and TearOff returns an object on the first
        ''' read. TearOff.NumFerSemUmTerco_Fer is called once, and both reads get the same
        ''' reference.
        ''' </summary>
        Public ReadOnly Property NumFerSemUmTerco_Fer() As DAL.JoinCondition
            Get
                If Me._NumFerSemUmTerco_Fer_J Is Nothing Then
                    Me._NumFerSemUmTerco_Fer_J = Me.TearOff.NumFerSemUmTerco_Fer
                End If
                Return Me._NumFerSemUmTerco_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' RemuneracaoUmTerco_Fer returns whatever TearOff.RemuneracaoUmTerco_Fer gave on the first
        ''' read that returned an object, even if the caller has changed that object since.
        ''' </summary>
        Public ReadOnly Property RemuneracaoUmTerco_Fer() As DAL.JoinCondition
            Get
                If Me._RemuneracaoUmTerco_Fer_J Is Nothing Then
                    Me._RemuneracaoUmTerco_Fer_J = Me.TearOff.RemuneracaoUmTerco_Fer
                End If
                Return Me._RemuneracaoUmTerco_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' BaseBrutaIRRF_Fer follows the cache rule at ObraProc_Fer. The field is written only
        ''' inside the If, so a cached reference is never overwritten by this getter.
        ''' </summary>
        Public ReadOnly Property BaseBrutaIRRF_Fer() As DAL.JoinCondition
            Get
                If Me._BaseBrutaIRRF_Fer_J Is Nothing Then
                    Me._BaseBrutaIRRF_Fer_J = Me.TearOff.BaseBrutaIRRF_Fer
                End If
                Return Me._BaseBrutaIRRF_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' VlrDedIRRFPensao_Fer and VlrDedIRRFDependente_Fer sit side by side but each reads only
        ''' its own TearOff member and its own backing field.
        ''' </summary>
        Public ReadOnly Property VlrDedIRRFPensao_Fer() As DAL.JoinCondition
            Get
                If Me._VlrDedIRRFPensao_Fer_J Is Nothing Then
                    Me._VlrDedIRRFPensao_Fer_J = Me.TearOff.VlrDedIRRFPensao_Fer
                End If
                Return Me._VlrDedIRRFPensao_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' Reading VlrDedIRRFDependente_Fer caches only this condition. The pension property beside
        ''' it keeps its field at Nothing until it is read itself.
        ''' </summary>
        Public ReadOnly Property VlrDedIRRFDependente_Fer() As DAL.JoinCondition
            Get
                If Me._VlrDedIRRFDependente_Fer_J Is Nothing Then
                    Me._VlrDedIRRFDependente_Fer_J = Me.TearOff.VlrDedIRRFDependente_Fer
                End If
                Return Me._VlrDedIRRFDependente_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' IndicaCalculoIRRF_Fer does no work after the first read that returns an object. The
        ''' Nothing test fails and the stored reference is returned.
        ''' </summary>
        Public ReadOnly Property IndicaCalculoIRRF_Fer() As DAL.JoinCondition
            Get
                If Me._IndicaCalculoIRRF_Fer_J Is Nothing Then
                    Me._IndicaCalculoIRRF_Fer_J = Me.TearOff.IndicaCalculoIRRF_Fer
                End If
                Return Me._IndicaCalculoIRRF_Fer_J
            End Get
        End Property

        ''' <summary>
        ''' DataPrevistaPgto_Fer is the last JoinClause property and uses the same get-once pattern:
        ''' test the field, fill it from TearOff if it is Nothing, then return the field.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_Fer() As DAL.JoinCondition
            Get
                If Me._DataPrevistaPgto_Fer_J Is Nothing Then
                    Me._DataPrevistaPgto_Fer_J = Me.TearOff.DataPrevistaPgto_Fer
                End If
                Return Me._DataPrevistaPgto_Fer_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Every property in this class reads and adds to this parameter's JoinConditions.
            ''' The conditions created here are held by that parameter, not by this wrapper.
            ''' </summary>
            Private _clause As DAL.JoinParameter

            ''' <summary>
            ''' The clause is stored without a check. If Nothing is passed, the error shows up
            ''' as a NullReferenceException on the first property read, not here.
            ''' </summary>
            Public Sub New(ByVal clause As DAL.JoinParameter)
                ' Only the reference is kept, so two wrappers built on the same JoinParameter
                ' share one JoinConditions. A condition added through either wrapper is found by
                ' the other wrapper's lookup.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each property here does a get-or-create keyed by the column name. A repeated
            ''' read returns the condition already registered under that name instead of
            ''' building another one, provided AddJoinCondition stores it under the name passed
            ''' to the constructor.
            ''' </summary>
            Public ReadOnly Property Empresa_Fer() As DAL.JoinCondition
                Get
                    ' where is set on both branches before Return, and New never yields Nothing.
                    ' Nothing can come back only if the clause already holds Nothing under
                    ' "Empresa_Fer".
                    Dim where As DAL.JoinCondition
                    ' The string checked here must match the first constructor argument below.
                    ' If the two differ, the lookup never finds what the previous read added,
                    ' and each read creates and adds a fresh condition.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_Fer") Then
                        ' The indexer runs only after ContainsKey has confirmed the key, so this
                        ' branch neither builds a condition nor calls AddJoinCondition.
                        where = Me._clause.JoinConditions("Empresa_Fer")
                    Else
                        ' New conditions start with Operand.Equal and the same "Ferias"
                        ' literal as the last argument. Any other operand has to be set by the
                        ' caller on the returned object. The column name, the Parameters
                        ' member and the lookup key all read Empresa_Fer; keep them matched
                        ' when copying this block for a new column.
                        where = New DAL.JoinCondition("Empresa_Fer", Parameters.Empresa_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        ' Registration happens inside a getter. Just reading the property adds
                        ' the condition to the clause, even if the caller never uses the
                        ' returned object.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' Both branches return the object held by the clause, so later reads get
                    ' this same instance.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This block follows Empresa_Fer: the same lookup, the same default operand, and
            ''' the same side effect of adding to the clause on first read.
            ''' </summary>
            Public ReadOnly Property Obra_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    ' Obra_Fer is looked up by its own literal, so it never picks up the
                    ' Empresa_Fer condition. Reading both properties leaves two entries, one under
                    ' each key.
                    If Me._clause.JoinConditions.ContainsKey("Obra_Fer") Then
                        where = Me._clause.JoinConditions("Obra_Fer")
                    Else
                        ' The name passed here, the key checked above and Parameters.Obra_Fer
                        ' must stay identical. Otherwise repeated reads add duplicate
                        ' conditions.
                        where = New DAL.JoinCondition("Obra_Fer", Parameters.Obra_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        ' AddJoinCondition runs only on the first read of Obra_Fer for this
                        ' clause. The ContainsKey test above keeps later reads from adding the
                        ' condition again.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    ' Example: read DataInicio_Fer, then DataTermino_Fer, then DataInicio_Fer
                    ' again. The clause ends up with two conditions, and the third read returns
                    ' the object made by the first.
                    If Me._clause.JoinConditions.ContainsKey("DataInicio_Fer") Then
                        where = Me._clause.JoinConditions("DataInicio_Fer")
                    Else
                        ' The column name, the key and Parameters.DataInicio_Fer must all
                        ' match here as well. Operand.Equal is the starting operand for this
                        ' column too.
                        where = New DAL.JoinCondition("DataInicio_Fer", Parameters.DataInicio_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    ' DataTermino_Fer is independent of DataInicio_Fer. Reading one never creates,
                    ' finds or changes the other's entry.
                    If Me._clause.JoinConditions.ContainsKey("DataTermino_Fer") Then
                        where = Me._clause.JoinConditions("DataTermino_Fer")
                    Else
                        ' The key literal above and the constructor name here must agree, or
                        ' each read adds another DataTermino_Fer condition.
                        where = New DAL.JoinCondition("DataTermino_Fer", Parameters.DataTermino_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Valor_Fer") Then
                        where = Me._clause.JoinConditions("Valor_Fer")
                    Else
                        ' The name, the key and Parameters.Valor_Fer are kept identical, so
                        ' the second read of Valor_Fer finds the condition the first read
                        ' added.
                        where = New DAL.JoinCondition("Valor_Fer", Parameters.Valor_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' On the creating branch, the object returned is the same one passed to
                    ' AddJoinCondition. A caller who changes it is changing what was handed to the
                    ' clause.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValAbono_Fer builds its condition only when the key is missing. Whether it was made
            ''' by this wrapper or by another wrapper on the same clause, the stored one is
            ''' returned.
            ''' </summary>
            Public ReadOnly Property ValAbono_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValAbono_Fer") Then
                        where = Me._clause.JoinConditions("ValAbono_Fer")
                    Else
                        ' Parameters.ValAbono_Fer is read only on this creating branch. Later
                        ' reads of ValAbono_Fer return the stored condition without touching
                        ' Parameters again.
                        where = New DAL.JoinCondition("ValAbono_Fer", Parameters.ValAbono_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValAbonoParc_Fer uses a different key from ValAbono_Fer, so each gets its own
            ''' condition and reading one does not register the other.
            ''' </summary>
            Public ReadOnly Property ValAbonoParc_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValAbonoParc_Fer") Then
                        where = Me._clause.JoinConditions("ValAbonoParc_Fer")
                    Else
                        where = New DAL.JoinCondition("ValAbonoParc_Fer", Parameters.ValAbonoParc_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValIrrf_Fer works the same way as the properties above: at most one condition per
            ''' clause under "ValIrrf_Fer", created on the first read that finds no such key.
            ''' </summary>
            Public ReadOnly Property ValIrrf_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValIrrf_Fer") Then
                        where = Me._clause.JoinConditions("ValIrrf_Fer")
                    Else
                        where = New DAL.JoinCondition("ValIrrf_Fer", Parameters.ValIrrf_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading ValInss_Fer three times adds one condition and returns it three times. Never
            ''' reading it adds none, so the clause only holds conditions for properties that were
            ''' read.
            ''' </summary>
            Public ReadOnly Property ValInss_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValInss_Fer") Then
                        where = Me._clause.JoinConditions("ValInss_Fer")
                    Else
                        where = New DAL.JoinCondition("ValInss_Fer", Parameters.ValInss_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValAdiantamento_Fer registers its condition as soon as it is read. Code that only
            ''' wants to check whether a condition exists has to use JoinConditions.ContainsKey, not
            ''' this property.
            ''' </summary>
            Public ReadOnly Property ValAdiantamento_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValAdiantamento_Fer") Then
                        where = Me._clause.JoinConditions("ValAdiantamento_Fer")
                    Else
                        where = New DAL.JoinCondition("ValAdiantamento_Fer", Parameters.ValAdiantamento_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValAdiantDecTer_Fer and ValAdiantamento_Fer share a prefix but use different
            ''' literals. Each keeps its own entry in the clause.
            ''' </summary>
            Public ReadOnly Property ValAdiantDecTer_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValAdiantDecTer_Fer") Then
                        where = Me._clause.JoinConditions("ValAdiantDecTer_Fer")
                    Else
                        where = New DAL.JoinCondition("ValAdiantDecTer_Fer", Parameters.ValAdiantDecTer_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValAdicional_Fer performs two lookups when the key exists: ContainsKey, then the
            ''' indexer. Both must use the same literal for the stored condition to be returned.
            ''' </summary>
            Public ReadOnly Property ValAdicional_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValAdicional_Fer") Then
                        where = Me._clause.JoinConditions("ValAdicional_Fer")
                    Else
                        where = New DAL.JoinCondition("ValAdicional_Fer", Parameters.ValAdicional_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValSalBase_Fer passes the Parameters member with the same name. The condition it
            ''' builds is therefore tied to the parameter for this column, not to any other.
            ''' </summary>
            Public ReadOnly Property ValSalBase_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValSalBase_Fer") Then
                        where = Me._clause.JoinConditions("ValSalBase_Fer")
                    Else
                        where = New DAL.JoinCondition("ValSalBase_Fer", Parameters.ValSalBase_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIrrf_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PorcIrrf_Fer") Then
                        where = Me._clause.JoinConditions("PorcIrrf_Fer")
                    Else
                        ' PorcIrrf_Fer also starts as Operand.Equal. Any other comparison must
                        ' be set by the caller on the returned condition.
                        where = New DAL.JoinCondition("PorcIrrf_Fer", Parameters.PorcIrrf_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcInss_Fer gets the same Operand.Equal start as PorcIrrf_Fer. Each is created and
            ''' registered separately under its own key.
            ''' </summary>
            Public ReadOnly Property PorcInss_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PorcInss_Fer") Then
                        where = Me._clause.JoinConditions("PorcInss_Fer")
                    Else
                        where = New DAL.JoinCondition("PorcInss_Fer", Parameters.PorcInss_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeDias_Fer and QtdeDiasCol_Fer are different keys. Reading QtdeDias_Fer does not
            ''' satisfy the lookup in QtdeDiasCol_Fer, which builds its own condition on its first
            ''' read.
            ''' </summary>
            Public ReadOnly Property QtdeDias_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("QtdeDias_Fer") Then
                        where = Me._clause.JoinConditions("QtdeDias_Fer")
                    Else
                        where = New DAL.JoinCondition("QtdeDias_Fer", Parameters.QtdeDias_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeFaltas_Fer is added to the clause on its first read. Later reads through any
            ''' wrapper on the same clause find it and add nothing.
            ''' </summary>
            Public ReadOnly Property QtdeFaltas_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("QtdeFaltas_Fer") Then
                        where = Me._clause.JoinConditions("QtdeFaltas_Fer")
                    Else
                        where = New DAL.JoinCondition("QtdeFaltas_Fer", Parameters.QtdeFaltas_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property FeriasDefinit_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("FeriasDefinit_Fer") Then
                        where = Me._clause.JoinConditions("FeriasDefinit_Fer")
                    Else
                        ' Reading FeriasDefinit_Fer adds it to the clause even when the caller
                        ' only inspects it.
                        where = New DAL.JoinCondition("FeriasDefinit_Fer", Parameters.FeriasDefinit_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValTotalDesc_Fer follows the shared rule: if the key exists, return the stored
            ''' object; otherwise build one with Operand.Equal, register it and return it.
            ''' </summary>
            Public ReadOnly Property ValTotalDesc_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValTotalDesc_Fer") Then
                        where = Me._clause.JoinConditions("ValTotalDesc_Fer")
                    Else
                        where = New DAL.JoinCondition("ValTotalDesc_Fer", Parameters.ValTotalDesc_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValAssiduidade_Fer is only registered when read. A clause on which it was never read
            ''' holds no ValAssiduidade_Fer condition.
            ''' </summary>
            Public ReadOnly Property ValAssiduidade_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValAssiduidade_Fer") Then
                        where = Me._clause.JoinConditions("ValAssiduidade_Fer")
                    Else
                        where = New DAL.JoinCondition("ValAssiduidade_Fer", Parameters.ValAssiduidade_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValFerDobro_Fer and ValAbonoDobro_Fer are separate entries. Changing the operand on
            ''' one returned condition leaves the other untouched, because each was built by its own
            ''' New.
            ''' </summary>
            Public ReadOnly Property ValFerDobro_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValFerDobro_Fer") Then
                        where = Me._clause.JoinConditions("ValFerDobro_Fer")
                    Else
                        where = New DAL.JoinCondition("ValFerDobro_Fer", Parameters.ValFerDobro_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValAbonoDobro_Fer is created with its own Parameters member. Reading it twice still
            ''' yields one entry under "ValAbonoDobro_Fer".
            ''' </summary>
            Public ReadOnly Property ValAbonoDobro_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValAbonoDobro_Fer") Then
                        where = Me._clause.JoinConditions("ValAbonoDobro_Fer")
                    Else
                        where = New DAL.JoinCondition("ValAbonoDobro_Fer", Parameters.ValAbonoDobro_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValMedias_Fer returns the registered condition when present. A change a caller made
            ''' to it earlier is still in place on the next read.
            ''' </summary>
            Public ReadOnly Property ValMedias_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValMedias_Fer") Then
                        where = Me._clause.JoinConditions("ValMedias_Fer")
                    Else
                        where = New DAL.JoinCondition("ValMedias_Fer", Parameters.ValMedias_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeDiasCol_Fer has its own literal. Its entry in JoinConditions is never shared
            ''' with QtdeDias_Fer, even though the names overlap.
            ''' </summary>
            Public ReadOnly Property QtdeDiasCol_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("QtdeDiasCol_Fer") Then
                        where = Me._clause.JoinConditions("QtdeDiasCol_Fer")
                    Else
                        where = New DAL.JoinCondition("QtdeDiasCol_Fer", Parameters.QtdeDiasCol_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' MediaHoraExtra_Fer is registered by the same getter pattern. Reading it once through
            ''' this wrapper is enough for later lookups under "MediaHoraExtra_Fer" to find it.
            ''' </summary>
            Public ReadOnly Property MediaHoraExtra_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MediaHoraExtra_Fer") Then
                        where = Me._clause.JoinConditions("MediaHoraExtra_Fer")
                    Else
                        where = New DAL.JoinCondition("MediaHoraExtra_Fer", Parameters.MediaHoraExtra_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValGratificacao_Fer checks the key before building anything, so a second read never
            ''' calls New or AddJoinCondition for this column.
            ''' </summary>
            Public ReadOnly Property ValGratificacao_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValGratificacao_Fer") Then
                        where = Me._clause.JoinConditions("ValGratificacao_Fer")
                    Else
                        where = New DAL.JoinCondition("ValGratificacao_Fer", Parameters.ValGratificacao_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValLicencaRemun_Fer builds its condition from Parameters.ValLicencaRemun_Fer the
            ''' first time and returns that stored entry from then on.
            ''' </summary>
            Public ReadOnly Property ValLicencaRemun_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValLicencaRemun_Fer") Then
                        where = Me._clause.JoinConditions("ValLicencaRemun_Fer")
                    Else
                        where = New DAL.JoinCondition("ValLicencaRemun_Fer", Parameters.ValLicencaRemun_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataPgto_Fer") Then
                        where = Me._clause.JoinConditions("DataPgto_Fer")
                    Else
                        ' The key, the constructor name and Parameters.DataPgto_Fer must all
                        ' read DataPgto_Fer for reuse to work.
                        where = New DAL.JoinCondition("DataPgto_Fer", Parameters.DataPgto_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_Fer") Then
                        where = Me._clause.JoinConditions("UsrCad_Fer")
                    Else
                        ' The same get-or-create applies. Reading UsrCad_Fer once registers it
                        ' in the clause, and later reads return that registered object.
                        where = New DAL.JoinCondition("UsrCad_Fer", Parameters.UsrCad_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_Fer, like UsrCad_Fer above it, is created on first read with Operand.Equal.
            ''' The two are stored under different keys and never returned for each other.
            ''' </summary>
            Public ReadOnly Property DataCad_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_Fer") Then
                        where = Me._clause.JoinConditions("DataCad_Fer")
                    Else
                        where = New DAL.JoinCondition("DataCad_Fer", Parameters.DataCad_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFer_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumFer_Fer") Then
                        where = Me._clause.JoinConditions("NumFer_Fer")
                    Else
                        ' NumFer_Fer follows the same rule: the key, the name and the
                        ' Parameters member must match, or a second condition is added on the
                        ' next read.
                        where = New DAL.JoinCondition("NumFer_Fer", Parameters.NumFer_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumCapRH_Fer is registered once per clause. For example, two wrappers on the same
            ''' JoinParameter, each read once, still leave a single NumCapRH_Fer entry.
            ''' </summary>
            Public ReadOnly Property NumCapRH_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumCapRH_Fer") Then
                        where = Me._clause.JoinConditions("NumCapRH_Fer")
                    Else
                        where = New DAL.JoinCondition("NumCapRH_Fer", Parameters.NumCapRH_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAnoAq_Fer() As DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAnoAq_Fer") Then
                        where = Me._clause.JoinConditions("DataAnoAq_Fer")
                    Else
                        ' DataAnoAq_Fer starts as Operand.Equal with the "Ferias" literal, the
                        ' same as every other condition built in this class.
                        where = New DAL.JoinCondition("DataAnoAq_Fer", Parameters.DataAnoAq_Fer, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Ferias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' Whichever branch ran, where holds the condition for DataAnoAq_Fer that the
                    ' clause was given. Every later read of this property returns it.
                    Return where
                End Get
            End Property

        End Class

    End Class

#End Region

End Class
