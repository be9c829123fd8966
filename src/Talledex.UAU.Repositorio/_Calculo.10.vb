' Builds per-column join conditions for the Calculo table on top of one shared JoinParameter. A
' caller reads a JoinClause column property. That property returns its cached _J field or asks the
' lazily created TearOff. The TearOff getter looks the column name up in
' JoinParameter.JoinConditions and, when it is missing, creates an Equal condition naming
' "Calculo" and registers it. AddJoinCondition is a second way in: it takes its key from a
' Parameter name, optionally qualified by another clause's alias, and follows the same
' lookup-or-create rule on the same dictionary. ClearJoinConditions empties the dictionary and
' resets the caches together, so any read after it registers fresh conditions.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports UAUADODB.DataTypeEnum

Partial Public MustInherit Class _Calculo
    Inherits SqlClientEntity

#Region " Join Clauses "

    Partial Public Class JoinClause

        ''' <summary>
        ''' JParameter is stored as given. If it is Nothing, the first member that touches it
        ''' throws NullReferenceException, not this constructor.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' This field is the single store behind the clause. TearOff, the result-column
            ' methods, ClearJoinConditions and AddJoinCondition all act on this one JoinParameter,
            ' and the cached column properties reach it through TearOff.
            Me._joinparameter = JParameter
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter


            ''' <summary>
            ''' Shares the clause's JoinParameter rather than copying it. Conditions added here
            ''' are visible to every holder of that parameter.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' TearOff passes the clause's own _joinparameter here, so the clause and its
                ' TearOff read and write one JoinConditions collection.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' This is the only state the tear-off holds. Every getter below does its lookup and
            ''' its registration through this reference.
            ''' </summary>
            Private _clause As JoinParameter


            ''' <summary>
            ''' Lookup-or-create: the dictionary key and the first JoinCondition argument must
            ''' be the same string. Otherwise every read would miss the lookup and register a
            ''' new condition.
            ''' </summary>
            Public ReadOnly Property NumCapRH_Cal() As JoinCondition
                Get
                    ' Checked before adding so that repeated reads return the stored condition
                    ' instead of registering a second one for the same column.
                    If Me._clause.JoinConditions.ContainsKey("NumCapRH_Cal") Then
                        Return Me._clause.JoinConditions("NumCapRH_Cal")
                    Else
                        ' New conditions always compare with Equal and name the "Calculo"
                        ' table. The operand can only be changed on the returned object.
                        Dim where As JoinCondition = New JoinCondition("NumCapRH_Cal", Parameters.NumCapRH_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        ' The condition is added before it is returned. A second read of this
                        ' getter, or an AddJoinCondition call whose stripped parameter name is
                        ' "NumCapRH_Cal", then finds it instead of building another.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Trace with an empty dictionary: the first read misses the check, builds the
            ''' condition, adds it and returns it. A second read hits the check and returns that
            ''' same object, so the dictionary still holds one entry under "DataFolha_Cal".
            ''' </summary>
            Public ReadOnly Property DataFolha_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataFolha_Cal") Then
                        Return Me._clause.JoinConditions("DataFolha_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataFolha_Cal", Parameters.DataFolha_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Order matters across the two entry points. Suppose AddJoinCondition(Nothing,
            ''' Parameters.NumFunc_Cal, someOperand) ran first and its parameter name minus "@" is
            ''' "NumFunc_Cal". This getter then returns that stored condition, with the operand and
            ''' the Nothing table argument it was built with, not a new Equal condition tagged
            ''' "Calculo".
            ''' </summary>
            Public ReadOnly Property NumFunc_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumFunc_Cal") Then
                        Return Me._clause.JoinConditions("NumFunc_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumFunc_Cal", Parameters.NumFunc_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' After ClearJoinConditions empties the dictionary, the next read builds and registers
            ''' a new condition. Any object handed out before the clear is a different instance from
            ''' the one now in the join.
            ''' </summary>
            Public ReadOnly Property QtdeHora_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("QtdeHora_Cal") Then
                        Return Me._clause.JoinConditions("QtdeHora_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("QtdeHora_Cal", Parameters.QtdeHora_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' There is no overload that takes an operand. To compare with anything but Equal, a
            ''' caller changes the operand on the returned object, and because that object is the
            ''' registered one the change reaches the join.
            ''' </summary>
            Public ReadOnly Property ValProvento_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValProvento_Cal") Then
                        Return Me._clause.JoinConditions("ValProvento_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValProvento_Cal", Parameters.ValProvento_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' A qualified entry such as "[F].[ValDesconto_Cal]", made by AddJoinCondition with a
            ''' source clause, is a different key. This getter still adds its own unqualified
            ''' condition beside it, and the join then holds both.
            ''' </summary>
            Public ReadOnly Property ValDesconto_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValDesconto_Cal") Then
                        Return Me._clause.JoinConditions("ValDesconto_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValDesconto_Cal", Parameters.ValDesconto_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Read directly, this getter never caches and repeats the dictionary check each time.
            ''' The JoinClause property of the same name adds a field cache on top of it.
            ''' </summary>
            Public ReadOnly Property ValLiquido_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValLiquido_Cal") Then
                        Return Me._clause.JoinConditions("ValLiquido_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValLiquido_Cal", Parameters.ValLiquido_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Parameters.ValFgts_Cal is read only when the entry is missing. On later reads the
            ''' stored condition keeps whatever parameter object it was built with, even if that
            ''' member now refers to something else.
            ''' </summary>
            Public ReadOnly Property ValFgts_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValFgts_Cal") Then
                        Return Me._clause.JoinConditions("ValFgts_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValFgts_Cal", Parameters.ValFgts_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Each getter spells its column name in three places: the ContainsKey key, the indexer
            ''' key and the JoinCondition name. They must stay identical. If the check and the
            ''' indexer disagree, the getter tests one entry and reads another.
            ''' </summary>
            Public ReadOnly Property ValTribFgts_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValTribFgts_Cal") Then
                        Return Me._clause.JoinConditions("ValTribFgts_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValTribFgts_Cal", Parameters.ValTribFgts_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Whichever path registers a key first decides the stored condition's operand and
            ''' table argument. These getters give Equal and "Calculo"; AddJoinCondition gives the
            ''' caller's operand and Nothing.
            ''' </summary>
            Public ReadOnly Property ValTribInss_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValTribInss_Cal") Then
                        Return Me._clause.JoinConditions("ValTribInss_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValTribInss_Cal", Parameters.ValTribInss_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Parameters.ValTribIrrf_Cal is not checked for Nothing here. Whatever it holds at the
            ''' first read goes into the condition as is.
            ''' </summary>
            Public ReadOnly Property ValTribIrrf_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValTribIrrf_Cal") Then
                        Return Me._clause.JoinConditions("ValTribIrrf_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValTribIrrf_Cal", Parameters.ValTribIrrf_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' The getters can be read in any order. Each one adds only its own key, and the order
            ''' of the reads sets the order in which AddJoinCondition is called on the shared
            ''' JoinParameter.
            ''' </summary>
            Public ReadOnly Property ValTribIrrfF_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValTribIrrfF_Cal") Then
                        Return Me._clause.JoinConditions("ValTribIrrfF_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValTribIrrfF_Cal", Parameters.ValTribIrrfF_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' The lookup is an exact match on the key string. Close names in this list, such as
            ''' ValTribInssF_Cal, ValTribInssD_Cal and ValTribInss_Cal, never share an entry, and
            ''' reading one never registers another.
            ''' </summary>
            Public ReadOnly Property ValTribInssF_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValTribInssF_Cal") Then
                        Return Me._clause.JoinConditions("ValTribInssF_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValTribInssF_Cal", Parameters.ValTribInssF_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            Public ReadOnly Property ValTribInssD_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValTribInssD_Cal") Then
                        Return Me._clause.JoinConditions("ValTribInssD_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValTribInssD_Cal", Parameters.ValTribInssD_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            Public ReadOnly Property ValTribIrrfD_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValTribIrrfD_Cal") Then
                        Return Me._clause.JoinConditions("ValTribIrrfD_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValTribIrrfD_Cal", Parameters.ValTribIrrfD_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' The getter returns the registered object itself. Setting its operand changes the
            ''' join for every holder, including the cached field behind JoinClause.ValTribFgtsD_Cal
            ''' once that has been read.
            ''' </summary>
            Public ReadOnly Property ValTribFgtsD_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValTribFgtsD_Cal") Then
                        Return Me._clause.JoinConditions("ValTribFgtsD_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValTribFgtsD_Cal", Parameters.ValTribFgtsD_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' ClearJoinConditions later removes this entry along with the rest, because it empties
            ''' the whole dictionary, including keys added through AddJoinCondition, not only the
            ''' ones these getters made.
            ''' </summary>
            Public ReadOnly Property CodSitF_Cal() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodSitF_Cal") Then
                        Return Me._clause.JoinConditions("CodSitF_Cal")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodSitF_Cal", Parameters.CodSitF_Cal, "", WhereParameter.Operand.Equal, False, Nothing, "Calculo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Created on first use, at most one per JoinClause. It writes into the same
        ''' JoinParameter as this clause, so conditions made through either path end up in one
        ''' dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The check means TearOff is built once and reused. ClearJoinConditions does not
                ' reset it, and it needs no reset: the tear-off keeps no state apart from the
                ' shared JoinParameter, so every read after a clear sees the emptied dictionary.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column is added as a result column from the joined table. The name is passed
        ''' through unchanged, with no "@" stripping or alias quoting as in AddJoinCondition.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' This method does not touch JoinConditions. Adding a result column registers no
            ' condition, and reading a column property adds no result column, so filtering on a
            ' column and selecting it are separate calls.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns taken from the joined table. Join conditions are left
        ''' in place, so the join itself is unchanged.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' A result-column list can be replaced by calling this and then AddResultColumn again.
            ' Cached column properties and registered conditions are left as they are.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition from the join, including those created by the TearOff
        ''' properties. A later TearOff read finds the key missing and registers a fresh
        ''' condition. Objects already returned to callers still exist but are no longer in the
        ''' dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared first, and then every cache field behind the column
            ' properties is reset. Without the resets those properties would keep returning
            ' conditions that are no longer in the join instead of asking TearOff again.
            Me._joinparameter.JoinConditions.Clear()
            ' Each cached column property has its own line in this list. A new property needs a
            ' matching reset here, or after a clear it keeps returning a detached condition.
            ' _tearOff is left alone because it holds no per-column state.
            Me._NumCapRH_Cal_J = Nothing
            Me._DataFolha_Cal_J = Nothing
            Me._NumFunc_Cal_J = Nothing
            Me._QtdeHora_Cal_J = Nothing
            Me._ValProvento_Cal_J = Nothing
            Me._ValDesconto_Cal_J = Nothing
            Me._ValLiquido_Cal_J = Nothing
            Me._ValFgts_Cal_J = Nothing
            Me._ValTribFgts_Cal_J = Nothing
            Me._ValTribInss_Cal_J = Nothing
            Me._ValTribIrrf_Cal_J = Nothing
            Me._ValTribIrrfF_Cal_J = Nothing
            Me._ValTribInssF_Cal_J = Nothing
            Me._ValTribInssD_Cal_J = Nothing
            Me._ValTribIrrfD_Cal_J = Nothing
            Me._ValTribFgtsD_Cal_J = Nothing
            Me._CodSitF_Cal_J = Nothing
            Me._NumCotaSalFam_Cal_J = Nothing
            Me._NumFalta_Cal_J = Nothing
            Me._PorcAliqIrrf_Cal_J = Nothing
            Me._ValDepIrrf_Cal_J = Nothing
            Me._ValDespMedIrrf_Cal_J = Nothing
            Me._QtdeHExtra_Cal_J = Nothing
            Me._ValRemuneracao_Cal_J = Nothing
            Me._UsrCad_Cal_J = Nothing
            Me._DataCad_Cal_J = Nothing
            Me._Empresa_Cal_J = Nothing
            Me._Obra_Cal_J = Nothing
            Me._ValBruto_Cal_J = Nothing
            Me._CEIObra_Cal_J = Nothing
            Me._QtdeRemuneracao_Cal_J = Nothing
            Me._PorcAliqInss_Cal_J = Nothing
            Me._NumProc_Cal_J = Nothing
            Me._LancManual_Cal_J = Nothing
            Me._EmpresaProc_Cal_J = Nothing
            Me._ObraProc_Cal_J = Nothing
            Me._DataPgto_Cal_J = Nothing
            Me._ValProvRemuneracao_Cal_J = Nothing
            Me._ValDescRemuneracao_Cal_J = Nothing
            Me._ValFgtsD_Cal_J = Nothing
            Me._CAP_Cal_J = Nothing
            Me._DataPrevistaPgto_Cal_J = Nothing
            Me._ValSalBase_Cal_J = Nothing
            Me._CodCargo_Cal_J = Nothing
            Me._CodDep_Cal_J = Nothing
            Me._Reintegrado_Cal_J = Nothing
            Me._BaseBrutaIRRF_Cal_J = Nothing
            Me._VlrDedIRRFPensao_Cal_J = Nothing
            Me._IndicaCalculoIRRF_Cal_J = Nothing
            Me._BaseBrutaIRRFDifFerias_Cal_J = Nothing
            Me._VlrDedIRRFPensaoDifFerias_Cal_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition for ColumnParameter, creating and registering it only if
        ''' no condition is stored under the same column name yet. Reading the result has no
        ''' side effect, but calling this always leaves a condition in the join.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' A source clause always produces a bracketed key, even when FromJoinClause is this
            ' same clause. Such a key can never collide with the unqualified keys used by the
            ' TearOff getters.
            Dim ColumnName As String
            ' With no source clause the key is the parameter name with every "@" removed. For
            ' example, a parameter named "@NumFunc_Cal" gives the key "NumFunc_Cal".
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name, not just a leading one.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the name is qualified by that clause's joined alias.
                ' For example, alias "F" and parameter "@NumFunc_Cal" give
                ' "[F].[NumFunc_Cal]", so it never matches an unqualified key.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Edge cases: if ColumnParameter is Nothing, reading its Name throws in either branch.
            ' If JoinedAlias is Nothing, VB string concatenation treats it as empty, so the key
            ' becomes, for example, "[].[NumFunc_Cal]".
            Dim condition As JoinCondition
            ' An existing condition wins, and the Operand argument is ignored. A condition
            ' first created with Equal stays Equal even if a later call asks for another
            ' operand. Unqualified keys share the name space used by the TearOff properties.
            ' If TearOff.NumFunc_Cal was already read, AddJoinCondition(Nothing,
            ' Parameters.NumFunc_Cal, other operand) returns that Equal condition.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                condition = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' Unlike the TearOff properties, this passes Nothing as the last argument
                ' instead of "Calculo". Conditions built here are not tied to that table name.
                condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The computed key is also the condition's name. For a qualified key that name
                ' keeps the brackets and alias, which is what lets the ContainsKey check above
                ' find it again on a repeat call.
                Me._joinparameter.AddJoinCondition(condition)
            End If

            ' The same instance comes back for the same key, so changes made to it by one
            ' caller are seen by all others using that key.
            Return condition
        End Function


        ''' <summary>
        ''' Reading this property adds a condition to the join the first time, through TearOff.
        ''' Merely touching it, even in a debugger watch or a logging call, changes the query.
        ''' Later reads return the same cached instance.
        ''' </summary>
        Public ReadOnly Property NumCapRH_Cal() As JoinCondition
            Get
                If _NumCapRH_Cal_J Is Nothing Then
                    ' Going through TearOff rather than the dictionary keeps a single creation
                    ' rule for these columns: Equal, table "Calculo", keyed by the bare column
                    ' name.
                    _NumCapRH_Cal_J = Me.TearOff.NumCapRH_Cal
                End If
                Return _NumCapRH_Cal_J
            End Get
        End Property


        ''' <summary>
        ''' Once the field is set, this property stops checking the dictionary. Later changes made
        ''' there through other paths are not seen until ClearJoinConditions resets the field.
        ''' </summary>
        Public ReadOnly Property DataFolha_Cal() As JoinCondition
            Get
                If _DataFolha_Cal_J Is Nothing Then
                    _DataFolha_Cal_J = Me.TearOff.DataFolha_Cal
                End If
                Return _DataFolha_Cal_J
            End Get
        End Property


        ''' <summary>
        ''' Trace: on the first read the field is Nothing, so TearOff is created if needed, its
        ''' NumFunc_Cal getter registers or finds the condition, and the field keeps it. A second
        ''' read returns the field with no lookup at all.
        ''' </summary>
        Public ReadOnly Property NumFunc_Cal() As JoinCondition
            Get
                If _NumFunc_Cal_J Is Nothing Then
                    _NumFunc_Cal_J = Me.TearOff.NumFunc_Cal
                End If
                Return _NumFunc_Cal_J
            End Get
        End Property


        ''' <summary>
        ''' The field and the dictionary entry refer to one object. Changing the condition through
        ''' this property or through TearOff.QtdeHora_Cal gives the same result.
        ''' </summary>
        Public ReadOnly Property QtdeHora_Cal() As JoinCondition
            Get
                If _QtdeHora_Cal_J Is Nothing Then
                    _QtdeHora_Cal_J = Me.TearOff.QtdeHora_Cal
                End If
                Return _QtdeHora_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValProvento_Cal() As JoinCondition
            Get
                If _ValProvento_Cal_J Is Nothing Then
                    _ValProvento_Cal_J = Me.TearOff.ValProvento_Cal
                End If
                Return _ValProvento_Cal_J
            End Get
        End Property


        ''' <summary>
        ''' If the clause was built with a Nothing JoinParameter, the first read throws inside the
        ''' TearOff getter before the assignment. The field stays Nothing, and a later read tries
        ''' again.
        ''' </summary>
        Public ReadOnly Property ValDesconto_Cal() As JoinCondition
            Get
                If _ValDesconto_Cal_J Is Nothing Then
                    _ValDesconto_Cal_J = Me.TearOff.ValDesconto_Cal
                End If
                Return _ValDesconto_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValLiquido_Cal() As JoinCondition
            Get
                If _ValLiquido_Cal_J Is Nothing Then
                    _ValLiquido_Cal_J = Me.TearOff.ValLiquido_Cal
                End If
                Return _ValLiquido_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValFgts_Cal() As JoinCondition
            Get
                If _ValFgts_Cal_J Is Nothing Then
                    _ValFgts_Cal_J = Me.TearOff.ValFgts_Cal
                End If
                Return _ValFgts_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValTribFgts_Cal() As JoinCondition
            Get
                If _ValTribFgts_Cal_J Is Nothing Then
                    _ValTribFgts_Cal_J = Me.TearOff.ValTribFgts_Cal
                End If
                Return _ValTribFgts_Cal_J
            End Get
        End Property


        ''' <summary>
        ''' Two JoinClause instances built on the same JoinParameter each keep their own cache but
        ''' get the same condition object, because both TearOffs look in one dictionary.
        ''' ClearJoinConditions on one of them resets only that instance's fields.
        ''' </summary>
        Public ReadOnly Property ValTribInss_Cal() As JoinCondition
            Get
                If _ValTribInss_Cal_J Is Nothing Then
                    _ValTribInss_Cal_J = Me.TearOff.ValTribInss_Cal
                End If
                Return _ValTribInss_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValTribIrrf_Cal() As JoinCondition
            Get
                If _ValTribIrrf_Cal_J Is Nothing Then
                    _ValTribIrrf_Cal_J = Me.TearOff.ValTribIrrf_Cal
                End If
                Return _ValTribIrrf_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValTribIrrfF_Cal() As JoinCondition
            Get
                If _ValTribIrrfF_Cal_J Is Nothing Then
                    _ValTribIrrfF_Cal_J = Me.TearOff.ValTribIrrfF_Cal
                End If
                Return _ValTribIrrfF_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValTribInssF_Cal() As JoinCondition
            Get
                If _ValTribInssF_Cal_J Is Nothing Then
                    _ValTribInssF_Cal_J = Me.TearOff.ValTribInssF_Cal
                End If
                Return _ValTribInssF_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValTribInssD_Cal() As JoinCondition
            Get
                If _ValTribInssD_Cal_J Is Nothing Then
                    _ValTribInssD_Cal_J = Me.TearOff.ValTribInssD_Cal
                End If
                Return _ValTribInssD_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValTribIrrfD_Cal() As JoinCondition
            Get
                If _ValTribIrrfD_Cal_J Is Nothing Then
                    _ValTribIrrfD_Cal_J = Me.TearOff.ValTribIrrfD_Cal
                End If
                Return _ValTribIrrfD_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValTribFgtsD_Cal() As JoinCondition
            Get
                If _ValTribFgtsD_Cal_J Is Nothing Then
                    _ValTribFgtsD_Cal_J = Me.TearOff.ValTribFgtsD_Cal
                End If
                Return _ValTribFgtsD_Cal_J
            End Get
        End Property


        Public ReadOnly Property CodSitF_Cal() As JoinCondition
            Get
                If _CodSitF_Cal_J Is Nothing Then
                    _CodSitF_Cal_J = Me.TearOff.CodSitF_Cal
                End If
                Return _CodSitF_Cal_J
            End Get
        End Property


        ''' <summary>
        ''' Like the members above, this delegates to the TearOff property of the same name and
        ''' caches the result on first read.
        ''' </summary>
        Public ReadOnly Property NumCotaSalFam_Cal() As JoinCondition
            Get
                If _NumCotaSalFam_Cal_J Is Nothing Then
                    _NumCotaSalFam_Cal_J = Me.TearOff.NumCotaSalFam_Cal
                End If
                Return _NumCotaSalFam_Cal_J
            End Get
        End Property


        Public ReadOnly Property NumFalta_Cal() As JoinCondition
            Get
                If _NumFalta_Cal_J Is Nothing Then
                    _NumFalta_Cal_J = Me.TearOff.NumFalta_Cal
                End If
                Return _NumFalta_Cal_J
            End Get
        End Property


        Public ReadOnly Property PorcAliqIrrf_Cal() As JoinCondition
            Get
                If _PorcAliqIrrf_Cal_J Is Nothing Then
                    _PorcAliqIrrf_Cal_J = Me.TearOff.PorcAliqIrrf_Cal
                End If
                Return _PorcAliqIrrf_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValDepIrrf_Cal() As JoinCondition
            Get
                If _ValDepIrrf_Cal_J Is Nothing Then
                    _ValDepIrrf_Cal_J = Me.TearOff.ValDepIrrf_Cal
                End If
                Return _ValDepIrrf_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValDespMedIrrf_Cal() As JoinCondition
            Get
                If _ValDespMedIrrf_Cal_J Is Nothing Then
                    _ValDespMedIrrf_Cal_J = Me.TearOff.ValDespMedIrrf_Cal
                End If
                Return _ValDespMedIrrf_Cal_J
            End Get
        End Property


        Public ReadOnly Property QtdeHExtra_Cal() As JoinCondition
            Get
                If _QtdeHExtra_Cal_J Is Nothing Then
                    _QtdeHExtra_Cal_J = Me.TearOff.QtdeHExtra_Cal
                End If
                Return _QtdeHExtra_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValRemuneracao_Cal() As JoinCondition
            Get
                If _ValRemuneracao_Cal_J Is Nothing Then
                    _ValRemuneracao_Cal_J = Me.TearOff.ValRemuneracao_Cal
                End If
                Return _ValRemuneracao_Cal_J
            End Get
        End Property


        ''' <summary>
        ''' A read touches only TearOff and this field. Using the condition does not also add
        ''' UsrCad_Cal to the result columns; that takes a separate AddResultColumn call.
        ''' </summary>
        Public ReadOnly Property UsrCad_Cal() As JoinCondition
            Get
                If _UsrCad_Cal_J Is Nothing Then
                    _UsrCad_Cal_J = Me.TearOff.UsrCad_Cal
                End If
                Return _UsrCad_Cal_J
            End Get
        End Property


        Public ReadOnly Property DataCad_Cal() As JoinCondition
            Get
                If _DataCad_Cal_J Is Nothing Then
                    _DataCad_Cal_J = Me.TearOff.DataCad_Cal
                End If
                Return _DataCad_Cal_J
            End Get
        End Property


        Public ReadOnly Property Empresa_Cal() As JoinCondition
            Get
                If _Empresa_Cal_J Is Nothing Then
                    _Empresa_Cal_J = Me.TearOff.Empresa_Cal
                End If
                Return _Empresa_Cal_J
            End Get
        End Property


        Public ReadOnly Property Obra_Cal() As JoinCondition
            Get
                If _Obra_Cal_J Is Nothing Then
                    _Obra_Cal_J = Me.TearOff.Obra_Cal
                End If
                Return _Obra_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValBruto_Cal() As JoinCondition
            Get
                If _ValBruto_Cal_J Is Nothing Then
                    _ValBruto_Cal_J = Me.TearOff.ValBruto_Cal
                End If
                Return _ValBruto_Cal_J
            End Get
        End Property


        Public ReadOnly Property CEIObra_Cal() As JoinCondition
            Get
                If _CEIObra_Cal_J Is Nothing Then
                    _CEIObra_Cal_J = Me.TearOff.CEIObra_Cal
                End If
                Return _CEIObra_Cal_J
            End Get
        End Property


        Public ReadOnly Property QtdeRemuneracao_Cal() As JoinCondition
            Get
                If _QtdeRemuneracao_Cal_J Is Nothing Then
                    _QtdeRemuneracao_Cal_J = Me.TearOff.QtdeRemuneracao_Cal
                End If
                Return _QtdeRemuneracao_Cal_J
            End Get
        End Property


        Public ReadOnly Property PorcAliqInss_Cal() As JoinCondition
            Get
                If _PorcAliqInss_Cal_J Is Nothing Then
                    _PorcAliqInss_Cal_J = Me.TearOff.PorcAliqInss_Cal
                End If
                Return _PorcAliqInss_Cal_J
            End Get
        End Property


        Public ReadOnly Property NumProc_Cal() As JoinCondition
            Get
                If _NumProc_Cal_J Is Nothing Then
                    _NumProc_Cal_J = Me.TearOff.NumProc_Cal
                End If
                Return _NumProc_Cal_J
            End Get
        End Property


        Public ReadOnly Property LancManual_Cal() As JoinCondition
            Get
                If _LancManual_Cal_J Is Nothing Then
                    _LancManual_Cal_J = Me.TearOff.LancManual_Cal
                End If
                Return _LancManual_Cal_J
            End Get
        End Property


        Public ReadOnly Property EmpresaProc_Cal() As JoinCondition
            Get
                If _EmpresaProc_Cal_J Is Nothing Then
                    _EmpresaProc_Cal_J = Me.TearOff.EmpresaProc_Cal
                End If
                Return _EmpresaProc_Cal_J
            End Get
        End Property


        Public ReadOnly Property ObraProc_Cal() As JoinCondition
            Get
                If _ObraProc_Cal_J Is Nothing Then
                    _ObraProc_Cal_J = Me.TearOff.ObraProc_Cal
                End If
                Return _ObraProc_Cal_J
            End Get
        End Property


        Public ReadOnly Property DataPgto_Cal() As JoinCondition
            Get
                If _DataPgto_Cal_J Is Nothing Then
                    _DataPgto_Cal_J = Me.TearOff.DataPgto_Cal
                End If
                Return _DataPgto_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValProvRemuneracao_Cal() As JoinCondition
            Get
                If _ValProvRemuneracao_Cal_J Is Nothing Then
                    _ValProvRemuneracao_Cal_J = Me.TearOff.ValProvRemuneracao_Cal
                End If
                Return _ValProvRemuneracao_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValDescRemuneracao_Cal() As JoinCondition
            Get
                If _ValDescRemuneracao_Cal_J Is Nothing Then
                    _ValDescRemuneracao_Cal_J = Me.TearOff.ValDescRemuneracao_Cal
                End If
                Return _ValDescRemuneracao_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValFgtsD_Cal() As JoinCondition
            Get
                If _ValFgtsD_Cal_J Is Nothing Then
                    _ValFgtsD_Cal_J = Me.TearOff.ValFgtsD_Cal
                End If
                Return _ValFgtsD_Cal_J
            End Get
        End Property


        Public ReadOnly Property CAP_Cal() As JoinCondition
            Get
                If _CAP_Cal_J Is Nothing Then
                    _CAP_Cal_J = Me.TearOff.CAP_Cal
                End If
                Return _CAP_Cal_J
            End Get
        End Property


        Public ReadOnly Property DataPrevistaPgto_Cal() As JoinCondition
            Get
                If _DataPrevistaPgto_Cal_J Is Nothing Then
                    _DataPrevistaPgto_Cal_J = Me.TearOff.DataPrevistaPgto_Cal
                End If
                Return _DataPrevistaPgto_Cal_J
            End Get
        End Property


        Public ReadOnly Property ValSalBase_Cal() As JoinCondition
            Get
                If _ValSalBase_Cal_J Is Nothing Then
                    _ValSalBase_Cal_J = Me.TearOff.ValSalBase_Cal
                End If
                Return _ValSalBase_Cal_J
            End Get
        End Property


        Public ReadOnly Property CodCargo_Cal() As JoinCondition
            Get
                If _CodCargo_Cal_J Is Nothing Then
                    _CodCargo_Cal_J = Me.TearOff.CodCargo_Cal
                End If
                Return _CodCargo_Cal_J
            End Get
        End Property


        Public ReadOnly Property CodDep_Cal() As JoinCondition
            Get
                If _CodDep_Cal_J Is Nothing Then
                    _CodDep_Cal_J = Me.TearOff.CodDep_Cal
                End If
                Return _CodDep_Cal_J
            End Get
        End Property


        Public ReadOnly Property Reintegrado_Cal() As JoinCondition
            Get
                If _Reintegrado_Cal_J Is Nothing Then
                    _Reintegrado_Cal_J = Me.TearOff.Reintegrado_Cal
                End If
                Return _Reintegrado_Cal_J
            End Get
        End Property


        ''' <summary>
        ''' BaseBrutaIRRF_Cal and BaseBrutaIRRFDifFerias_Cal are distinct keys with distinct cache
        ''' fields. Reading one leaves the other's field Nothing and its key absent.
        ''' </summary>
        Public ReadOnly Property BaseBrutaIRRF_Cal() As JoinCondition
            Get
                If _BaseBrutaIRRF_Cal_J Is Nothing Then
                    _BaseBrutaIRRF_Cal_J = Me.TearOff.BaseBrutaIRRF_Cal
                End If
                Return _BaseBrutaIRRF_Cal_J
            End Get
        End Property


        Public ReadOnly Property VlrDedIRRFPensao_Cal() As JoinCondition
            Get
                If _VlrDedIRRFPensao_Cal_J Is Nothing Then
                    _VlrDedIRRFPensao_Cal_J = Me.TearOff.VlrDedIRRFPensao_Cal
                End If
                Return _VlrDedIRRFPensao_Cal_J
            End Get
        End Property


        Public ReadOnly Property IndicaCalculoIRRF_Cal() As JoinCondition
            Get
                If _IndicaCalculoIRRF_Cal_J Is Nothing Then
                    _IndicaCalculoIRRF_Cal_J = Me.TearOff.IndicaCalculoIRRF_Cal
                End If
                Return _IndicaCalculoIRRF_Cal_J
            End Get
        End Property


        Public ReadOnly Property BaseBrutaIRRFDifFerias_Cal() As JoinCondition
            Get
                If _BaseBrutaIRRFDifFerias_Cal_J Is Nothing Then
                    _BaseBrutaIRRFDifFerias_Cal_J = Me.TearOff.BaseBrutaIRRFDifFerias_Cal
                End If
                Return _BaseBrutaIRRFDifFerias_Cal_J
            End Get
        End Property


        ''' <summary>
        ''' This is the last cached column property. Adding another one takes a new _J field, a
        ''' reset line in ClearJoinConditions and a TearOff getter with the same key, or the cache
        ''' and the dictionary drift apart after a clear.
        ''' </summary>
        Public ReadOnly Property VlrDedIRRFPensaoDifFerias_Cal() As JoinCondition
            Get
                If _VlrDedIRRFPensaoDifFerias_Cal_J Is Nothing Then
                    _VlrDedIRRFPensaoDifFerias_Cal_J = Me.TearOff.VlrDedIRRFPensaoDifFerias_Cal
                End If
                Return _VlrDedIRRFPensaoDifFerias_Cal_J
            End Get
        End Property

    End Class

#End Region
End Class
