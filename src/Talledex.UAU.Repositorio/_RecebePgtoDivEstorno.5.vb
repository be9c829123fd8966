' Builds join conditions and aggregate entries for queries on the RecebePgtoDivEstorno table. A
' JoinClause wraps one JoinParameter, and each of its column properties caches the JoinCondition
' it gets from a TearOffJoinParameter created on first use. That tear-off looks the column name up
' in the JoinParameter's JoinConditions dictionary and registers an equality condition only when
' the name is absent. AddJoinCondition does the same get-or-create for any parameter and can
' qualify the column with another clause's alias. ClearJoinConditions resets the dictionary and
' the cached fields together so they stay in step. The aggregate tear-off caches nothing and adds
' a new AggregateParameter to the entity's Query on every read.
Imports System
Imports System.Data.SqlClient

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _RecebePgtoDivEstorno
    Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' Keeps the JoinParameter that all conditions and result columns of this clause are
        ''' written to. The TearOff built later wraps this same instance, so both paths write to
        ''' one place.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' The reference is stored as given, with no check for Nothing. A Nothing argument is
            ' accepted here and only fails, with a NullReferenceException, when a member of this
            ' clause first dereferences _joinparameter.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Empties the dictionary that the TearOff also reads, so the next TearOff read of a
        ''' column builds and registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is emptied first and the cache fields after it. The fields must be
            ' reset too, because each column property returns its cached object without looking in
            ' the dictionary. A stale field would hand out a condition that is no longer part of
            ' the join.
            Me._joinparameter.JoinConditions.Clear()
            ' Setting a field to Nothing makes the next read of its property go through the
            ' TearOff again. The cached TearOff itself is kept, and it still works because it
            ' wraps the same JoinParameter whose dictionary was just cleared.
            Me._Empresa_rpde_J = Nothing
            Me._NumReceb_rpde_J = Nothing
            Me._TipoRpg_rpde_J = Nothing
            Me._NumCont_rpde_J = Nothing
            Me._NumParc_rpde_J = Nothing
            Me._NumVend_rpde_J = Nothing
            Me._Obra_rpde_J = Nothing
            Me._ParcType_rpde_J = Nothing
            Me._Tipo_rpde_J = Nothing
            Me._NumParcGer_rpde_J = Nothing
            Me._Cap_rpde_J = Nothing
            Me._CapCorrecaoAtr_rpde_J = Nothing
            Me._CapJuros_rpde_J = Nothing
            Me._CapCorrecao_rpde_J = Nothing
            Me._CapMulta_rpde_J = Nothing
            Me._CapJurosAtr_rpde_J = Nothing
            Me._CapAcrescimo_rpde_J = Nothing
            Me._CapDesconto_rpde_J = Nothing
            Me._CapDescontoAntec_rpde_J = Nothing
            Me._CapTaxaBol_rpde_J = Nothing
            Me._CapDescontoCusta_rpde_J = Nothing
            Me._CapRepasse_rpde_J = Nothing
            Me._HistLancRec_rpde_J = Nothing
            Me._DataContabil_rpde_J = Nothing
            Me._DataVenci_rpde_J = Nothing
            Me._DataRec_rpde_J = Nothing
            Me._TotParcGrupo_rpde_J = Nothing
            Me._DataCad_rpde_J = Nothing
            Me._UsrCad_rpde_J = Nothing
            ' This resets the last of the thirty cache fields, one for each column property of
            ' this clause.
            Me._CapDescontoCondicional_rpde_J = Nothing
        End Sub

        ''' <summary>
        ''' Built on first read and reused afterwards, so every column property of this clause
        ''' goes through one TearOffJoinParameter bound to the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The TearOff is created at most once per clause instance. Later reads reuse it,
                ' so every lookup it makes goes through the same reference to _joinparameter.
                If _tearOff Is Nothing Then
                    ' The tear-off gets the JoinParameter itself, not a copy of its dictionary.
                    ' Conditions it registers are therefore visible to AddJoinCondition and are
                    ' removed by ClearJoinConditions.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                ' Reading TearOff does not change the query by itself. A condition is registered
                ' only when one of the tear-off's column properties is read.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns go to the join parameter's list for the joined table, which is kept
        ''' apart from the join conditions.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed on unchanged. No brackets or alias are added here, unlike the
            ' qualified keys that AddJoinCondition builds when it is given a source clause.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clearing result columns and clearing join conditions are separate operations. This call
        ''' leaves every join condition and cached column field in place, and ClearJoinConditions
        ''' leaves the result columns in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Returns the condition stored under the column name and creates and registers one
        ''' only when that key is new. A second call for the same column returns the first
        ''' condition unchanged, even if a different parameter is passed.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Eq) As JoinCondition
            ' _condition ends up holding either the object already stored under the key or a newly
            ' registered one. In both cases the caller gets the object that the dictionary holds.
            Dim _condition As JoinCondition
            Dim _columnName As String

            ' With no source clause, the key is the bare parameter name with every "@"
            ' removed. For example, "@Obra_rpde" becomes "Obra_rpde", which is the same key
            ' form the TearOff properties use.
            If (FromJoinClause Is Nothing) Then
                ' This bare key matches the keys the TearOff properties use. So calling
                ' AddJoinCondition(Nothing, Parameters.Obra_rpde) before reading Obra_rpde makes
                ' that property return this condition, whose table argument is Nothing, instead of
                ' building its own.
                _columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the column is qualified by that clause's joined alias.
                ' For example, alias "R" and "@Obra_rpde" give "[R].[Obra_rpde]", so the same
                ' column reached through two aliases gets two separate keys.
                _columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Looking the key up first keeps at most one condition per key in the dictionary.
            If (Me._joinparameter.JoinConditions.ContainsKey(_columnName)) Then
                ' The stored condition is returned as is, so an Operand passed on a repeated call
                ' has no effect. For example, if the first call used Eq and the second uses
                ' another operand for the same column, both calls return the Eq condition.
                _condition = Me._joinparameter.JoinConditions(_columnName)
            Else
                ' Unlike the TearOff properties, the last argument here is Nothing rather than
                ' the table name.
                _condition = New JoinCondition(_columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The new condition is named with _columnName, the same text that the ContainsKey
                ' test above checks. A later call with the same column and source clause therefore
                ' finds this condition.
                Me._joinparameter.AddJoinCondition(_condition)
            End If

            ' JoinCondition is a reference type, since it is compared with Nothing. Changes the
            ' caller makes on the returned object are therefore seen through the dictionary and
            ' through any cache field holding it.
            Return _condition
        End Function

        ''' <summary>
        ''' The first read fetches the condition through the TearOff and caches it in a field.
        ''' Later reads return that cached object without looking in the dictionary again. Every
        ''' column property below follows this pattern with its own field.
        ''' </summary>
        Public ReadOnly Property Empresa_rpde() As JoinCondition
            Get
                ' The TearOff lookup runs only when this field is Nothing. Once a condition is
                ' cached, it is not checked against the dictionary again.
                If (Me._Empresa_rpde_J Is Nothing) Then
                    ' If a condition is already stored under "Empresa_rpde", for example one added
                    ' through AddJoinCondition with no source clause, the TearOff returns that
                    ' one. This field then caches it instead of a new condition.
                    Me._Empresa_rpde_J = TearOff.Empresa_rpde
                End If

                ' Repeated reads return the same object, so a value set on it through one read is
                ' seen through every later read.
                Return Me._Empresa_rpde_J
            End Get
        End Property

        Public ReadOnly Property NumReceb_rpde() As JoinCondition
            Get
                ' The Nothing test is per field. Reading NumReceb_rpde first creates neither the
                ' Empresa_rpde condition nor its cache entry. The only thing the column properties
                ' share is the TearOff object.
                If (Me._NumReceb_rpde_J Is Nothing) Then
                    Me._NumReceb_rpde_J = TearOff.NumReceb_rpde
                End If

                Return Me._NumReceb_rpde_J
            End Get
        End Property

        Public ReadOnly Property TipoRpg_rpde() As JoinCondition
            Get
                If (Me._TipoRpg_rpde_J Is Nothing) Then
                    ' After ClearJoinConditions this field is Nothing again. The next read goes
                    ' back to the TearOff and registers a new TipoRpg_rpde condition in the
                    ' emptied dictionary.
                    Me._TipoRpg_rpde_J = TearOff.TipoRpg_rpde
                End If

                Return Me._TipoRpg_rpde_J
            End Get
        End Property

        Public ReadOnly Property NumCont_rpde() As JoinCondition
            Get
                If (Me._NumCont_rpde_J Is Nothing) Then
                    Me._NumCont_rpde_J = TearOff.NumCont_rpde
                End If

                Return Me._NumCont_rpde_J
            End Get
        End Property

        Public ReadOnly Property NumParc_rpde() As JoinCondition
            Get
                If (Me._NumParc_rpde_J Is Nothing) Then
                    Me._NumParc_rpde_J = TearOff.NumParc_rpde
                End If

                Return Me._NumParc_rpde_J
            End Get
        End Property

        Public ReadOnly Property NumVend_rpde() As JoinCondition
            Get
                If (Me._NumVend_rpde_J Is Nothing) Then
                    Me._NumVend_rpde_J = TearOff.NumVend_rpde
                End If

                Return Me._NumVend_rpde_J
            End Get
        End Property

        Public ReadOnly Property Obra_rpde() As JoinCondition
            Get
                If (Me._Obra_rpde_J Is Nothing) Then
                    ' A condition added through AddJoinCondition with a source clause is stored
                    ' under a bracketed key such as "[R].[Obra_rpde]". The lookup here does not
                    ' find it, so this read still registers a separate bare "Obra_rpde" condition.
                    Me._Obra_rpde_J = TearOff.Obra_rpde
                End If

                Return Me._Obra_rpde_J
            End Get
        End Property

        Public ReadOnly Property ParcType_rpde() As JoinCondition
            Get
                If (Me._ParcType_rpde_J Is Nothing) Then
                    Me._ParcType_rpde_J = TearOff.ParcType_rpde
                End If

                Return Me._ParcType_rpde_J
            End Get
        End Property

        Public ReadOnly Property Tipo_rpde() As JoinCondition
            Get
                If (Me._Tipo_rpde_J Is Nothing) Then
                    Me._Tipo_rpde_J = TearOff.Tipo_rpde
                End If

                Return Me._Tipo_rpde_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_rpde() As JoinCondition
            Get
                If (Me._NumParcGer_rpde_J Is Nothing) Then
                    ' The ten columns from Empresa_rpde to NumParcGer_rpde are the ones the Delete
                    ' overloads pass to ValidaDELETE as the key. In a join they are cached and
                    ' registered the same way as every other column.
                    Me._NumParcGer_rpde_J = TearOff.NumParcGer_rpde
                End If

                Return Me._NumParcGer_rpde_J
            End Get
        End Property

        Public ReadOnly Property Cap_rpde() As JoinCondition
            Get
                If (Me._Cap_rpde_J Is Nothing) Then
                    ' Cap_rpde is the first non-key column. Its condition comes through the
                    ' TearOff, which binds it to a 30-character VarChar parameter.
                    Me._Cap_rpde_J = TearOff.Cap_rpde
                End If

                Return Me._Cap_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapCorrecaoAtr_rpde() As JoinCondition
            Get
                If (Me._CapCorrecaoAtr_rpde_J Is Nothing) Then
                    Me._CapCorrecaoAtr_rpde_J = TearOff.CapCorrecaoAtr_rpde
                End If

                Return Me._CapCorrecaoAtr_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapJuros_rpde() As JoinCondition
            Get
                If (Me._CapJuros_rpde_J Is Nothing) Then
                    Me._CapJuros_rpde_J = TearOff.CapJuros_rpde
                End If

                Return Me._CapJuros_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapCorrecao_rpde() As JoinCondition
            Get
                If (Me._CapCorrecao_rpde_J Is Nothing) Then
                    Me._CapCorrecao_rpde_J = TearOff.CapCorrecao_rpde
                End If

                Return Me._CapCorrecao_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapMulta_rpde() As JoinCondition
            Get
                If (Me._CapMulta_rpde_J Is Nothing) Then
                    Me._CapMulta_rpde_J = TearOff.CapMulta_rpde
                End If

                Return Me._CapMulta_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapJurosAtr_rpde() As JoinCondition
            Get
                If (Me._CapJurosAtr_rpde_J Is Nothing) Then
                    Me._CapJurosAtr_rpde_J = TearOff.CapJurosAtr_rpde
                End If

                Return Me._CapJurosAtr_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapAcrescimo_rpde() As JoinCondition
            Get
                If (Me._CapAcrescimo_rpde_J Is Nothing) Then
                    Me._CapAcrescimo_rpde_J = TearOff.CapAcrescimo_rpde
                End If

                Return Me._CapAcrescimo_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapDesconto_rpde() As JoinCondition
            Get
                If (Me._CapDesconto_rpde_J Is Nothing) Then
                    Me._CapDesconto_rpde_J = TearOff.CapDesconto_rpde
                End If

                Return Me._CapDesconto_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapDescontoAntec_rpde() As JoinCondition
            Get
                If (Me._CapDescontoAntec_rpde_J Is Nothing) Then
                    Me._CapDescontoAntec_rpde_J = TearOff.CapDescontoAntec_rpde
                End If

                Return Me._CapDescontoAntec_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapTaxaBol_rpde() As JoinCondition
            Get
                If (Me._CapTaxaBol_rpde_J Is Nothing) Then
                    Me._CapTaxaBol_rpde_J = TearOff.CapTaxaBol_rpde
                End If

                Return Me._CapTaxaBol_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapDescontoCusta_rpde() As JoinCondition
            Get
                If (Me._CapDescontoCusta_rpde_J Is Nothing) Then
                    Me._CapDescontoCusta_rpde_J = TearOff.CapDescontoCusta_rpde
                End If

                Return Me._CapDescontoCusta_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapRepasse_rpde() As JoinCondition
            Get
                If (Me._CapRepasse_rpde_J Is Nothing) Then
                    Me._CapRepasse_rpde_J = TearOff.CapRepasse_rpde
                End If

                Return Me._CapRepasse_rpde_J
            End Get
        End Property

        Public ReadOnly Property HistLancRec_rpde() As JoinCondition
            Get
                If (Me._HistLancRec_rpde_J Is Nothing) Then
                    ' HistLancRec_rpde is one of the three columns that AddNew and GetInfoData
                    ' check for null. Join conditions on it get no special null handling and are
                    ' cached like the rest.
                    Me._HistLancRec_rpde_J = TearOff.HistLancRec_rpde
                End If

                Return Me._HistLancRec_rpde_J
            End Get
        End Property

        Public ReadOnly Property DataContabil_rpde() As JoinCondition
            Get
                If (Me._DataContabil_rpde_J Is Nothing) Then
                    Me._DataContabil_rpde_J = TearOff.DataContabil_rpde
                End If

                Return Me._DataContabil_rpde_J
            End Get
        End Property

        Public ReadOnly Property DataVenci_rpde() As JoinCondition
            Get
                If (Me._DataVenci_rpde_J Is Nothing) Then
                    Me._DataVenci_rpde_J = TearOff.DataVenci_rpde
                End If

                Return Me._DataVenci_rpde_J
            End Get
        End Property

        Public ReadOnly Property DataRec_rpde() As JoinCondition
            Get
                If (Me._DataRec_rpde_J Is Nothing) Then
                    Me._DataRec_rpde_J = TearOff.DataRec_rpde
                End If

                Return Me._DataRec_rpde_J
            End Get
        End Property

        Public ReadOnly Property TotParcGrupo_rpde() As JoinCondition
            Get
                If (Me._TotParcGrupo_rpde_J Is Nothing) Then
                    Me._TotParcGrupo_rpde_J = TearOff.TotParcGrupo_rpde
                End If

                Return Me._TotParcGrupo_rpde_J
            End Get
        End Property

        Public ReadOnly Property DataCad_rpde() As JoinCondition
            Get
                If (Me._DataCad_rpde_J Is Nothing) Then
                    Me._DataCad_rpde_J = TearOff.DataCad_rpde
                End If

                Return Me._DataCad_rpde_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_rpde() As JoinCondition
            Get
                If (Me._UsrCad_rpde_J Is Nothing) Then
                    Me._UsrCad_rpde_J = TearOff.UsrCad_rpde
                End If

                Return Me._UsrCad_rpde_J
            End Get
        End Property

        Public ReadOnly Property CapDescontoCondicional_rpde() As JoinCondition
            Get
                If (Me._CapDescontoCondicional_rpde_J Is Nothing) Then
                    ' CapDescontoCondicional_rpde is also null-checked in AddNew, but here it
                    ' follows the same cache pattern as every other column property.
                    Me._CapDescontoCondicional_rpde_J = TearOff.CapDescontoCondicional_rpde
                End If

                Return Me._CapDescontoCondicional_rpde_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' _clause holds the owning JoinClause's JoinParameter, not the JoinClause. Every
            ''' property below reads and writes that parameter's JoinConditions dictionary.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' Wraps the owning JoinClause's JoinParameter by reference, so conditions added
            ''' here appear in that clause's dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' Because only the reference is stored, clearing the dictionary through JoinClause
                ' also empties what this object sees.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Get-or-create on the key "Empresa_rpde". The first read registers an equality
            ''' condition bound to Parameters.Empresa_rpde, and later reads return that same
            ''' object. Each property below does the same with its own column key.
            ''' </summary>
            Public ReadOnly Property Empresa_rpde() As JoinCondition
                Get

                    ' where gets its value in one of the two branches below before it is returned.
                    Dim where As JoinCondition = Nothing
                    ' The key tested here must be the same text as the name given to the new
                    ' condition below. If they differ, the lookup never finds the registered
                    ' condition and every read builds another one.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_rpde") Then
                        ' An existing entry is returned even if it came from AddJoinCondition with
                        ' a different operand or with Nothing as its table argument.
                        where = Me._clause.JoinConditions("Empresa_rpde")
                    Else
                        ' The last argument carries the table name "RecebePgtoDivEstorno",
                        ' whereas AddJoinCondition passes Nothing in that position.
                        where = New JoinCondition("Empresa_rpde", Parameters.Empresa_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        ' Each new condition gets a newly built parameter from
                        ' Parameters.Empresa_rpde, a SmallInt with size 0. Building two conditions
                        ' therefore never shares one parameter object.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property NumReceb_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumReceb_rpde") Then
                        where = Me._clause.JoinConditions("NumReceb_rpde")
                    Else
                        ' NumReceb_rpde binds to Parameters.NumReceb_rpde, an Int parameter of
                        ' size 0, matching the Int32 that the Delete overload takes for this
                        ' column.
                        where = New JoinCondition("NumReceb_rpde", Parameters.NumReceb_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property TipoRpg_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoRpg_rpde") Then
                        where = Me._clause.JoinConditions("TipoRpg_rpde")
                    Else
                        ' TipoRpg_rpde binds to a VarChar of width 1, the narrowest text parameter
                        ' of this table.
                        where = New JoinCondition("TipoRpg_rpde", Parameters.TipoRpg_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property NumCont_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumCont_rpde") Then
                        where = Me._clause.JoinConditions("NumCont_rpde")
                    Else
                        ' NumCont_rpde binds to a SmallInt, which matches the Int16 that the
                        ' Delete overload takes for this column.
                        where = New JoinCondition("NumCont_rpde", Parameters.NumCont_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property NumParc_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumParc_rpde") Then
                        where = Me._clause.JoinConditions("NumParc_rpde")
                    Else
                        ' NumParc_rpde binds to an Int parameter. The same operand, Eq, is used
                        ' here as in every other tear-off property.
                        where = New JoinCondition("NumParc_rpde", Parameters.NumParc_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property NumVend_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumVend_rpde") Then
                        where = Me._clause.JoinConditions("NumVend_rpde")
                    Else
                        ' NumVend_rpde binds to an Int parameter of size 0.
                        where = New JoinCondition("NumVend_rpde", Parameters.NumVend_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property Obra_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Obra_rpde") Then
                        where = Me._clause.JoinConditions("Obra_rpde")
                    Else
                        ' Obra_rpde binds to a VarChar of width 5. AddJoinCondition builds the
                        ' same "Obra_rpde" key from "@Obra_rpde" when it has no source clause, so
                        ' whichever path registers first owns the key.
                        where = New JoinCondition("Obra_rpde", Parameters.Obra_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property ParcType_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ParcType_rpde") Then
                        where = Me._clause.JoinConditions("ParcType_rpde")
                    Else
                        ' ParcType_rpde binds to a VarChar of width 5, the same width as
                        ' Obra_rpde.
                        where = New JoinCondition("ParcType_rpde", Parameters.ParcType_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property Tipo_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Tipo_rpde") Then
                        where = Me._clause.JoinConditions("Tipo_rpde")
                    Else
                        ' Tipo_rpde binds to a VarChar of width 3.
                        where = New JoinCondition("Tipo_rpde", Parameters.Tipo_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property NumParcGer_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumParcGer_rpde") Then
                        where = Me._clause.JoinConditions("NumParcGer_rpde")
                    Else
                        ' NumParcGer_rpde binds to an Int parameter. It is the last of the ten key
                        ' columns in the order the Delete overload assigns them.
                        where = New JoinCondition("NumParcGer_rpde", Parameters.NumParcGer_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property Cap_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Cap_rpde") Then
                        where = Me._clause.JoinConditions("Cap_rpde")
                    Else
                        ' Cap_rpde binds to a VarChar of width 30, so a condition on this column
                        ' carries its value in a text parameter.
                        where = New JoinCondition("Cap_rpde", Parameters.Cap_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property CapCorrecaoAtr_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CapCorrecaoAtr_rpde") Then
                        where = Me._clause.JoinConditions("CapCorrecaoAtr_rpde")
                    Else
                        ' The key, the condition name and the Parameters property must all name
                        ' the same column. A mismatch between the first two would make every read
                        ' add another condition.
                        where = New JoinCondition("CapCorrecaoAtr_rpde", Parameters.CapCorrecaoAtr_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property CapJuros_rpde() As JoinCondition
                Get

                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CapJuros_rpde") Then
                        where = Me._clause.JoinConditions("CapJuros_rpde")
                    Else
                        ' CapJuros_rpde binds to a 30-character VarChar and, like every property
                        ' here, passes an empty string as the third argument.
                        where = New JoinCondition("CapJuros_rpde", Parameters.CapJuros_rpde, "", WhereParameter.Operand.Eq, False, Nothing, "RecebePgtoDivEstorno")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where

                End Get
            End Property

        End Class

        ''' <summary>
        ''' Each cache field stays Nothing until its column property is first read.
        ''' </summary>
        Private _Empresa_rpde_J As JoinCondition = Nothing

        Private _NumReceb_rpde_J As JoinCondition = Nothing

        Private _TipoRpg_rpde_J As JoinCondition = Nothing

        Private _NumCont_rpde_J As JoinCondition = Nothing

        Private _NumParc_rpde_J As JoinCondition = Nothing

        Private _NumVend_rpde_J As JoinCondition = Nothing

        Private _Obra_rpde_J As JoinCondition = Nothing

        Private _ParcType_rpde_J As JoinCondition = Nothing

        Private _Tipo_rpde_J As JoinCondition = Nothing

        Private _NumParcGer_rpde_J As JoinCondition = Nothing

        Private _Cap_rpde_J As JoinCondition = Nothing

        Private _CapCorrecaoAtr_rpde_J As JoinCondition = Nothing

        Private _CapJuros_rpde_J As JoinCondition = Nothing

        Private _CapCorrecao_rpde_J As JoinCondition = Nothing

        Private _CapMulta_rpde_J As JoinCondition = Nothing

        Private _CapJurosAtr_rpde_J As JoinCondition = Nothing

        Private _CapAcrescimo_rpde_J As JoinCondition = Nothing

        Private _CapDesconto_rpde_J As JoinCondition = Nothing

        Private _CapDescontoAntec_rpde_J As JoinCondition = Nothing

        Private _CapTaxaBol_rpde_J As JoinCondition = Nothing

        Private _CapDescontoCusta_rpde_J As JoinCondition = Nothing

        Private _CapRepasse_rpde_J As JoinCondition = Nothing

        Private _HistLancRec_rpde_J As JoinCondition = Nothing

        Private _DataContabil_rpde_J As JoinCondition = Nothing

        Private _DataVenci_rpde_J As JoinCondition = Nothing

        Private _DataRec_rpde_J As JoinCondition = Nothing

        Private _TotParcGrupo_rpde_J As JoinCondition = Nothing

        Private _DataCad_rpde_J As JoinCondition = Nothing

        Private _UsrCad_rpde_J As JoinCondition = Nothing

        ''' <summary>
        ''' Each column needs three matching pieces: a cache field here, its property above and a
        ''' reset line in ClearJoinConditions. Without the reset, the property would keep returning
        ''' a condition that the Clear call removed.
        ''' </summary>
        Private _CapDescontoCondicional_rpde_J As JoinCondition = Nothing

        ''' <summary>
        ''' This is the single store for this clause's join conditions and joined-table result
        ''' columns.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Stays Nothing until the TearOff property is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class

    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Nothing is cached here. Every read builds a new AggregateParameter and adds it
            ''' to the query, so reading the same property twice adds two aggregate entries for
            ''' the column. All properties below behave the same way.
            ''' </summary>
            Public ReadOnly Property CapCorrecao_rpde() As AggregateParameter
                Get
                    ' The new parameter is bound to the column name and to its matching
                    ' Parameters entry.
                    Dim where As AggregateParameter = New AggregateParameter("CapCorrecao_rpde", Parameters.CapCorrecao_rpde)
                    ' Registering happens inside the getter, so merely reading the property
                    ' changes the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' A caller who wants a single aggregate for a column must keep the returned
                    ' object instead of reading the property again.
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapMulta_rpde() As AggregateParameter
                Get
                    ' CapMulta_rpde's aggregate binds to a 30-character VarChar. Each read calls
                    ' the Parameters factory again, so every entry has its own parameter object.
                    Dim where As AggregateParameter = New AggregateParameter("CapMulta_rpde", Parameters.CapMulta_rpde)
                    ' The entry is added to the Query reached through the owning clause's _entity,
                    ' so it becomes part of that entity's query, not only of the tear-off.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapJurosAtr_rpde() As AggregateParameter
                Get
                    ' The column name is given in its bare form, without the "@" that the matching
                    ' Parameters entry carries.
                    Dim where As AggregateParameter = New AggregateParameter("CapJurosAtr_rpde", Parameters.CapJurosAtr_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapAcrescimo_rpde() As AggregateParameter
                Get
                    ' CapAcrescimo_rpde is built the same way. Two reads here add two separate
                    ' entries to the Query.
                    Dim where As AggregateParameter = New AggregateParameter("CapAcrescimo_rpde", Parameters.CapAcrescimo_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDesconto_rpde() As AggregateParameter
                Get
                    ' CapDesconto_rpde binds to a 30-character VarChar from
                    ' Parameters.CapDesconto_rpde.
                    Dim where As AggregateParameter = New AggregateParameter("CapDesconto_rpde", Parameters.CapDesconto_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDescontoAntec_rpde() As AggregateParameter
                Get
                    ' CapDescontoAntec_rpde binds to a 30-character VarChar as well.
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoAntec_rpde", Parameters.CapDescontoAntec_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapTaxaBol_rpde() As AggregateParameter
                Get
                    ' CapTaxaBol_rpde follows the same build-and-register step, with no lookup for
                    ' an existing entry.
                    Dim where As AggregateParameter = New AggregateParameter("CapTaxaBol_rpde", Parameters.CapTaxaBol_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDescontoCusta_rpde() As AggregateParameter
                Get
                    ' CapDescontoCusta_rpde binds to a 30-character VarChar.
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoCusta_rpde", Parameters.CapDescontoCusta_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapRepasse_rpde() As AggregateParameter
                Get
                    ' CapRepasse_rpde is the last of the Cap columns with a fixed copy in AddNew.
                    ' Its aggregate is built like the others.
                    Dim where As AggregateParameter = New AggregateParameter("CapRepasse_rpde", Parameters.CapRepasse_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLancRec_rpde() As AggregateParameter
                Get
                    ' HistLancRec_rpde binds to the 500-character text parameter.
                    Dim where As AggregateParameter = New AggregateParameter("HistLancRec_rpde", Parameters.HistLancRec_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataContabil_rpde() As AggregateParameter
                Get
                    ' DataContabil_rpde binds to a DateTime parameter of size 0. AddNew and
                    ' GetInfoData treat this column as possibly null.
                    Dim where As AggregateParameter = New AggregateParameter("DataContabil_rpde", Parameters.DataContabil_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenci_rpde() As AggregateParameter
                Get
                    ' DataVenci_rpde is also a DateTime. Unlike DataContabil_rpde, AddNew copies
                    ' it without a null check, but the aggregate is built the same way for both.
                    Dim where As AggregateParameter = New AggregateParameter("DataVenci_rpde", Parameters.DataVenci_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRec_rpde() As AggregateParameter
                Get
                    ' DataRec_rpde binds to a DateTime parameter of size 0.
                    Dim where As AggregateParameter = New AggregateParameter("DataRec_rpde", Parameters.DataRec_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TotParcGrupo_rpde() As AggregateParameter
                Get
                    ' TotParcGrupo_rpde binds to a SmallInt. It is the only SmallInt column
                    ' outside the ten key fields.
                    Dim where As AggregateParameter = New AggregateParameter("TotParcGrupo_rpde", Parameters.TotParcGrupo_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_rpde() As AggregateParameter
                Get
                    ' DataCad_rpde binds to a DateTime parameter.
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_rpde", Parameters.DataCad_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_rpde() As AggregateParameter
                Get
                    ' UsrCad_rpde binds to a VarChar of width 8.
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_rpde", Parameters.UsrCad_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDescontoCondicional_rpde() As AggregateParameter
                Get
                    ' CapDescontoCondicional_rpde binds to a 30-character VarChar. AddNew
                    ' null-checks this column, but reading the property still adds an entry to the
                    ' Query each time.
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoCondicional_rpde", Parameters.CapDescontoCondicional_rpde)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

    End Class
#End Region

End Class
