' Maps the Trecho table onto a recordset-backed entity built on SqlClientEntity, with typed and
' string accessors for its six columns. Query building runs through nested helper objects: Where,
' Aggregate and Joins each add parameters or join conditions to the inherited Query, caching one
' default object per column while their TearOff objects create or look up one on every read.
' Insert, update and delete commands are assembled as ADO text commands from the Parameters
' factory and QuerySource. The TrechoInfo-based AddNew, Insert, Alter and Delete methods validate
' the required fields first and keep the loaded rows in step with the changes.
Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL

Public MustInherit Class _Trecho
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()
		' Every SQL text built here (insert, delete, LoadAll, LoadByPrimaryKey) and every where
		' parameter uses this table name, so it has to be set before any of them run.
		Me.QuerySource = "Trecho"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Holds one cached WhereParameter per column for the entity it was built with. The first read
	''' of a column property creates the parameter through TearOff, which also registers it in the
	''' entity's Query. Later reads return that same object, so the condition is registered once.
	''' </summary>
	<ComVisible(False)> _
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Built on first use and kept, so every cached column property goes through the same
		''' tear-off object bound to this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

        #Region "WhereParameter TearOff's"
		''' <summary>
		''' Each property read builds a new equality WhereParameter on the column and adds it to the
		''' Query under the entity's QuerySource. Reading the same property twice therefore yields
		''' two separate conditions on that column. Callers who want a single reusable condition use
		''' the cached WhereClause properties instead.
		''' </summary>
		<ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        

	        Public ReadOnly Property Num_Trec() As WhereParameter 
		        Get
			        Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Trec, Parameters.Num_Trec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where		
		        End Get
	        End Property

	        Public ReadOnly Property Descricao_Trec() As WhereParameter 
		        Get
			        Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Trec, Parameters.Descricao_Trec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where		
		        End Get
	        End Property

	        Public ReadOnly Property ValUnitario_Trec() As WhereParameter 
		        Get
			        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValUnitario_Trec, Parameters.ValUnitario_Trec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where		
		        End Get
	        End Property

	        Public ReadOnly Property UsrAlt_Trec() As WhereParameter 
		        Get
			        Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Trec, Parameters.UsrAlt_Trec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where		
		        End Get
	        End Property

	        Public ReadOnly Property DataAlt_Trec() As WhereParameter 
		        Get
			        Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Trec, Parameters.DataAlt_Trec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where		
		        End Get
	        End Property

	        Public ReadOnly Property Anexos_Trec() As WhereParameter 
		        Get
			        Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Trec, Parameters.Anexos_Trec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where		
		        End Get
	        End Property


            Private _clause as WhereClause
        End Class
        #End Region	
	
		''' <summary>
		''' Example: reading Where.Num_Trec twice returns the same parameter and adds it to the
		''' Query only on the first read. After WhereClauseReset, the next read registers a new one.
		''' </summary>
		Public ReadOnly Property Num_Trec() As WhereParameter 
			Get
				If _Num_Trec_W Is Nothing Then
					_Num_Trec_W = TearOff.Num_Trec
				End If
				Return _Num_Trec_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Trec() As WhereParameter 
			Get
				If _Descricao_Trec_W Is Nothing Then
					_Descricao_Trec_W = TearOff.Descricao_Trec
				End If
				Return _Descricao_Trec_W
			End Get
		End Property

		Public ReadOnly Property ValUnitario_Trec() As WhereParameter 
			Get
				If _ValUnitario_Trec_W Is Nothing Then
					_ValUnitario_Trec_W = TearOff.ValUnitario_Trec
				End If
				Return _ValUnitario_Trec_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Trec() As WhereParameter 
			Get
				If _UsrAlt_Trec_W Is Nothing Then
					_UsrAlt_Trec_W = TearOff.UsrAlt_Trec
				End If
				Return _UsrAlt_Trec_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Trec() As WhereParameter 
			Get
				If _DataAlt_Trec_W Is Nothing Then
					_DataAlt_Trec_W = TearOff.DataAlt_Trec
				End If
				Return _DataAlt_Trec_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Trec() As WhereParameter 
			Get
				If _Anexos_Trec_W Is Nothing Then
					_Anexos_Trec_W = TearOff.Anexos_Trec
				End If
				Return _Anexos_Trec_W
			End Get
		End Property

		''' <summary>
		''' Nothing means the column's condition has not been created yet, or was dropped by
		''' WhereClauseReset.
		''' </summary>
		Private _Num_Trec_W As WhereParameter = Nothing
		Private _Descricao_Trec_W As WhereParameter = Nothing
		Private _ValUnitario_Trec_W As WhereParameter = Nothing
		Private _UsrAlt_Trec_W As WhereParameter = Nothing
		Private _DataAlt_Trec_W As WhereParameter = Nothing
		Private _Anexos_Trec_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the cached fields would leave the old conditions
		''' in the Query. Flushing only the Query would leave cached parameters that a later read
		''' returns without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

		Me._Num_Trec_W = Nothing
		Me._Descricao_Trec_W = Nothing
		Me._ValUnitario_Trec_W = Nothing
		Me._UsrAlt_Trec_W = Nothing
		Me._DataAlt_Trec_W = Nothing
		Me._Anexos_Trec_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' Built once per entity and bound to Me, so every condition it creates lands in this entity's
	''' Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause: cached per-column AggregateParameters, created and registered
	''' in the Query on first read through TearOff.
	''' </summary>
	<ComVisible(False)> _
    Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property
		
		Public ReadOnly Property Num_Trec() As AggregateParameter
			Get
				If _Num_Trec_W Is Nothing Then
					_Num_Trec_W = TearOff.Num_Trec
				End If
				Return _Num_Trec_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Trec() As AggregateParameter
			Get
				If _Descricao_Trec_W Is Nothing Then
					_Descricao_Trec_W = TearOff.Descricao_Trec
				End If
				Return _Descricao_Trec_W
			End Get
		End Property

		Public ReadOnly Property ValUnitario_Trec() As AggregateParameter
			Get
				If _ValUnitario_Trec_W Is Nothing Then
					_ValUnitario_Trec_W = TearOff.ValUnitario_Trec
				End If
				Return _ValUnitario_Trec_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Trec() As AggregateParameter
			Get
				If _UsrAlt_Trec_W Is Nothing Then
					_UsrAlt_Trec_W = TearOff.UsrAlt_Trec
				End If
				Return _UsrAlt_Trec_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Trec() As AggregateParameter
			Get
				If _DataAlt_Trec_W Is Nothing Then
					_DataAlt_Trec_W = TearOff.DataAlt_Trec
				End If
				Return _DataAlt_Trec_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Trec() As AggregateParameter
			Get
				If _Anexos_Trec_W Is Nothing Then
					_Anexos_Trec_W = TearOff.Anexos_Trec
				End If
				Return _Anexos_Trec_W
			End Get
		End Property

		Private _Num_Trec_W As AggregateParameter = Nothing
		Private _Descricao_Trec_W As AggregateParameter = Nothing
		Private _ValUnitario_Trec_W As AggregateParameter = Nothing
		Private _UsrAlt_Trec_W As AggregateParameter = Nothing
		Private _DataAlt_Trec_W As AggregateParameter = Nothing
		Private _Anexos_Trec_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's aggregate list together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			Me._Num_Trec_W = Nothing
			Me._Descricao_Trec_W = Nothing
			Me._ValUnitario_Trec_W = Nothing
			Me._UsrAlt_Trec_W = Nothing
			Me._DataAlt_Trec_W = Nothing
			Me._Anexos_Trec_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates an AggregateParameter from the column name literal and a fresh
		''' Parameter, and appends it to the Query's aggregate list. Unlike the where tear-offs, it
		''' passes no query source, and a second read adds a second entry.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause as AggregateClause)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property Num_Trec() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Num_Trec",Parameters.Num_Trec)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Descricao_Trec() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Descricao_Trec",Parameters.Descricao_Trec)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValUnitario_Trec() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValUnitario_Trec",Parameters.ValUnitario_Trec)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAlt_Trec() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("UsrAlt_Trec",Parameters.UsrAlt_Trec)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAlt_Trec() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("DataAlt_Trec",Parameters.DataAlt_Trec)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Anexos_Trec() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Anexos_Trec",Parameters.Anexos_Trec)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


			Private _clause as AggregateClause
		End Class
#End Region	
	End Class

	''' <summary>
	''' Created on first read and bound to Me; later reads return the same clause and its cached
	''' parameters.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds one bracketed column and one ? placeholder per parameter, in the order
	''' CreateParameters appends them, so the placeholders bind by position. Example: the six
	''' parameters give INSERT INTO [Trecho]
	''' ([Num_Trec],[Descricao_Trec],[ValUnitario_Trec],[UsrAlt_Trec],[DataAlt_Trec],[Anexos_Trec])
	''' VALUES (?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim columns As StringBuilder = New StringBuilder
		Dim parameters As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim p As Parameter
		' The trailing commas are cut afterwards by taking Length - 1 characters. That relies on
		' the loop having appended at least one entry, which holds because CreateParameters always
		' appends six.
		For Each p In cmd.Parameters
			columns.Append("[")
			' The column names come from the parameter names with the @ stripped, so each
			' Parameters name must match its table column.
			columns.Append(p.Name.Replace("@",""))
			columns.Append("],")
			parameters.Append("?,")
		Next

		'Retira a última vírgula
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0,columns.Length-1), parameters.ToString(0,parameters.Length-1))

		Return cmd

	End Function
		
	''' <summary>
	''' Appends all six parameters in the same order as the insert and leaves the statement text to
	''' GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

			
	''' <summary>
	''' Only the key parameter is appended. The WHERE part of the DELETE comes from
	''' GetWherePrimaryKey, with Num_Trec declared as the single key in GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim del As StringBuilder = New StringBuilder
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_Trec)
		
		' Assigned before the DELETE is appended, so the parameter declaration text precedes the
		' statement in the command.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		
		Return cmd

	End Function

		
	''' <summary>
	''' Fixes the column order shared by the insert and update commands. A new table column needs a
	''' Parameters entry and a line here; the insert column list then follows automatically.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.Num_Trec)
		cmd.Parameters.Append(Parameters.Descricao_Trec)
		cmd.Parameters.Append(Parameters.ValUnitario_Trec)
		cmd.Parameters.Append(Parameters.UsrAlt_Trec)
		cmd.Parameters.Append(Parameters.DataAlt_Trec)
		cmd.Parameters.Append(Parameters.Anexos_Trec)
			
    End Sub

    ''' <summary>
    ''' Num_Trec is the only key column, matching the single key parameter that GetDeleteCommand and
    ''' LoadByPrimaryKey supply.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_Trec"}
    End Function 


	Public Sub Item(ByVal Index As Integer)
		Dim I As Integer
		
		' Positions the cursor by stepping forward from the first row. Index 0 or below stays on
		' the first row. Index at or above RowCount makes RowCount - 1 moves, going to the last
		' row.
		' Example: with RowCount 5, Index 2 takes two MoveNext calls and lands on the third row.
		If Index >= RowCount Then
			Me.Rewind()
			For I = 0 To RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For I = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub
	
