' Builds join conditions on a single JoinParameter for the seven ConfigCadObrigatorio columns, and
' controls which columns of the joined table are returned. JoinClause wraps the JoinParameter,
' forwards result-column calls to it and keeps a JoinCondition cache per column. Its lazily
' created TearOffJoinParameter looks conditions up in JoinParameter.JoinConditions by bare column
' name and adds one only when it is missing. AddJoinCondition uses the same dictionary, and
' qualifies the key with another clause's alias when one is given. Since conditions live in that
' dictionary, any wrapper over the same JoinParameter sees them; ClearJoinConditions empties the
' dictionary and the caches together.
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _ConfigCadObrigatorio
    Inherits Talledex.UAU.DAL.SqlClientEntity
    <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class JoinClause

        ''' <summary>
        ''' Wraps one JoinParameter. The conditions live in that JoinParameter, not in this
        ''' wrapper, so they outlive it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' A null JoinParameter is not checked here. Every member that forwards to it would
            ' throw NullReferenceException on first use.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is created once per wrapper and shares this wrapper's JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off receives the JoinParameter itself, not this wrapper, so it neither
                ' reads nor fills the _J caches.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The name is forwarded unchanged; no brackets or alias are added at this level.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName as String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Only the result-column list is cleared. Join conditions and the _J caches are untouched.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Both halves are needed. Clearing only the dictionary would let the properties return
        ''' cached conditions that are no longer in the JoinParameter, while clearing only the
        ''' caches would change nothing, because the tear-off re-finds conditions by key.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Processo_Obrig_J = Nothing
            Me._Tabela_Obrig_J = Nothing
            Me._Descricao_Obrig_J = Nothing
            Me._Extensao_Obrig_J = Nothing
            Me._UsrAlt_Obrig_J = Nothing
            Me._DataAlt_Obrig_J = Nothing
            Me._Anexos_Obrig_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
            
            ' Example: for a parameter named "@X", a Nothing FromJoinClause gives the key "X". A
            ' FromJoinClause whose JoinedAlias is "b" gives "[b].[X]". The alias comes from the
            ' other clause's JoinParameter, not from this one, and a null ColumnParameter throws
            ' here.
            Dim column as String
            ' A qualified key differs from the bare keys the tear-off uses. The same column can
            ' therefore hold one bare condition and one separate qualified condition per alias.
            If FromJoinClause Is Nothing
                column = ColumnParameter.Name().Replace("@", "")
            Else
                column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name().Replace("@", "") + "]"
            End If

            Dim where As JoinCondition
            ' The bare-name key is the same key the tear-off properties use.
            ' AddJoinCondition(Nothing, Parameters.Tabela_Obrig) and the Tabela_Obrig property
            ' therefore return one shared condition.
            if(Me._joinparameter.JoinConditions.ContainsKey(column))
                ' An existing condition is returned as stored and the Operand argument is ignored.
                ' For example, calling first with EQUAL and then with another operand still
                ' returns the EQUAL condition.
                where = Me._joinparameter.JoinConditions.Item(column)
            else
          ' New conditions created here pass Nothing as the last argument, where the tear-off
          ' passes "ConfigCadObrigatorio". A condition created here and later found by the
          ' tear-off keeps Nothing.
          where = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The ContainsKey check above finds this condition next time only if
                ' AddJoinCondition stores it under the same column key.
                Me._joinparameter.AddJoinCondition(where)
            end if
      Return where
        End Function

''' <summary>
''' Cached after the first access in this wrapper. JoinsProxy builds a new wrapper on
''' each lookup, but the tear-off still finds the earlier condition by its key.
''' </summary>
Public ReadOnly Property Processo_Obrig() As JoinCondition
Get
	' After ClearJoinConditions this cache is Nothing again, so the next read goes back through
	' the tear-off and creates a new condition.
	If _Processo_Obrig_J Is Nothing Then
		_Processo_Obrig_J = TearOff.Processo_Obrig
	End If
	Return _Processo_Obrig_J
End Get
End Property

''' <summary>
''' Same pattern. Each column's cache is independent, so reading one column never creates conditions
''' for the others.
''' </summary>
Public ReadOnly Property Tabela_Obrig() As JoinCondition
Get
	If _Tabela_Obrig_J Is Nothing Then
		_Tabela_Obrig_J = TearOff.Tabela_Obrig
	End If
	Return _Tabela_Obrig_J
End Get
End Property

Public ReadOnly Property Descricao_Obrig() As JoinCondition
Get
	If _Descricao_Obrig_J Is Nothing Then
		_Descricao_Obrig_J = TearOff.Descricao_Obrig
	End If
	Return _Descricao_Obrig_J
End Get
End Property

Public ReadOnly Property Extensao_Obrig() As JoinCondition
Get
	If _Extensao_Obrig_J Is Nothing Then
		_Extensao_Obrig_J = TearOff.Extensao_Obrig
	End If
	Return _Extensao_Obrig_J
End Get
End Property

Public ReadOnly Property UsrAlt_Obrig() As JoinCondition
Get
	If _UsrAlt_Obrig_J Is Nothing Then
		_UsrAlt_Obrig_J = TearOff.UsrAlt_Obrig
	End If
	Return _UsrAlt_Obrig_J
End Get
End Property

Public ReadOnly Property DataAlt_Obrig() As JoinCondition
Get
	If _DataAlt_Obrig_J Is Nothing Then
		_DataAlt_Obrig_J = TearOff.DataAlt_Obrig
	End If
	Return _DataAlt_Obrig_J
End Get
End Property

Public ReadOnly Property Anexos_Obrig() As JoinCondition
Get
	If _Anexos_Obrig_J Is Nothing Then
		_Anexos_Obrig_J = TearOff.Anexos_Obrig
	End If
	Return _Anexos_Obrig_J
End Get
End Property

        ''' <summary>
        ''' Caches for this wrapper only. Nothing until the first read, or again after
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Processo_Obrig_J As JoinCondition = Nothing
        Private _Tabela_Obrig_J As JoinCondition = Nothing
        Private _Descricao_Obrig_J As JoinCondition = Nothing
        Private _Extensao_Obrig_J As JoinCondition = Nothing
        Private _UsrAlt_Obrig_J As JoinCondition = Nothing
        Private _DataAlt_Obrig_J As JoinCondition = Nothing
        Private _Anexos_Obrig_J As JoinCondition = Nothing
        Private _joinparameter as JoinParameter
        ''' <summary>
        ''' This field has no initializer, but reference fields start as Nothing, so the TearOff
        ''' check behaves as in the other clauses.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' Conditions are looked up by bare column name, and one is added only when
            ''' missing, so each column has at most one condition per JoinParameter. New ones
            ''' pass "ConfigCadObrigatorio" as the last argument.
            ''' </summary>
            Public Sub New(ByVal clause as JoinParameter)
                ' _clause here is the JoinParameter itself, not a JoinClause.
                Me._clause  = clause
            End Sub

      Public ReadOnly Property Processo_Obrig() As JoinCondition
       Get
                    Dim where As JoinCondition
                    ' The key is the literal "Processo_Obrig", not ColumnNames.Processo_Obrig. It
                    ' must equal the key that AddJoinCondition derives from
                    ' Parameters.Processo_Obrig's name for the two paths to share one condition.
                    if Me._clause.JoinConditions.ContainsKey("Processo_Obrig")
                        where = Me._clause.JoinConditions.Item("Processo_Obrig")
                    Else
            ' EQUAL is fixed here. A different operand can only come from AddJoinCondition, and
            ' only if that runs before this property for the same column.
            where = New JoinCondition("Processo_Obrig", Parameters.Processo_Obrig, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigCadObrigatorio")

            Me._clause.AddJoinCondition(where)
                    End If
		Return where
       End Get
            End Property

      Public ReadOnly Property Tabela_Obrig() As JoinCondition
       Get
                    Dim where As JoinCondition
                    ' Same lookup-or-add on the literal key "Tabela_Obrig". Repeated reads return
                    ' the one condition and never add a second.
                    if Me._clause.JoinConditions.ContainsKey("Tabela_Obrig")
                        where = Me._clause.JoinConditions.Item("Tabela_Obrig")
                    Else
            where = New JoinCondition("Tabela_Obrig", Parameters.Tabela_Obrig, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigCadObrigatorio")

            Me._clause.AddJoinCondition(where)
                    End If
		Return where
       End Get
            End Property

      Public ReadOnly Property Descricao_Obrig() As JoinCondition
       Get
                    Dim where As JoinCondition
                    if Me._clause.JoinConditions.ContainsKey("Descricao_Obrig")
                        where = Me._clause.JoinConditions.Item("Descricao_Obrig")
                    Else
            where = New JoinCondition("Descricao_Obrig", Parameters.Descricao_Obrig, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigCadObrigatorio")

            Me._clause.AddJoinCondition(where)
                    End If
		Return where
       End Get
            End Property

      Public ReadOnly Property Extensao_Obrig() As JoinCondition
       Get
                    Dim where As JoinCondition
                    if Me._clause.JoinConditions.ContainsKey("Extensao_Obrig")
                        where = Me._clause.JoinConditions.Item("Extensao_Obrig")
                    Else
            where = New JoinCondition("Extensao_Obrig", Parameters.Extensao_Obrig, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigCadObrigatorio")

            Me._clause.AddJoinCondition(where)
                    End If
		Return where
       End Get
            End Property

      Public ReadOnly Property UsrAlt_Obrig() As JoinCondition
       Get
                    Dim where As JoinCondition
                    if Me._clause.JoinConditions.ContainsKey("UsrAlt_Obrig")
                        where = Me._clause.JoinConditions.Item("UsrAlt_Obrig")
                    Else
            where = New JoinCondition("UsrAlt_Obrig", Parameters.UsrAlt_Obrig, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigCadObrigatorio")

            Me._clause.AddJoinCondition(where)
                    End If
		Return where
       End Get
            End Property

      Public ReadOnly Property DataAlt_Obrig() As JoinCondition
       Get
                    Dim where As JoinCondition
                    if Me._clause.JoinConditions.ContainsKey("DataAlt_Obrig")
                        where = Me._clause.JoinConditions.Item("DataAlt_Obrig")
                    Else
            ' DataAlt_Obrig follows the same rule: the literal key, EQUAL operand and entity name
            ' must match the other properties for lookups to stay consistent.
            where = New JoinCondition("DataAlt_Obrig", Parameters.DataAlt_Obrig, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigCadObrigatorio")

            Me._clause.AddJoinCondition(where)
                    End If
		Return where
       End Get
            End Property

      Public ReadOnly Property Anexos_Obrig() As JoinCondition
       Get
                    Dim where As JoinCondition
                    if Me._clause.JoinConditions.ContainsKey("Anexos_Obrig")
                        where = Me._clause.JoinConditions.Item("Anexos_Obrig")
                    Else
            where = New JoinCondition("Anexos_Obrig", Parameters.Anexos_Obrig, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigCadObrigatorio")

            Me._clause.AddJoinCondition(where)
                    End If
		Return where
       End Get
            End Property

            ''' <summary>
            ''' The JoinParameter shared with the wrapper that created this tear-off.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
    End Class
End Class
