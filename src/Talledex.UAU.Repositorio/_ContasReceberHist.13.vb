' Hands out join conditions, one per column of the ContasReceberHist history table, for use by
' this SqlClientEntity subclass. Each JoinClause property asks the TearOff member of the same name
' for a condition once. It then keeps the result in its own _J field. TearOffJoinParameter wraps a
' JoinParameter given to its constructor. Each of its properties looks the column name up in that
' parameter's JoinConditions, and only when the name is absent builds an Equal condition bound to
' the matching _ContasReceberHist.Parameters member and registers it there. A condition is
' therefore reused at two levels, the JoinClause field and the JoinParameter's collection, and no
' member of this class clears either one.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ContasReceberHist
    Inherits SqlClientEntity

#Region "Join Clause"

    Partial Public Class JoinClause

        ''' <summary>
        ''' Returns the join condition for CobrarTxAdm_prc. TearOff builds it on first use, and
        ''' it is kept in the matching _J field afterwards.
        ''' </summary>
        Public ReadOnly Property CobrarTxAdm_prc() As JoinCondition
            Get
                ' Once this field holds a condition, TearOff is not consulted again by this
                ' property. Anything TearOff would return later is not picked up. If TearOff
                ' gives back Nothing, the field stays Nothing, and the next read asks TearOff
                ' again.
                If _CobrarTxAdm_prc_J Is Nothing Then
                    _CobrarTxAdm_prc_J = TearOff.CobrarTxAdm_prc
                End If
                ' The cached instance is returned on every read, so all callers of this
                ' property share one JoinCondition object. A change one caller makes to it is
                ' seen by every other caller.
                Return _CobrarTxAdm_prc_J
            End Get
        End Property
        ''' <summary>
        ''' The pattern is the same as for CobrarTxAdm_prc, but this property has its own field.
        ''' Filling _CobrarTxAdm_prc_J does nothing here, so this property asks
        ''' TearOff.CobrarImposto_prc on its own first read.
        ''' </summary>
        Public ReadOnly Property CobrarImposto_prc() As JoinCondition
            Get
                ' This is a reference test against Nothing, so any non-Nothing condition counts as
                ' cached, whatever its contents.
                If _CobrarImposto_prc_J Is Nothing Then
                    ' TearOff is read only on this branch. Example: three reads of
                    ' CobrarImposto_prc reach TearOff.CobrarImposto_prc once if the first call
                    ' yields a condition. They reach it three times if every call yields Nothing.
                    _CobrarImposto_prc_J = TearOff.CobrarImposto_prc
                End If
                ' The field is returned rather than the value TearOff gave, so the first read and
                ' every later read hand the caller the same stored reference.
                Return _CobrarImposto_prc_J
            End Get
        End Property
        ''' <summary>
        ''' There is no setter, so code outside JoinClause cannot swap the cached correction
        ''' condition. Only an assignment to _CobrarCorrecao_prc_J inside the class changes what
        ''' later reads return.
        ''' </summary>
        Public ReadOnly Property CobrarCorrecao_prc() As JoinCondition
            Get
                If _CobrarCorrecao_prc_J Is Nothing Then
                    _CobrarCorrecao_prc_J = TearOff.CobrarCorrecao_prc
                End If
                Return _CobrarCorrecao_prc_J
            End Get
        End Property
        ''' <summary>
        ''' Each JoinClause instance owns its own _J fields. A new instance therefore starts with
        ''' _CobrarCPMF_prc_J at Nothing and asks TearOff again on its first read.
        ''' </summary>
        Public ReadOnly Property CobrarCPMF_prc() As JoinCondition
            Get
                If _CobrarCPMF_prc_J Is Nothing Then
                    _CobrarCPMF_prc_J = TearOff.CobrarCPMF_prc
                End If
                Return _CobrarCPMF_prc_J
            End Get
        End Property
        ''' <summary>
        ''' No argument or state is passed to TearOff.RepassarLocador_prc, so the condition that
        ''' comes back is decided entirely on the TearOff side.
        ''' </summary>
        Public ReadOnly Property RepassarLocador_prc() As JoinCondition
            Get
                If _RepassarLocador_prc_J Is Nothing Then
                    _RepassarLocador_prc_J = TearOff.RepassarLocador_prc
                End If
                Return _RepassarLocador_prc_J
            End Get
        End Property
        ''' <summary>
        ''' ValDescontoCusta_prc, CapDescontoCusta_prc and ValDescontoImposto_prc differ only in
        ''' prefix or suffix. Each field must be paired with the TearOff member of the same name, or
        ''' one property would cache another column's condition.
        ''' </summary>
        Public ReadOnly Property ValDescontoCusta_prc() As JoinCondition
            Get
                If _ValDescontoCusta_prc_J Is Nothing Then
                    _ValDescontoCusta_prc_J = TearOff.ValDescontoCusta_prc
                End If
                Return _ValDescontoCusta_prc_J
            End Get
        End Property
        ''' <summary>
        ''' Reading ValDescontoCusta_prc does not fill _CapDescontoCusta_prc_J. A join that needs
        ''' both columns must read both properties, and each first read triggers its own TearOff
        ''' call.
        ''' </summary>
        Public ReadOnly Property CapDescontoCusta_prc() As JoinCondition
            Get
                If _CapDescontoCusta_prc_J Is Nothing Then
                    _CapDescontoCusta_prc_J = TearOff.CapDescontoCusta_prc
                End If
                Return _CapDescontoCusta_prc_J
            End Get
        End Property
        Public ReadOnly Property ValDescontoImposto_prc() As JoinCondition
            Get
                If _ValDescontoImposto_prc_J Is Nothing Then
                    _ValDescontoImposto_prc_J = TearOff.ValDescontoImposto_prc
                End If
                Return _ValDescontoImposto_prc_J
            End Get
        End Property
        ''' <summary>
        ''' Once the field is set, the getter does nothing but the Nothing test and the return.
        ''' Repeated reads inside a loop never reach TearOff again.
        ''' </summary>
        Public ReadOnly Property TotParcGrupo_prc() As JoinCondition
            Get
                If _TotParcGrupo_prc_J Is Nothing Then
                    _TotParcGrupo_prc_J = TearOff.TotParcGrupo_prc
                End If
                Return _TotParcGrupo_prc_J
            End Get
        End Property
        ''' <summary>
        ''' Visual Basic identifiers ignore case, so a different casing of DataCad_Prc in the
        ''' field or the TearOff member would still compile. Only the string literals used as
        ''' keys are where the spelling can matter.
        ''' </summary>
        Public ReadOnly Property DataCad_Prc() As JoinCondition
            Get
                If _DataCad_Prc_J Is Nothing Then
                    _DataCad_Prc_J = TearOff.DataCad_Prc
                End If
                Return _DataCad_Prc_J
            End Get
        End Property
        ''' <summary>
        ''' The order is test, fill, then return. Returning the field before filling it would hand
        ''' Nothing to the first caller even when TearOff has a condition to give.
        ''' </summary>
        Public ReadOnly Property DtJurosComJuros_Prc() As JoinCondition
            Get
                If _DtJurosComJuros_Prc_J Is Nothing Then
                    _DtJurosComJuros_Prc_J = TearOff.DtJurosComJuros_Prc
                End If
                Return _DtJurosComJuros_Prc_J
            End Get
        End Property
        ''' <summary>
        ''' Nothing here replaces a Nothing from TearOff with a default. Such a value is passed to
        ''' the caller unchanged on every read until TearOff yields a condition.
        ''' </summary>
        Public ReadOnly Property Obs_Prc() As JoinCondition
            Get
                If _Obs_Prc_J Is Nothing Then
                    _Obs_Prc_J = TearOff.Obs_Prc
                End If
                Return _Obs_Prc_J
            End Get
        End Property
        ''' <summary>
        ''' DataIniPeriodoAluguel_prc keeps the same shape as its neighbours. The only assignment to
        ''' its field in this class is the one inside this getter.
        ''' </summary>
        Public ReadOnly Property DataIniPeriodoAluguel_prc() As JoinCondition
            Get
                If _DataIniPeriodoAluguel_prc_J Is Nothing Then
                    _DataIniPeriodoAluguel_prc_J = TearOff.DataIniPeriodoAluguel_prc
                End If
                Return _DataIniPeriodoAluguel_prc_J
            End Get
        End Property
        ''' <summary>
        ''' CapRepasse_Prc and RepassarLocador_prc name different TearOff members and fill different
        ''' fields, even though both names mention a transfer.
        ''' </summary>
        Public ReadOnly Property CapRepasse_Prc() As JoinCondition
            Get
                If _CapRepasse_Prc_J Is Nothing Then
                    _CapRepasse_Prc_J = TearOff.CapRepasse_Prc
                End If
                Return _CapRepasse_Prc_J
            End Get
        End Property
        ''' <summary>
        ''' NumeroBanco_prc and ContaBanco_prc are fetched independently. Caching one does not make
        ''' the other available without its own first read.
        ''' </summary>
        Public ReadOnly Property NumeroBanco_prc() As JoinCondition
            Get
                If _NumeroBanco_prc_J Is Nothing Then
                    _NumeroBanco_prc_J = TearOff.NumeroBanco_prc
                End If
                Return _NumeroBanco_prc_J
            End Get
        End Property
        Public ReadOnly Property ContaBanco_prc() As JoinCondition
            Get
                If _ContaBanco_prc_J Is Nothing Then
                    _ContaBanco_prc_J = TearOff.ContaBanco_prc
                End If
                Return _ContaBanco_prc_J
            End Get
        End Property
        ''' <summary>
        ''' NumPcb_prc is used as it stands. The property, the field and the TearOff member must all
        ''' carry this exact name.
        ''' </summary>
        Public ReadOnly Property NumPcb_prc() As JoinCondition
            Get
                If _NumPcb_prc_J Is Nothing Then
                    _NumPcb_prc_J = TearOff.NumPcb_prc
                End If
                Return _NumPcb_prc_J
            End Get
        End Property
        ''' <summary>
        ''' DataSegJuros_prc and PorcSegJuros_prc are separate lazy properties. The order in which a
        ''' caller reads them decides which TearOff call happens first.
        ''' </summary>
        Public ReadOnly Property DataSegJuros_prc() As JoinCondition
            Get
                If _DataSegJuros_prc_J Is Nothing Then
                    _DataSegJuros_prc_J = TearOff.DataSegJuros_prc
                End If
                Return _DataSegJuros_prc_J
            End Get
        End Property
        Public ReadOnly Property PorcSegJuros_prc() As JoinCondition
            Get
                If _PorcSegJuros_prc_J Is Nothing Then
                    _PorcSegJuros_prc_J = TearOff.PorcSegJuros_prc
                End If
                Return _PorcSegJuros_prc_J
            End Get
        End Property
        ''' <summary>
        ''' The name CarenciaAtrasoCorrecao_prc contains CarenciaAtraso_prc, but the two have
        ''' distinct fields, so caching one never satisfies the Nothing test of the other.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_prc() As JoinCondition
            Get
                If _CarenciaAtraso_prc_J Is Nothing Then
                    _CarenciaAtraso_prc_J = TearOff.CarenciaAtraso_prc
                End If
                Return _CarenciaAtraso_prc_J
            End Get
        End Property
        Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As JoinCondition
            Get
                If _CarenciaAtrasoCorrecao_prc_J Is Nothing Then
                    _CarenciaAtrasoCorrecao_prc_J = TearOff.CarenciaAtrasoCorrecao_prc
                End If
                Return _CarenciaAtrasoCorrecao_prc_J
            End Get
        End Property
        ''' <summary>
        ''' CobrarJurosProRata_prc and CobrarJurosProRataPrimeiroMes_prc share a prefix but are
        ''' separate properties, each with its own cached condition.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRata_prc() As JoinCondition
            Get
                If _CobrarJurosProRata_prc_J Is Nothing Then
                    _CobrarJurosProRata_prc_J = TearOff.CobrarJurosProRata_prc
                End If
                Return _CobrarJurosProRata_prc_J
            End Get
        End Property
        ''' <summary>
        ''' TipoSeguro_prc follows the same test, fill and return sequence. Its field is left
        ''' untouched when other properties are read.
        ''' </summary>
        Public ReadOnly Property TipoSeguro_prc() As JoinCondition
            Get
                If _TipoSeguro_prc_J Is Nothing Then
                    _TipoSeguro_prc_J = TearOff.TipoSeguro_prc
                End If
                Return _TipoSeguro_prc_J
            End Get
        End Property
        ''' <summary>
        ''' The field, the property and the TearOff member share one long name. Rename all three
        ''' together, because a field left with the old name keeps returning whatever it cached
        ''' earlier.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As JoinCondition
            Get
                If _CobrarJurosProRataPrimeiroMes_prc_J Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_prc_J = TearOff.CobrarJurosProRataPrimeiroMes_prc
                End If
                Return _CobrarJurosProRataPrimeiroMes_prc_J
            End Get
        End Property
        ''' <summary>
        ''' CapDescontoCondicional_prc and CapDescontoCusta_prc share the Cap prefix but map to
        ''' different TearOff members and fields.
        ''' </summary>
        Public ReadOnly Property CapDescontoCondicional_prc() As JoinCondition
            Get
                If _CapDescontoCondicional_prc_J Is Nothing Then
                    _CapDescontoCondicional_prc_J = TearOff.CapDescontoCondicional_prc
                End If
                Return _CapDescontoCondicional_prc_J
            End Get
        End Property
        ''' <summary>
        ''' Renegociada_prc takes the condition TearOff gives on the first non-Nothing call. Later
        ''' reads return that same object even if TearOff would now give another one.
        ''' </summary>
        Public ReadOnly Property Renegociada_prc() As JoinCondition
            Get
                If _Renegociada_prc_J Is Nothing Then
                    _Renegociada_prc_J = TearOff.Renegociada_prc
                End If
                Return _Renegociada_prc_J
            End Get
        End Property
        ''' <summary>
        ''' As with the other properties, nothing here resets the field. The condition obtained
        ''' on first read lasts as long as this JoinClause instance.
        ''' </summary>
        Public ReadOnly Property NumMdrPreferencial_prc() As JoinCondition
            Get
                If _NumMdrPreferencial_prc_J Is Nothing Then
                    _NumMdrPreferencial_prc_J = TearOff.NumMdrPreferencial_prc
                End If
                Return _NumMdrPreferencial_prc_J
            End Get
        End Property

        <ComVisible(False)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Wraps one JoinParameter and hands out one JoinCondition per history column. A
            ''' condition is built on first request and registered on that parameter. A repeated
            ''' request returns the registered condition instead of adding a duplicate for the
            ''' same column.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' The parameter is stored without a check. A Nothing passed here only shows up as
            ''' a NullReferenceException when a property is first read.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' Only a reference is kept. Conditions registered later land in the caller's own
                ' JoinParameter and are seen by any other code holding that parameter.
                _clause = clause
            End Sub

            ''' <summary>
            ''' The getter never checks the operand of an entry that is already there. If the
            ''' JoinParameter held a condition under "NumVhist_prc" before it was wrapped, that
            ''' condition is returned as it is, even if it does not compare with Equal.
            ''' </summary>
            Public ReadOnly Property NumVhist_prc() As JoinCondition
                Get
                    ' The same literal is used as the lookup key, as the condition's name and
                    ' as the Parameters member. When renaming the column, change all three
                    ' together. Otherwise a later read may miss the condition registered below
                    ' and build another one.
                    If _clause.JoinConditions.ContainsKey("NumVhist_prc") Then
                        ' The condition is taken from the parameter's own collection. Any
                        ' other code reading the same JoinParameter under this key gets this
                        ' same condition.
                        Return _clause.JoinConditions("NumVhist_prc")
                    Else
                        ' Every condition built here compares with
                        ' WhereParameter.Operand.Equal and carries the "ContasReceberHist"
                        ' table name. The remaining arguments are identical for every column.
                        ' A column that needs different settings needs its own construction,
                        ' not a copy of this one.
                        Dim clause As JoinCondition = New JoinCondition("NumVhist_prc", _ContasReceberHist.Parameters.NumVhist_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        ' The condition is registered on the wrapped JoinParameter before it
                        ' is returned, and that is what lets the ContainsKey check above
                        ' succeed on the next read. If it were returned without being added,
                        ' every read would build a fresh condition, and none of them would be
                        ' part of the join.
                        _clause.AddJoinCondition(clause)
                        ' The returned reference is the object just added, so changes a caller
                        ' makes to it also change the registered condition.
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Keys keep each column's own spelling: "_Prc" here, while NumVhist_prc uses
            ''' "_prc". Copy the spelling exactly when adding or renaming a column. Whether
            ''' JoinConditions matches keys without regard to case depends on how that
            ''' collection was created.
            ''' </summary>
            Public ReadOnly Property NumParc_Prc() As JoinCondition
                Get
                    ' Example: the first read finds no "NumParc_Prc" key, so it builds one
                    ' condition and adds it. The second read finds the key and returns that same
                    ' object. The collection ends up with one entry for this column, however often
                    ' it is read.
                    If _clause.JoinConditions.ContainsKey("NumParc_Prc") Then
                        ' The indexer is reached only after ContainsKey returned True for the same
                        ' literal, so this lookup never runs into a missing key.
                        Return _clause.JoinConditions("NumParc_Prc")
                    Else
                        ' The condition is built against
                        ' _ContasReceberHist.Parameters.NumParc_Prc. The parameter must exist
                        ' under that exact member name, otherwise this line does not compile.
                        Dim clause As JoinCondition = New JoinCondition("NumParc_Prc", _ContasReceberHist.Parameters.NumParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        ' The next ContainsKey check succeeds only if AddJoinCondition files the
                        ' condition under the name passed as the first constructor argument. That
                        ' name and the checked literal must therefore match.
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' _ContasReceberHist.Parameters.Tipo_Prc is read only while building, which happens
            ''' once per wrapped JoinParameter on the first read. Later reads do not touch
            ''' Parameters.
            ''' </summary>
            Public ReadOnly Property Tipo_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Tipo_Prc") Then
                        Return _clause.JoinConditions("Tipo_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("Tipo_Prc", _ContasReceberHist.Parameters.Tipo_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' NumParcGer_Prc and NumParc_Prc are different keys. ContainsKey compares whole keys,
            ''' so registering one never makes the other look present.
            ''' </summary>
            Public ReadOnly Property NumParcGer_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumParcGer_Prc") Then
                        Return _clause.JoinConditions("NumParcGer_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("NumParcGer_Prc", _ContasReceberHist.Parameters.NumParcGer_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' This key ends in "_prc" while its neighbours end in "_Prc". The literal must
            ''' stay exactly as the column is spelled.
            ''' </summary>
            Public ReadOnly Property Empresa_prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Empresa_prc") Then
                        Return _clause.JoinConditions("Empresa_prc")
                    Else
                        ' Empresa_prc gets the same fixed table name as every other condition
                        ' here. This class builds no condition for any other table.
                        Dim clause As JoinCondition = New JoinCondition("Empresa_prc", _ContasReceberHist.Parameters.Empresa_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Calls to AddJoinCondition happen in the order columns are first read. Reading
            ''' Obra_Prc before Empresa_prc registers Obra_Prc first.
            ''' </summary>
            Public ReadOnly Property Obra_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Obra_Prc") Then
                        Return _clause.JoinConditions("Obra_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("Obra_Prc", _ContasReceberHist.Parameters.Obra_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' NumVend_prc has exactly one side effect, the single AddJoinCondition call on its
            ''' first read. Every later read only looks the key up.
            ''' </summary>
            Public ReadOnly Property NumVend_prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumVend_prc") Then
                        Return _clause.JoinConditions("NumVend_prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("NumVend_prc", _ContasReceberHist.Parameters.NumVend_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Data_Prc compares with Equal like its neighbours. A range or other comparison on
            ''' this column cannot come from this property.
            ''' </summary>
            Public ReadOnly Property Data_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Data_Prc") Then
                        Return _clause.JoinConditions("Data_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("Data_Prc", _ContasReceberHist.Parameters.Data_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            Public ReadOnly Property Valor_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Valor_Prc") Then
                        Return _clause.JoinConditions("Valor_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("Valor_Prc", _ContasReceberHist.Parameters.Valor_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Status_Prc and StatusCbr_Prc are separate keys. A condition registered for one is
            ''' never returned for the other.
            ''' </summary>
            Public ReadOnly Property Status_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Status_Prc") Then
                        Return _clause.JoinConditions("Status_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("Status_Prc", _ContasReceberHist.Parameters.Status_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' For EmBanco_Prc, the name passed to the condition, the key checked and the
            ''' Parameters member are the same text. This keeps the lookup and the registration in
            ''' step.
            ''' </summary>
            Public ReadOnly Property EmBanco_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("EmBanco_Prc") Then
                        Return _clause.JoinConditions("EmBanco_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("EmBanco_Prc", _ContasReceberHist.Parameters.EmBanco_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            Public ReadOnly Property Origem_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Origem_Prc") Then
                        Return _clause.JoinConditions("Origem_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("Origem_Prc", _ContasReceberHist.Parameters.Origem_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The local clause holds the new condition and _clause holds the wrapped parameter.
            ''' The names differ only by an underscore, so when editing keep the add on _clause and
            ''' the return on clause.
            ''' </summary>
            Public ReadOnly Property Cliente_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Cliente_Prc") Then
                        Return _clause.JoinConditions("Cliente_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("Cliente_Prc", _ContasReceberHist.Parameters.Cliente_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' DataPror_Prc never alters an entry it finds. A condition already under this key is
            ''' handed back without being rebuilt or re-added.
            ''' </summary>
            Public ReadOnly Property DataPror_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataPror_Prc") Then
                        Return _clause.JoinConditions("DataPror_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("DataPror_Prc", _ContasReceberHist.Parameters.DataPror_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' JurosParc_Prc and DtJurParc_Prc both concern the same kind of column but use
            ''' distinct keys, so each registers its own condition.
            ''' </summary>
            Public ReadOnly Property JurosParc_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("JurosParc_Prc") Then
                        Return _clause.JoinConditions("JurosParc_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("JurosParc_Prc", _ContasReceberHist.Parameters.JurosParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            Public ReadOnly Property ComoParc_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ComoParc_Prc") Then
                        Return _clause.JoinConditions("ComoParc_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("ComoParc_Prc", _ContasReceberHist.Parameters.ComoParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' IdxReaj_Prc is bound to _ContasReceberHist.Parameters.IdxReaj_Prc. Renaming that
            ''' member without changing this line stops the class compiling.
            ''' </summary>
            Public ReadOnly Property IdxReaj_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("IdxReaj_Prc") Then
                        Return _clause.JoinConditions("IdxReaj_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("IdxReaj_Prc", _ContasReceberHist.Parameters.IdxReaj_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            Public ReadOnly Property AmortParc_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("AmortParc_Prc") Then
                        Return _clause.JoinConditions("AmortParc_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("AmortParc_Prc", _ContasReceberHist.Parameters.AmortParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' For BegEndParc_Prc, as for every column here, the wrapped parameter holds at most
            ''' one condition per key from this class. Repeat reads add nothing.
            ''' </summary>
            Public ReadOnly Property BegEndParc_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("BegEndParc_Prc") Then
                        Return _clause.JoinConditions("BegEndParc_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("BegEndParc_Prc", _ContasReceberHist.Parameters.BegEndParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' DtIdxParc_Prc and DtJurParc_Prc differ only in their middle part. Each block must
            ''' keep its own literal in all three places.
            ''' </summary>
            Public ReadOnly Property DtIdxParc_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DtIdxParc_Prc") Then
                        Return _clause.JoinConditions("DtIdxParc_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("DtIdxParc_Prc", _ContasReceberHist.Parameters.DtIdxParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            Public ReadOnly Property DtJurParc_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DtJurParc_Prc") Then
                        Return _clause.JoinConditions("DtJurParc_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("DtJurParc_Prc", _ContasReceberHist.Parameters.DtJurParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Cap_Prc is a prefix of several other keys here. ContainsKey matches whole keys, so
            ''' registering "CapJuros_Prc" or "CapMulta_Prc" does not satisfy the check for
            ''' "Cap_Prc".
            ''' </summary>
            Public ReadOnly Property Cap_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Cap_Prc") Then
                        Return _clause.JoinConditions("Cap_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("Cap_Prc", _ContasReceberHist.Parameters.Cap_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' TotParc_Prc here and TotParcGrupo_prc in JoinClause are different columns with
            ''' separate keys. Reading one never creates or returns the condition of the other.
            ''' </summary>
            Public ReadOnly Property TotParc_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TotParc_Prc") Then
                        Return _clause.JoinConditions("TotParc_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("TotParc_Prc", _ContasReceberHist.Parameters.TotParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' DtParc_Prc builds its condition only when the key is absent. Conditions that other
            ''' code added to the same JoinParameter under other keys are left alone.
            ''' </summary>
            Public ReadOnly Property DtParc_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DtParc_Prc") Then
                        Return _clause.JoinConditions("DtParc_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("DtParc_Prc", _ContasReceberHist.Parameters.DtParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' ValorResiduo_Prc and Valor_Prc are distinct keys. A condition registered for
            ''' Valor_Prc never answers a read of this property.
            ''' </summary>
            Public ReadOnly Property ValorResiduo_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValorResiduo_Prc") Then
                        Return _clause.JoinConditions("ValorResiduo_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("ValorResiduo_Prc", _ContasReceberHist.Parameters.ValorResiduo_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' GrupoIdx_Prc and GrupoParc_Prc each hold a separate condition, so a join on both
            ''' columns ends up with two registered entries.
            ''' </summary>
            Public ReadOnly Property GrupoIdx_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("GrupoIdx_Prc") Then
                        Return _clause.JoinConditions("GrupoIdx_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("GrupoIdx_Prc", _ContasReceberHist.Parameters.GrupoIdx_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            Public ReadOnly Property GrupoParc_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("GrupoParc_Prc") Then
                        Return _clause.JoinConditions("GrupoParc_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("GrupoParc_Prc", _ContasReceberHist.Parameters.GrupoParc_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The literal "StatusCbr_Prc" decides both the lookup and the name of the new
            ''' condition. A typo in one of them would add a fresh condition on every read.
            ''' </summary>
            Public ReadOnly Property StatusCbr_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("StatusCbr_Prc") Then
                        Return _clause.JoinConditions("StatusCbr_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("StatusCbr_Prc", _ContasReceberHist.Parameters.StatusCbr_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' CapCorrecaoAtr_Prc and CapCorrecao_Prc differ only by "Atr". Each has its own
            ''' key and its own condition, so check the suffix when copying one of these blocks.
            ''' </summary>
            Public ReadOnly Property CapCorrecaoAtr_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapCorrecaoAtr_Prc") Then
                        Return _clause.JoinConditions("CapCorrecaoAtr_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("CapCorrecaoAtr_Prc", _ContasReceberHist.Parameters.CapCorrecaoAtr_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' CapJuros_Prc is one of the Cap keys that Cap_Prc's check never matches, because keys
            ''' are compared in full.
            ''' </summary>
            Public ReadOnly Property CapJuros_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapJuros_Prc") Then
                        Return _clause.JoinConditions("CapJuros_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("CapJuros_Prc", _ContasReceberHist.Parameters.CapJuros_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            Public ReadOnly Property CapCorrecao_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapCorrecao_Prc") Then
                        Return _clause.JoinConditions("CapCorrecao_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("CapCorrecao_Prc", _ContasReceberHist.Parameters.CapCorrecao_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' CapMulta_Prc registers its condition on the first read only. Later reads return the
            ''' object stored in JoinConditions under this key.
            ''' </summary>
            Public ReadOnly Property CapMulta_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapMulta_Prc") Then
                        Return _clause.JoinConditions("CapMulta_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("CapMulta_Prc", _ContasReceberHist.Parameters.CapMulta_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' CapJurosAtr_Prc and CapJuros_Prc are likewise separate keys. Registering one
            ''' does not satisfy the ContainsKey check of the other.
            ''' </summary>
            Public ReadOnly Property CapJurosAtr_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapJurosAtr_Prc") Then
                        Return _clause.JoinConditions("CapJurosAtr_Prc")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("CapJurosAtr_Prc", _ContasReceberHist.Parameters.CapJurosAtr_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property
            ''' <summary>
            ''' A new column block must keep the ContainsKey check ahead of the build. Building
            ''' first would call AddJoinCondition again for a key that is already registered.
            ''' </summary>
            Public ReadOnly Property CapAcrescimo_Prc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapAcrescimo_Prc") Then
                        Return _clause.JoinConditions("CapAcrescimo_Prc")
                    Else
                        ' CapAcrescimo_Prc takes the same fixed arguments as every block above.
                        ' Only the name literal and the Parameters member change from one column
                        ' to the next.
                        Dim clause As JoinCondition = New JoinCondition("CapAcrescimo_Prc", _ContasReceberHist.Parameters.CapAcrescimo_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ContasReceberHist")
                        _clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property

        End Class

    End Class

#End Region

End Class