#Region "Helper Methods for Joins"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list and adds or reuses join conditions on it. The
	''' JoinParameter holds the real state; this wrapper only caches the per-column conditions it
	''' has handed out.
	''' </summary>
	<ComVisible(False)> _
    Public class JoinClause
		Public Sub New (ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' This method and ClearResultColumn only forward to the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
		
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
			
		Public Sub ClearResultColumn()
		
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		

		''' <summary>
		''' Clears the condition dictionary and the cached fields together. Otherwise a cached
		''' property would keep returning a condition that is no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_Trec_J = Nothing
			Me._Descricao_Trec_J = Nothing
			Me._ValUnitario_Trec_J = Nothing
			Me._UsrAlt_Trec_J = Nothing
			Me._DataAlt_Trec_J = Nothing
			Me._Anexos_Trec_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ByVal ColumnParameter As Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			Dim txt As String
			If FromJoinClause Is Nothing Then
				txt = ColumnParameter.Name.Replace("@","")
			Else
				txt = "[" + FromJoinClause._joinparameter.JoinedAlias + "].["
				txt += ColumnParameter.Name.Replace("@","") + "]"
			End If
			
			Dim jc As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(txt) Then
				' Para os casos de diferentes filtros para uma mesma comparação
				jc = CType(Me._joinparameter.JoinConditions(txt), JoinCondition)
			Else
				' Unlike the TearOffJoinParameter properties, the last constructor argument here
				' is Nothing rather than "Trecho".
				jc = New JoinCondition(txt, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If
			return jc
		End Function
		
		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every lookup, so
		''' this cache lasts only while the caller keeps the clause. TearOff still finds a stored
		''' condition by its column name.
		''' </summary>
		Public ReadOnly Property Num_Trec() As JoinCondition
			Get
				If _Num_Trec_J Is Nothing Then
					_Num_Trec_J = TearOff.Num_Trec
				End If
				Return _Num_Trec_J
			End Get
		End Property

		Public ReadOnly Property Descricao_Trec() As JoinCondition
			Get
				If _Descricao_Trec_J Is Nothing Then
					_Descricao_Trec_J = TearOff.Descricao_Trec
				End If
				Return _Descricao_Trec_J
			End Get
		End Property

		Public ReadOnly Property ValUnitario_Trec() As JoinCondition
			Get
				If _ValUnitario_Trec_J Is Nothing Then
					_ValUnitario_Trec_J = TearOff.ValUnitario_Trec
				End If
				Return _ValUnitario_Trec_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Trec() As JoinCondition
			Get
				If _UsrAlt_Trec_J Is Nothing Then
					_UsrAlt_Trec_J = TearOff.UsrAlt_Trec
				End If
				Return _UsrAlt_Trec_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_Trec() As JoinCondition
			Get
				If _DataAlt_Trec_J Is Nothing Then
					_DataAlt_Trec_J = TearOff.DataAlt_Trec
				End If
				Return _DataAlt_Trec_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Trec() As JoinCondition
			Get
				If _Anexos_Trec_J Is Nothing Then
					_Anexos_Trec_J = TearOff.Anexos_Trec
				End If
				Return _Anexos_Trec_J
			End Get
		End Property


		Private _Num_Trec_J As JoinCondition = Nothing
		Private _Descricao_Trec_J As JoinCondition = Nothing
		Private _ValUnitario_Trec_J As JoinCondition = Nothing
		Private _UsrAlt_Trec_J As JoinCondition = Nothing
		Private _DataAlt_Trec_J As JoinCondition = Nothing
		Private _Anexos_Trec_J As JoinCondition = Nothing
	
		''' <summary>
		''' Each property looks up the column name among the JoinParameter's conditions and reuses
		''' an entry found there. Only when none is present does it create a new equality condition
		''' tagged with Trecho and add it. With FromJoinClause Nothing, AddJoinCondition looks up
		''' the same bare name, such as Num_Trec.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffJoinParameter


			Public Sub New(ByVal clause as JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_Trec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Trec)  Then
						where = CType(_clause.JoinConditions(ColumnNames.Num_Trec),  JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.Num_Trec, Parameters.Num_Trec, "", WhereParameter.Operand.Equal, False, Nothing, "Trecho")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Trec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_Trec)  Then
						where = CType(_clause.JoinConditions(ColumnNames.Descricao_Trec),  JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.Descricao_Trec, Parameters.Descricao_Trec, "", WhereParameter.Operand.Equal, False, Nothing, "Trecho")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValUnitario_Trec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValUnitario_Trec)  Then
						where = CType(_clause.JoinConditions(ColumnNames.ValUnitario_Trec),  JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.ValUnitario_Trec, Parameters.ValUnitario_Trec, "", WhereParameter.Operand.Equal, False, Nothing, "Trecho")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Trec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Trec)  Then
						where = CType(_clause.JoinConditions(ColumnNames.UsrAlt_Trec),  JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_Trec, Parameters.UsrAlt_Trec, "", WhereParameter.Operand.Equal, False, Nothing, "Trecho")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Trec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Trec)  Then
						where = CType(_clause.JoinConditions(ColumnNames.DataAlt_Trec),  JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.DataAlt_Trec, Parameters.DataAlt_Trec, "", WhereParameter.Operand.Equal, False, Nothing, "Trecho")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Trec() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Trec)  Then
						where = CType(_clause.JoinConditions(ColumnNames.Anexos_Trec),  JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.Anexos_Trec, Parameters.Anexos_Trec, "", WhereParameter.Operand.Equal, False, Nothing, "Trecho")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class

	
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Typed view over the inherited joins list.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
	
		''' <summary>
		''' Returns Nothing for an alias not in the list, and otherwise a new JoinClause around the
		''' stored JoinParameter on each call.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Dim jClause As JoinClause
				jClause = New JoinClause(MyBase.Item(JoinedAlias))
				Return jClause
			End If
			Return Nothing
		End Get
		End Property
	End Class
		
	''' <summary>
	''' Created once and handed to Query.SetJoins, so joins added through this list are the ones the
	''' query holds; later reads return the same list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
#End Region	

	''' <summary>
	''' Instance properties mirroring the ColumnNames constants, for callers that get the names
	''' through ColumnNamesCOM rather than the shared constants.
	''' </summary>
	<ComClass()> _
    Public Class TrechoColumnNames

        Public ReadOnly Property Num_Trec As String
            Get
                Return ColumnNames.Num_Trec
            End Get
        End Property

        Public ReadOnly Property Descricao_Trec As String
            Get
                Return ColumnNames.Descricao_Trec
            End Get
        End Property

        Public ReadOnly Property ValUnitario_Trec As String
            Get
                Return ColumnNames.ValUnitario_Trec
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Trec As String
            Get
                Return ColumnNames.UsrAlt_Trec
            End Get
        End Property

        Public ReadOnly Property DataAlt_Trec As String
            Get
                Return ColumnNames.DataAlt_Trec
            End Get
        End Property

        Public ReadOnly Property Anexos_Trec As String
            Get
                Return ColumnNames.Anexos_Trec
            End Get
        End Property

    End Class

	#Region "TrechoColumnNames Class"
	''' <summary>
	''' These strings are the keys the join tear-offs look up, and they equal the Parameters names
	''' with the @ removed.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Num_Trec As String = "Num_Trec"
		Public Const Descricao_Trec As String = "Descricao_Trec"
		Public Const ValUnitario_Trec As String = "ValUnitario_Trec"
		Public Const UsrAlt_Trec As String = "UsrAlt_Trec"
		Public Const DataAlt_Trec As String = "DataAlt_Trec"
		Public Const Anexos_Trec As String = "Anexos_Trec"

	End Class
	#End Region	

	#Region "TrechoParameters Class"
	''' <summary>
	''' Each read builds a new ADO Parameter through CriaADODBAParameter, so every command and
	''' condition gets its own object. The @ names become column names once stripped; the two
	''' VarChar columns are sized 300 and 8.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters 

		Public Shared ReadOnly Property Num_Trec As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Trec", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descricao_Trec As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Trec", SqlDbType.VarChar, 300)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValUnitario_Trec As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValUnitario_Trec", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_Trec As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Trec", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_Trec As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Trec", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_Trec As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Trec", SqlDbType.TinyInt, 0)
			End Get
		End Property
		

	End Class
	#End Region	

		''' <summary>
		''' Loads every row without parameters and returns the Boolean that LoadFromSql reports.
		''' </summary>
		Public Function LoadAll() As Boolean
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' Builds the parameter declaration text from the single key value, then appends SELECT *
		''' FROM [Trecho] WHERE and the key condition. wherePrimaryKeys is still empty at the first
		''' append, so the key clause enters the SQL only through the second append, after
		''' GetWherePrimaryKey fills it. Example: Num_Trec 7 is stored in parms against the Num_Trec
		''' parameter.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Num_Trec As Integer) As Boolean
			
			Dim parms As ListDictionary = New ListDictionary()
			Dim wherePrimaryKeys As String
			wherePrimaryKeys = ""

			parms.Add(Parameters.Num_Trec,Num_Trec)

			Dim SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(parms, IDictionary))

			SQL += "SELECT * FROM [" +Me.QuerySource + "] WHERE " + wherePrimaryKeys
			wherePrimaryKeys = MyBase.GetWherePrimaryKey()
			SQL += wherePrimaryKeys

			Return MyBase.LoadFromSql(SQL, parms, CommandTypeEnum.adCmdText)
		End Function

		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Builds the TrechoColumnNames object on first call and returns that same instance
		''' afterwards.
		''' </summary>
		Public Function ColumnNamesCOM() As TrechoColumnNames 
			If _trechocolumnames Is Nothing Then
				_trechocolumnames = New TrechoColumnNames
			End If

			Return _trechocolumnames
		End Function
	
		Private _trechocolumnames As TrechoColumnNames

	''' <summary>
	''' Each typed property reads or writes the current row through GetField, passing the matching
	''' slot from fields together with the column name.
	''' </summary>
	Public Overridable Property Num_Trec() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_Trec, "Num_Trec"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Num_Trec, "Num_Trec"), value)
		End Set
	End Property

	Public Overridable Property Descricao_Trec() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_Trec, "Descricao_Trec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Descricao_Trec, "Descricao_Trec"), value)
		End Set
	End Property

	Public Overridable Property ValUnitario_Trec() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValUnitario_Trec, "ValUnitario_Trec"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValUnitario_Trec, "ValUnitario_Trec"), value)
		End Set
	End Property

	Public Overridable Property UsrAlt_Trec() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Trec, "UsrAlt_Trec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Trec, "UsrAlt_Trec"), value)
		End Set
	End Property

	Public Overridable Property DataAlt_Trec() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Trec, "DataAlt_Trec"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Trec, "DataAlt_Trec"), value)
		End Set
	End Property

	Public Overridable Property Anexos_Trec() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Trec, "Anexos_Trec"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Anexos_Trec, "Anexos_Trec"), value)
		End Set
	End Property

	''' <summary>
	''' The string properties map an empty string to a database null in both directions: a null
	''' column reads as String.Empty, and assigning String.Empty sets the column null. Example:
	''' s_Num_Trec = "" nulls Num_Trec, while s_Num_Trec = "42" converts through SetIntegerAsString
	''' and assigns through Num_Trec.
	''' </summary>
	Public Overridable Property s_Num_Trec() As String
		Get
			If MyBase.IsColumnNull("Num_Trec") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Trec, "Num_Trec"))
		End Get
		Set 
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_Trec")
			Else
				Num_Trec = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_Trec() As String
		Get
			If MyBase.IsColumnNull("Descricao_Trec") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Trec, "Descricao_Trec"))
		End Get
		Set 
			If String.Empty = value Then
				MyBase.SetColumnNull("Descricao_Trec")
			Else
				Descricao_Trec = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValUnitario_Trec() As String
		Get
			If MyBase.IsColumnNull("ValUnitario_Trec") Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValUnitario_Trec, "ValUnitario_Trec"))
		End Get
		Set 
			If String.Empty = value Then
				MyBase.SetColumnNull("ValUnitario_Trec")
			Else
				ValUnitario_Trec = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_Trec() As String
		Get
			If MyBase.IsColumnNull("UsrAlt_Trec") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Trec, "UsrAlt_Trec"))
		End Get
		Set 
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrAlt_Trec")
			Else
				UsrAlt_Trec = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_Trec() As String
		Get
			If MyBase.IsColumnNull("DataAlt_Trec") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Trec, "DataAlt_Trec"))
		End Get
		Set 
			If String.Empty = value Then
				MyBase.SetColumnNull("DataAlt_Trec")
			Else
				DataAlt_Trec = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_Trec() As String
		Get
			If MyBase.IsColumnNull("Anexos_Trec") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Trec, "Anexos_Trec"))
		End Get
		Set 
			If String.Empty = value Then
				MyBase.SetColumnNull("Anexos_Trec")
			Else
				Anexos_Trec = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' One MyFields per entity; its slots start as Nothing and every typed property passes them to
	''' GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()


	''' <summary>
	''' Plain holder of one Field slot per column, with no logic of its own.
	''' </summary>
	Private Class MyFields

		Public Property Num_Trec() As Field
			Get
				Return _Num_Trec
			End Get
			Set
				_Num_Trec = Value
			End Set
		End Property

		Public Property Descricao_Trec() As Field
			Get
				Return _Descricao_Trec
			End Get
			Set
				_Descricao_Trec = Value
			End Set
		End Property

		Public Property ValUnitario_Trec() As Field
			Get
				Return _ValUnitario_Trec
			End Get
			Set
				_ValUnitario_Trec = Value
			End Set
		End Property

		Public Property UsrAlt_Trec() As Field
			Get
				Return _UsrAlt_Trec
			End Get
			Set
				_UsrAlt_Trec = Value
			End Set
		End Property

		Public Property DataAlt_Trec() As Field
			Get
				Return _DataAlt_Trec
			End Get
			Set
				_DataAlt_Trec = Value
			End Set
		End Property

		Public Property Anexos_Trec() As Field
			Get
				Return _Anexos_Trec
			End Get
			Set
				_Anexos_Trec = Value
			End Set
		End Property

		Private _Num_Trec As Field
		Private _Descricao_Trec As Field
		Private _ValUnitario_Trec As Field
		Private _UsrAlt_Trec As Field
		Private _DataAlt_Trec As Field
		Private _Anexos_Trec As Field

	End Class

	''' <summary>
	''' Shared check that AddNew, Insert and Alter call before anything else. An invalid TrechoInfo
	''' makes them throw before any row is added or any base method is reached.
	''' </summary>
	Private Sub ValidaDados(ByVal objTrechoInfo As TrechoInfo)
		Try

			ValidaDadosNotNull(objTrechoInfo)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_Trec As Integer)
	End Sub

	''' <summary>
	''' Collects every missing required field before throwing, so one exception names them all.
	''' Example: Descricao_Trec and UsrAlt_Trec both Nothing give the text
	''' Descricao_Trec,UsrAlt_Trec, with its trailing comma. Num_Trec, ValUnitario_Trec and
	''' Anexos_Trec are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objTrechoInfo As TrechoInfo)
	
		Dim msgErro As String
		msgErro = ""

		Try

			If objTrechoInfo.Descricao_Trec Is Nothing Then
				msgErro += "Descricao_Trec,"
			End If

			If objTrechoInfo.UsrAlt_Trec Is Nothing Then
				msgErro += "UsrAlt_Trec,"
			End If

			' DataAlt_Trec is reported missing when it equals the value CDate returns for this
			' midnight text.
			If objTrechoInfo.DataAlt_Trec  = CDate("#12:00:00 AM#") Then
				msgErro += "DataAlt_Trec,"
			End If

			If msgErro <> "" Then
				Throw New ExceptionValoresInvalidos("", msgErro)
			End If
		
		Catch ex as Exception

			Throw 
		End Try

	End Sub

	''' <summary>
	''' Acts as an upsert on the loaded rows. When rows are present, it searches for the key and
	''' appends a new row only when the search ends at EOF; when the key is found, the values below
	''' overwrite that existing row. With no rows loaded, a new row is always appended.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objTrechoInfo As TrechoInfo)

		Try
			
		  	ValidaDados(objTrechoInfo)
			'Verifica se já existe registro com essa Chave Primária no banco de dados
			If ( Me.RowCount <> 0) Then
				MyBase.FindByPrimaryKey(objTrechoInfo)
				If ( Me.DefaultView.EOF ) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If



			' The values are written to whichever row is current after the steps above. The search
			' or AddNew therefore has to come first, or another row would be overwritten.
			Me.Num_Trec = objTrechoInfo.Num_Trec
			Me.Descricao_Trec = objTrechoInfo.Descricao_Trec
			Me.ValUnitario_Trec = objTrechoInfo.ValUnitario_Trec
			Me.UsrAlt_Trec = objTrechoInfo.UsrAlt_Trec
			Me.DataAlt_Trec = objTrechoInfo.DataAlt_Trec
			' A null Anexos_Trec in the source is copied as a null column rather than as a Byte
			' value.
			If (objTrechoInfo.IsColumnNull(objTrechoInfo.ColumnNames().Anexos_Trec)) Then
				MyBase.SetColumnNull(objTrechoInfo.ColumnNames().Anexos_Trec)
			Else
				Me.Anexos_Trec = objTrechoInfo.Anexos_Trec
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before passing the TrechoInfo to the inherited Insert; Alter below follows the
	''' same order with the inherited Alter.
	''' </summary>
	Public Sub Insert(ByVal objTrechoInfo As TrechoInfo)
		Try
			ValidaDados(objTrechoInfo)
			MyBase.Insert(objTrechoInfo)
		Catch ex As Exception
			Throw 
		End Try
	End Sub

	Public Sub Alter(ByVal objTrechoInfo As TrechoInfo)
		Try
			ValidaDados(objTrechoInfo)
			MyBase.Alter(objTrechoInfo)
		Catch ex As Exception
			Throw 
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in an otherwise empty TrechoInfo and goes through the TrechoInfo overload, so
	''' only Num_Trec is needed.
	''' </summary>
	Public Sub Delete(ByVal Num_Trec As Integer)
        Try
            ValidaDELETE(Num_Trec)

            Dim objInfo As TrechoInfo = New TrechoInfo()

            objInfo.Num_Trec = Num_Trec

            Delete(objInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub	


	''' <summary>
	''' Deletes through the inherited Delete first. Then, when rows are loaded, it removes the
	''' matching row from the local recordset too, so the in-memory rows stay in step.
	''' </summary>
	Public Sub Delete(ByVal objTrechoInfo As TrechoInfo)
		Dim objTrecho As Trecho = New Trecho()
	
		Try	
		
			ValidaDELETE(objTrechoInfo.Num_Trec)
		
			MyBase.Delete(objTrechoInfo)	
			If Me.RowCount <> 0 Then
				'Armazena a posição corrente no RecordSet e a corrente capacidade do Filtro
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh TrechoInfo holding only the key is used for the search. The position and
				' filter have to be stored before FindByPrimaryKey moves the cursor, and they are
				' restored whether or not the row was found.
				Dim pk As TrechoInfo = New TrechoInfo()
				pk.Num_Trec = objTrechoInfo.Num_Trec
				MyBase.FindByPrimaryKey(pk)
				If ( Not Me.DefaultView.EOF ) Then
					' Both calls are limited to the current row by adAffectCurrent, so pending
					' changes on other rows are left as they are.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw 
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new TrechoInfo. Anexos_Trec is copied only when the column is
	''' not null, so a null leaves the TrechoInfo's own value in place.
	''' </summary>
	Public Function GetInfoData() As TrechoInfo
		Dim objTrecho As TrechoInfo = New TrechoInfo

		' The condition fails when the cursor is at BOF or EOF, that is, when there is no
		' current row. In that case an empty TrechoInfo is returned.
		If ( Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
			objTrecho.Num_Trec = Me.Num_Trec
			objTrecho.Descricao_Trec = Me.Descricao_Trec
			objTrecho.ValUnitario_Trec = Me.ValUnitario_Trec
			objTrecho.UsrAlt_Trec = Me.UsrAlt_Trec
			objTrecho.DataAlt_Trec = Me.DataAlt_Trec
			If Not MyBase.IsColumnNull("Anexos_Trec") Then
				objTrecho.Anexos_Trec = Me.Anexos_Trec	
			End If
		End If

		return objTrecho
	End Function
	
End Class
