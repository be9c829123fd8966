' Maps the AcordoCorporativoServicosUF table onto an in-memory recordset entity with one typed
' property per column, building SQL text and ADODB commands for load, insert, update and delete.
' Callers build a query by touching properties on Where, Aggregate and Joins; each touch registers
' a parameter object on the inherited Query, which the base class turns into SQL when it runs.
' Rows are keyed by the pair CodServ_acsuf plus UF_acsuf, while ID_acsuf is the identity column
' read back after an insert. The Info-based methods validate an AcordoCorporativoServicosUFInfo,
' call the base write, then keep the loaded recordset in step. Parameter order matters throughout,
' because the generated SQL uses positional "?" placeholders.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Abstract, so callers use a concrete AcordoCorporativoServicosUF subclass, which Delete also
''' constructs by that name. Column access, parameter building and SQL execution all go through the
''' inherited SqlClientEntity members.
''' </summary>
Public MustInherit Class _AcordoCorporativoServicosUF
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Filter builder returned by the entity's Where property. It holds one WhereParameter per
	''' column so that repeated reads share a single condition.
	''' </summary>
	<ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Raw factory for filter conditions. Unlike the cached properties of WhereClause, every
		''' property read here adds another equality parameter to the query, so reading
		''' TearOff.UF_acsuf twice gives two independent conditions on that column.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property ID_acsuf() As WhereParameter
				Get
					' Operand starts as Equal; the caller can change it, or set a value, on the
					' returned object before the query runs.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ID_acsuf, Parameters.ID_acsuf, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property
					' already changes the query, even if the returned object is ignored.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodServ_acsuf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodServ_acsuf, Parameters.CodServ_acsuf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UF_acsuf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UF_acsuf, Parameters.UF_acsuf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmAcordo_acsuf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmAcordo_acsuf, Parameters.EmAcordo_acsuf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usr_acsuf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usr_acsuf, Parameters.Usr_acsuf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_acsuf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_acsuf, Parameters.Data_acsuf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	#End Region	

		''' <summary>
		''' The first read creates and registers the condition through TearOff; later reads return
		''' the same object and register nothing new.
		''' </summary>
		Public ReadOnly Property ID_acsuf() As WhereParameter 
			Get
				If _ID_acsuf_W Is Nothing Then
					_ID_acsuf_W = TearOff.ID_acsuf
				End If
				Return _ID_acsuf_W
			End Get
		End Property

		Public ReadOnly Property CodServ_acsuf() As WhereParameter 
			Get
				If _CodServ_acsuf_W Is Nothing Then
					_CodServ_acsuf_W = TearOff.CodServ_acsuf
				End If
				Return _CodServ_acsuf_W
			End Get
		End Property

		Public ReadOnly Property UF_acsuf() As WhereParameter 
			Get
				If _UF_acsuf_W Is Nothing Then
					_UF_acsuf_W = TearOff.UF_acsuf
				End If
				Return _UF_acsuf_W
			End Get
		End Property

		Public ReadOnly Property EmAcordo_acsuf() As WhereParameter 
			Get
				If _EmAcordo_acsuf_W Is Nothing Then
					_EmAcordo_acsuf_W = TearOff.EmAcordo_acsuf
				End If
				Return _EmAcordo_acsuf_W
			End Get
		End Property

		Public ReadOnly Property Usr_acsuf() As WhereParameter 
			Get
				If _Usr_acsuf_W Is Nothing Then
					_Usr_acsuf_W = TearOff.Usr_acsuf
				End If
				Return _Usr_acsuf_W
			End Get
		End Property

		Public ReadOnly Property Data_acsuf() As WhereParameter 
			Get
				If _Data_acsuf_W Is Nothing Then
					_Data_acsuf_W = TearOff.Data_acsuf
				End If
				Return _Data_acsuf_W
			End Get
		End Property

		''' <summary>
		''' Caches for the conditions handed out by the properties above. Nothing means that column
		''' has not been touched since the last reset.
		''' </summary>
		Private _ID_acsuf_W As WhereParameter = Nothing
		Private _CodServ_acsuf_W As WhereParameter = Nothing
		Private _UF_acsuf_W As WhereParameter = Nothing
		Private _EmAcordo_acsuf_W As WhereParameter = Nothing
		Private _Usr_acsuf_W As WhereParameter = Nothing
		Private _Data_acsuf_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the query's where list together. If only the query were
		''' flushed, a cached property would return a parameter the query no longer holds; if only
		''' the caches were cleared, old conditions would stay in the SQL.
		''' </summary>
		Public Sub WhereClauseReset()

			_ID_acsuf_W = Nothing
			_CodServ_acsuf_W = Nothing
			_UF_acsuf_W = Nothing
			_EmAcordo_acsuf_W = Nothing
			_Usr_acsuf_W = Nothing
			_Data_acsuf_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The owning entity, reached by the tear-off through _clause._entity to get at its Query
		''' and QuerySource.
		''' </summary>
		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created lazily and kept, so every cached property on this clause goes through one
		''' tear-off instance.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
	End Class


#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Aggregate builder returned by the entity's Aggregate property. It mirrors WhereClause: the
	''' properties cache one AggregateParameter per column, and TearOff adds a fresh one on each
	''' read.
	''' </summary>
	<ComVisible(False)>
    Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Each property read builds an AggregateParameter for its column and adds it to the query's
	''' aggregate list straight away; there is no operand here, unlike the where tear-off.
	''' </summary>
	<ComVisible(False)>
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property ID_acsuf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ID_acsuf, Parameters.ID_acsuf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodServ_acsuf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodServ_acsuf, Parameters.CodServ_acsuf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UF_acsuf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UF_acsuf, Parameters.UF_acsuf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmAcordo_acsuf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmAcordo_acsuf, Parameters.EmAcordo_acsuf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Usr_acsuf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usr_acsuf, Parameters.Usr_acsuf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Data_acsuf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_acsuf, Parameters.Data_acsuf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

		''' <summary>
		''' Cached counterpart of TearOff.ID_acsuf. Only the first read adds an aggregate for the
		''' column.
		''' </summary>
		Public ReadOnly Property ID_acsuf() As AggregateParameter 
			Get
				If _ID_acsuf_W Is Nothing Then
					_ID_acsuf_W = TearOff.ID_acsuf
				End If
				Return _ID_acsuf_W
			End Get
		End Property

		Public ReadOnly Property CodServ_acsuf() As AggregateParameter 
			Get
				If _CodServ_acsuf_W Is Nothing Then
					_CodServ_acsuf_W = TearOff.CodServ_acsuf
				End If
				Return _CodServ_acsuf_W
			End Get
		End Property

		Public ReadOnly Property UF_acsuf() As AggregateParameter 
			Get
				If _UF_acsuf_W Is Nothing Then
					_UF_acsuf_W = TearOff.UF_acsuf
				End If
				Return _UF_acsuf_W
			End Get
		End Property

		Public ReadOnly Property EmAcordo_acsuf() As AggregateParameter 
			Get
				If _EmAcordo_acsuf_W Is Nothing Then
					_EmAcordo_acsuf_W = TearOff.EmAcordo_acsuf
				End If
				Return _EmAcordo_acsuf_W
			End Get
		End Property

		Public ReadOnly Property Usr_acsuf() As AggregateParameter 
			Get
				If _Usr_acsuf_W Is Nothing Then
					_Usr_acsuf_W = TearOff.Usr_acsuf
				End If
				Return _Usr_acsuf_W
			End Get
		End Property

		Public ReadOnly Property Data_acsuf() As AggregateParameter 
			Get
				If _Data_acsuf_W Is Nothing Then
					_Data_acsuf_W = TearOff.Data_acsuf
				End If
				Return _Data_acsuf_W
			End Get
		End Property

		''' <summary>
		''' Cleared together with the query's aggregate list by AggregateClauseReset, for the same
		''' reason as the where caches.
		''' </summary>
		Private _ID_acsuf_W As AggregateParameter = Nothing
		Private _CodServ_acsuf_W As AggregateParameter = Nothing
		Private _UF_acsuf_W As AggregateParameter = Nothing
		Private _EmAcordo_acsuf_W As AggregateParameter = Nothing
		Private _Usr_acsuf_W As AggregateParameter = Nothing
		Private _Data_acsuf_W As AggregateParameter = Nothing

		''' <summary>
		''' Without this flush, aggregates added earlier stay on the Query and would appear in later
		''' selects built from this entity.
		''' </summary>
		Public Sub AggregateClauseReset()

		_ID_acsuf_W = Nothing
		_CodServ_acsuf_W = Nothing
		_UF_acsuf_W = Nothing
		_EmAcordo_acsuf_W = Nothing
		_Usr_acsuf_W = Nothing
		_Data_acsuf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class


#End Region	

#Region "Fields Struct"
	''' <summary>
	''' One Field slot per column, handed to GetField by every typed property getter and setter
	''' together with the column name.
	''' </summary>
	Private class MyFields

	    Public Property ID_acsuf As Field
	    Public Property CodServ_acsuf As Field
	    Public Property UF_acsuf As Field
	    Public Property EmAcordo_acsuf As Field
	    Public Property Usr_acsuf As Field
	    Public Property Data_acsuf As Field
    End Class
#End Region	

#Region "Parameters"
	''' <summary>
	''' Factories for the ADODB parameters used by the commands and query builders. Each parameter
	''' is named "@" plus the column name; the builders later strip the "@" to recover the column.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 
	
		''' <summary>
		''' The factory is called again on every read of a property here. The size argument is 0 for
		''' the fixed-width types Int, TinyInt and DateTime, and the declared length for the VarChar
		''' columns (10, 5 and 8).
		''' </summary>
		Public Shared ReadOnly Property ID_acsuf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ID_acsuf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodServ_acsuf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodServ_acsuf", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property UF_acsuf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UF_acsuf", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property EmAcordo_acsuf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmAcordo_acsuf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Usr_acsuf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usr_acsuf", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Data_acsuf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_acsuf", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
    
    ''' <summary>
    ''' String constants for the column names, used as keys for GetField, IsColumnNull, join lookups
    ''' and the primary key list.
    ''' </summary>
    <ComVisible(False)> 
	Public class ColumnNames
		
        Public Const ID_acsuf As String = "ID_acsuf"
        Public Const CodServ_acsuf As String = "CodServ_acsuf"
        Public Const UF_acsuf As String = "UF_acsuf"
        Public Const EmAcordo_acsuf As String = "EmAcordo_acsuf"
        Public Const Usr_acsuf As String = "Usr_acsuf"
        Public Const Data_acsuf As String = "Data_acsuf"
        
	End Class
#End Region	

#Region "COMColumnNames"

	''' <summary>
	''' Gives COM callers the same column names as ColumnNames through instance properties;
	''' ColumnNamesCOM hands out a shared instance.
	''' </summary>
	<ComClass()>
	Public Class AcordoCorporativoServicosUFColumnNames
		
        Public ReadOnly Property ID_acsuf() As String
			Get
				Return "ID_acsuf"
			End Get
		End Property

		Public ReadOnly Property CodServ_acsuf() As String
			Get
				Return "CodServ_acsuf"
			End Get
		End Property

		Public ReadOnly Property UF_acsuf() As String
			Get
				Return "UF_acsuf"
			End Get
		End Property

		Public ReadOnly Property EmAcordo_acsuf() As String
			Get
				Return "EmAcordo_acsuf"
			End Get
		End Property

		Public ReadOnly Property Usr_acsuf() As String
			Get
				Return "Usr_acsuf"
			End Get
		End Property

		Public ReadOnly Property Data_acsuf() As String
			Get
				Return "Data_acsuf"
			End Get
		End Property

	End Class
#End Region	

	
#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list so that join conditions can be added by column,
	''' with a cache per column as in WhereClause.
	''' </summary>
	<ComVisible(False)>
    Public Class JoinClause


#Region "TearOffs"

		''' <summary>
		''' Unlike the where tear-off, each property first looks the column name up in the
		''' JoinParameter's JoinConditions dictionary and returns an existing condition. That way a
		''' column gets at most one join condition even across separate JoinClause wrappers.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property ID_acsuf() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ID_acsuf) Then
						return Me._clause.JoinConditions(ColumnNames.ID_acsuf)
					Else
						' The new condition carries the literal table name
						' "AcordoCorporativoServicosUF", an Equal operand and the column's
						' parameter. AddJoinCondition is expected to store it under the column
						' name that ContainsKey checks above.
						Dim where As JoinCondition = New JoinCondition(ColumnNames.ID_acsuf, Parameters.ID_acsuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicosUF")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CodServ_acsuf() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodServ_acsuf) Then
						return Me._clause.JoinConditions(ColumnNames.CodServ_acsuf)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.CodServ_acsuf, Parameters.CodServ_acsuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicosUF")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property UF_acsuf() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UF_acsuf) Then
						return Me._clause.JoinConditions(ColumnNames.UF_acsuf)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.UF_acsuf, Parameters.UF_acsuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicosUF")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property EmAcordo_acsuf() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmAcordo_acsuf) Then
						return Me._clause.JoinConditions(ColumnNames.EmAcordo_acsuf)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.EmAcordo_acsuf, Parameters.EmAcordo_acsuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicosUF")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Usr_acsuf() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Usr_acsuf) Then
						return Me._clause.JoinConditions(ColumnNames.Usr_acsuf)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Usr_acsuf, Parameters.Usr_acsuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicosUF")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Data_acsuf() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_acsuf) Then
						return Me._clause.JoinConditions(ColumnNames.Data_acsuf)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Data_acsuf, Parameters.Data_acsuf, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicosUF")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
#End Region	

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Delegates to the wrapped JoinParameter, which keeps the list of columns to be returned
		''' from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared dictionary and this wrapper's caches together. Otherwise the cached
		''' properties would keep returning conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._ID_acsuf_J = Nothing
			Me._CodServ_acsuf_J = Nothing
			Me._UF_acsuf_J = Nothing
			Me._EmAcordo_acsuf_J = Nothing
			Me._Usr_acsuf_J = Nothing
			Me._Data_acsuf_J = Nothing
		End Sub

		''' <summary>
		''' Adds a join condition for any column, not just this table's. Without a source clause the
		''' key is the bare column name; with one it is qualified by that clause's alias. For
		''' example, a source alias "T1" with Parameters.UF_acsuf gives the key "[T1].[UF_acsuf]".
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) as JoinCondition
			Dim strColumnParameter as String

			If FromJoinClause Is Nothing Then
				'Funcao para join com mesmo nome de tabela
				strColumnParameter = ColumnParameter.Name.Replace("@", "")
			Else
				'Funcao para join

				strColumnParameter = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' When the key is already present, the existing condition is returned and the Operand
			' passed in this call is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(strColumnParameter) Then
				return Me._joinparameter.JoinConditions(strColumnParameter)
			End If
			' Unlike the tear-off conditions, the table argument here is Nothing, because the key
			' string already identifies the column.
			Dim where As JoinCondition = New JoinCondition(strColumnParameter, ColumnParameter, "", Operand, False, Nothing, Nothing)
			
			Me._joinparameter.AddJoinCondition(where)

			Return where
		End Function

		''' <summary>
		''' Cached wrapper around TearOff.ID_acsuf. Since the tear-off itself reuses the dictionary
		''' entry, both paths return the same condition for a column.
		''' </summary>
		Public ReadOnly Property ID_acsuf() As JoinCondition
			Get
				If _ID_acsuf_J Is Nothing Then
					_ID_acsuf_J = TearOff.ID_acsuf
				End If
				Return _ID_acsuf_J
			End Get
		End Property

		Public ReadOnly Property CodServ_acsuf() As JoinCondition
			Get
				If _CodServ_acsuf_J Is Nothing Then
					_CodServ_acsuf_J = TearOff.CodServ_acsuf
				End If
				Return _CodServ_acsuf_J
			End Get
		End Property

		Public ReadOnly Property UF_acsuf() As JoinCondition
			Get
				If _UF_acsuf_J Is Nothing Then
					_UF_acsuf_J = TearOff.UF_acsuf
				End If
				Return _UF_acsuf_J
			End Get
		End Property

		Public ReadOnly Property EmAcordo_acsuf() As JoinCondition
			Get
				If _EmAcordo_acsuf_J Is Nothing Then
					_EmAcordo_acsuf_J = TearOff.EmAcordo_acsuf
				End If
				Return _EmAcordo_acsuf_J
			End Get
		End Property

		Public ReadOnly Property Usr_acsuf() As JoinCondition
			Get
				If _Usr_acsuf_J Is Nothing Then
					_Usr_acsuf_J = TearOff.Usr_acsuf
				End If
				Return _Usr_acsuf_J
			End Get
		End Property

		Public ReadOnly Property Data_acsuf() As JoinCondition
			Get
				If _Data_acsuf_J Is Nothing Then
					_Data_acsuf_J = TearOff.Data_acsuf
				End If
				Return _Data_acsuf_J
			End Get
		End Property

		Private _ID_acsuf_J As JoinCondition = Nothing
		Private _CodServ_acsuf_J As JoinCondition = Nothing
		Private _UF_acsuf_J As JoinCondition = Nothing
		Private _EmAcordo_acsuf_J As JoinCondition = Nothing
		Private _Usr_acsuf_J As JoinCondition = Nothing
		Private _Data_acsuf_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' The tear-off is built on the JoinParameter rather than on this wrapper, so it shares
		''' JoinConditions with every other JoinClause made for the same alias.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
	End Class

	''' <summary>
	''' The list of joins registered on the query. The Joins property hands this object to
	''' Query.SetJoins on first use.
	''' </summary>
	<ComVisible(false)> _
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Item(JoinedAlias as String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is built on each lookup, so its per-column caches do not
					' outlive the call; the underlying JoinParameter, and with it the join
					' conditions, persists. An unknown alias returns Nothing rather than throwing.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If

			End Get
		End Property


	End Class

#End Region	

		''' <summary>
		''' Per-instance state: the field slots, plus the lazily created Where, Aggregate and Joins
		''' builders. Each is created on first access and reused afterwards.
		''' </summary>
		Private fields as new MyFields()
		Private _whereClause as WhereClause = Nothing
		Private _aggregateClause as	AggregateClause = Nothing
		Private _joins as JoinsProxy = Nothing

		''' <summary>
		''' QuerySource names the table for every SQL string built here and for the table prefix of
		''' where conditions.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "AcordoCorporativoServicosUF"
		End Sub

		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Passes an empty parameter list (Nothing), since the statement has no placeholders.
		''' </summary>
		Public Function LoadAll() As Boolean
			Dim parms As ListDictionary = Nothing
			
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' Builds a parameter declaration prefix from the two key values, then appends "SELECT *
		''' FROM [table] WHERE " and the primary key predicate from GetWherePrimaryKey. The result
		''' is True or False, as returned by LoadFromSql.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal CodServ_acsuf as String, ByVal UF_acsuf as String) As Boolean
			Dim parms as ListDictionary = New ListDictionary()
			Dim sqlExpr As String = ""
			parms.Add(Parameters.CodServ_acsuf,CodServ_acsuf)
			parms.Add(Parameters.UF_acsuf,UF_acsuf)

			Dim strSQL As String
			
			strSQL = UAUADODBUtil.CriaDeclaracaoParametros(DirectCast(parms, IDictionary))

			' sqlExpr is still empty at this point. The key predicate is attached only in the
			' final concatenation passed to LoadFromSql.
			strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlExpr

			sqlExpr = GetWherePrimaryKey()
			

			Return MyBase.LoadFromSql(strSQL + sqlExpr, parms, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Holds the single COM column-name object created by ColumnNamesCOM on its first call.
		''' </summary>
		Dim ak As AcordoCorporativoServicosUFColumnNames
		Public Function ColumnNamesCOM() As AcordoCorporativoServicosUFColumnNames

            If ak Is Nothing Then
                ak = New AcordoCorporativoServicosUFColumnNames
            End If

			Return ak
		End Function

		''' <summary>
		''' Typed accessors read and write the current row through GetField, keyed by the column
		''' name. The ID_acsuf setter exists, but GetInsertCommand never sends ID_acsuf as an input
		''' value.
		''' </summary>
		Public Overridable Property ID_acsuf As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.ID_acsuf, ColumnNames.ID_acsuf))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(Me.fields.ID_acsuf, ColumnNames.ID_acsuf), value)
			End Set
		End Property

		Public Overridable Property CodServ_acsuf As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.CodServ_acsuf, ColumnNames.CodServ_acsuf))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.CodServ_acsuf, ColumnNames.CodServ_acsuf), value)
			End Set
		End Property

		Public Overridable Property UF_acsuf As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UF_acsuf, ColumnNames.UF_acsuf))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.UF_acsuf, ColumnNames.UF_acsuf), value)
			End Set
		End Property

		Public Overridable Property EmAcordo_acsuf As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.EmAcordo_acsuf, ColumnNames.EmAcordo_acsuf))
			End Get
			Set
				MyBase.SetByte(MyBase.GetField(Me.fields.EmAcordo_acsuf, ColumnNames.EmAcordo_acsuf), value)
			End Set
		End Property

		Public Overridable Property Usr_acsuf As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Usr_acsuf, ColumnNames.Usr_acsuf))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Usr_acsuf, ColumnNames.Usr_acsuf), value)
			End Set
		End Property

		Public Overridable Property Data_acsuf As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_acsuf, ColumnNames.Data_acsuf))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_acsuf, ColumnNames.Data_acsuf), value)
			End Set
		End Property


		''' <summary>
		''' String views of the typed properties. A null column reads as String.Empty, and assigning
		''' String.Empty writes null. Any other text goes through the base SetXAsString conversion
		''' and then through the typed setter, so "" round-trips as null rather than as 0.
		''' </summary>
		Public Overridable Property s_ID_acsuf As String
			Get
				Return If(IsColumnNull(ColumnNames.ID_acsuf), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ID_acsuf, ColumnNames.ID_acsuf)))
			End Get
			Set(value as String)
				If String.Empty = value Then
					SetColumnNull(ColumnNames.ID_acsuf)
				Else
					Me.ID_acsuf = MyBase.SetIntegerAsString(value)
				End If
			End Set   
		End Property

		Public Overridable Property s_CodServ_acsuf As String
			Get
				Return If(IsColumnNull(ColumnNames.CodServ_acsuf), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodServ_acsuf, ColumnNames.CodServ_acsuf)))
			End Get
			Set(value as String)
				If String.Empty = value Then
					SetColumnNull(ColumnNames.CodServ_acsuf)
				Else
					Me.CodServ_acsuf = MyBase.SetStringAsString(value)
				End If
			End Set   
		End Property

		Public Overridable Property s_UF_acsuf As String
			Get
				Return If(IsColumnNull(ColumnNames.UF_acsuf), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.UF_acsuf, ColumnNames.UF_acsuf)))
			End Get
			Set(value as String)
				If String.Empty = value Then
					SetColumnNull(ColumnNames.UF_acsuf)
				Else
					Me.UF_acsuf = MyBase.SetStringAsString(value)
				End If
			End Set   
		End Property

		Public Overridable Property s_EmAcordo_acsuf As String
			Get
				Return If(IsColumnNull(ColumnNames.EmAcordo_acsuf), String.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.EmAcordo_acsuf, ColumnNames.EmAcordo_acsuf)))
			End Get
			Set(value as String)
				If String.Empty = value Then
					SetColumnNull(ColumnNames.EmAcordo_acsuf)
				Else
					Me.EmAcordo_acsuf = MyBase.SetByteAsString(value)
				End If
			End Set   
		End Property

		Public Overridable Property s_Usr_acsuf As String
			Get
				Return If(IsColumnNull(ColumnNames.Usr_acsuf), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usr_acsuf, ColumnNames.Usr_acsuf)))
			End Get
			Set(value as String)
				If String.Empty = value Then
					SetColumnNull(ColumnNames.Usr_acsuf)
				Else
					Me.Usr_acsuf = MyBase.SetStringAsString(value)
				End If
			End Set   
		End Property

		Public Overridable Property s_Data_acsuf As String
			Get
				Return If(IsColumnNull(ColumnNames.Data_acsuf), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_acsuf, ColumnNames.Data_acsuf)))
			End Get
			Set(value as String)
				If String.Empty = value Then
					SetColumnNull(ColumnNames.Data_acsuf)
				Else
					Me.Data_acsuf = MyBase.SetDateTimeAsString(value)
				End If
			End Set   
		End Property


		''' <summary>
		''' The same WhereClause is returned on every access, so its column caches persist until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Where As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
	
				Return _whereClause
			End Get
		End Property

		Public ReadOnly property Aggregate As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = new AggregateClause(Me)
				End If
	
				Return _aggregateClause
			End Get
		End Property

		''' <summary>
		''' Builds an INSERT for every parameter except ID_acsuf, then adds "SELECT ? =
		''' SCOPE_IDENTITY()" with ID_acsuf as an output parameter. The "?" placeholders bind by
		''' position, so the five value parameters fill VALUES in CreateParameters order and
		''' ID_acsuf, appended last, fills the final "?".
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			Dim cmd As Command
			Dim SQL As New StringBuilder
			Dim ParameterList As New StringBuilder
		
			'Cria Command
			cmd = New CommandClass		
			cmd.CommandType = CommandTypeEnum.adCmdText
	
			'Cria Parametros
			Me.CreateParameters(cmd)
			
			'Cria SQL de insert
			For Each param As UAUADODB.Parameter In cmd.Parameters
				' Skips the identity column, giving
				' "[CodServ_acsuf],[UF_acsuf],[EmAcordo_acsuf],[Usr_acsuf],[Data_acsuf]," and
				' "?,?,?,?,?,". The Substring calls below then remove the trailing comma from
				' each.
				If(param.Name <> _AcordoCorporativoServicosUF.Parameters.ID_acsuf.Name) Then
					SQL.Append("[")
					SQL.Append(param.Name.Replace("@", ""))
					SQL.Append("],")
					ParameterList.Append("?,")
				End If				
			Next 

			Dim paramID As New ParameterClass ()
			
			' Marking the parameter as output is what lets the value SCOPE_IDENTITY returns be
			' read back from cmd.Parameters after execution.
			cmd.Parameters(_AcordoCorporativoServicosUF.Parameters.ID_acsuf.Name).Direction = ParameterDirectionEnum.adParamOutput
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
					Me.QuerySource, SQL.ToString.Substring(0, SQL.Length - 1), ParameterList.ToString.Substring(0, ParameterList.Length - 1), "?")
			

			Return cmd
	
		End Function	

		''' <summary>
		''' The same parameter set as the insert, including ID_acsuf. The base GetSQLUpdate turns it
		''' into the UPDATE text.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

			Dim cmd As Command = New CommandClass
		
			cmd.CommandType = CommandTypeEnum.adCmdText

			'Cria Parametros
			Me.CreateParameters(cmd)

			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

			Return cmd
	
	    
		End Function	

		''' <summary>
		''' Binds only the two key columns, prefixes their declaration text, and deletes by the
		''' predicate from GetWherePrimaryKey, so a single key pair is removed.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

			Dim SQL As New StringBuilder
			Dim cmd As Command = New CommandClass

			cmd.CommandType = CommandTypeEnum.adCmdText
			cmd.Parameters.Append(_AcordoCorporativoServicosUF.Parameters.CodServ_acsuf)
			cmd.Parameters.Append(_AcordoCorporativoServicosUF.Parameters.UF_acsuf)

			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

			Return cmd
	
		End Function	

		''' <summary>
		''' The order here is the binding order for INSERT placeholders. ID_acsuf must stay last to
		''' match the trailing "?" in GetInsertCommand, and any new column must also appear in that
		''' SQL.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd as Command)
					
			'Cria parametro
			cmd.Parameters.Append(_AcordoCorporativoServicosUF.Parameters.CodServ_acsuf)
			cmd.Parameters.Append(_AcordoCorporativoServicosUF.Parameters.UF_acsuf)
			cmd.Parameters.Append(_AcordoCorporativoServicosUF.Parameters.EmAcordo_acsuf)
			cmd.Parameters.Append(_AcordoCorporativoServicosUF.Parameters.Usr_acsuf)
			cmd.Parameters.Append(_AcordoCorporativoServicosUF.Parameters.Data_acsuf)
			cmd.Parameters.Append(_AcordoCorporativoServicosUF.Parameters.ID_acsuf)

    	End Sub	

		''' <summary>
		''' In VB, pk(1) declares an upper bound of 1, so the array holds two entries: the composite
		''' key CodServ_acsuf plus UF_acsuf. ID_acsuf is reported separately as the identity field.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			
			Dim pk(1) As String

			pk(0) = ColumnNames.CodServ_acsuf

			pk(1) = ColumnNames.UF_acsuf

			Return pk
	
		End Function	

		Protected Overrides Function GetIdentityField() As String
			
			Return ColumnNames.ID_acsuf
	
		End Function	

		''' <summary>
		''' Positions the cursor by zero-based index with clamping. For example, with 3 rows, Index
		''' 2 moves twice to the third row. Index 0 or a negative index stays on the first row.
		''' Index 3 or more makes 2 moves and ends on the last row.
		''' </summary>
		Public Sub Item(byval Index As Integer)
		
			Dim x as Integer

			' On an empty recordset RowCount is 0, so any Index of 0 or more takes this branch.
			' The loop from 0 to -2 then runs zero times, leaving only the Rewind.
			If Index >= Me.RowCount() Then
				Me.Rewind()

				For x = 0 To Me.RowCount()-2
					Me.MoveNext
				Next
				
			ElseIf Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()

				For x = 0 To Index-1
					Me.MoveNext
				Next
				
			End If	

		End Sub
	
		''' <summary>
		''' SetJoins runs only when the proxy is first created, so the Query receives the same proxy
		''' instance that later calls add joins to.
		''' </summary>
		Public ReadOnly Property Joins As JoinsProxy
			Get
				if _joins is nothing then
					_joins = new JoinsProxy

					MyBase.Query.SetJoins(_joins)
				End If
			    
				Return _joins
			End Get
		End Property

		''' <summary>
		''' The Try/Catch rethrows with a bare Throw, which keeps the original stack trace. The same
		''' pattern is used in every Info-based method below.
		''' </summary>
		Private Sub ValidaDados(objAcordoCorporativoServicosUFInfo As AcordoCorporativoServicosUFInfo)
            Try
                ValidaDadosNotNull(objAcordoCorporativoServicosUFInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

		Private Sub ValidaDELETE(CodServ_acsuf As String, UF_acsuf As String)
        End Sub

		''' <summary>
		''' Collects the name of each missing required value into one comma-terminated list and
		''' throws once. For example, a missing CodServ_acsuf and Data_acsuf give
		''' "CodServ_acsuf,Data_acsuf,". ID_acsuf and EmAcordo_acsuf are not checked.
		''' </summary>
		Private Sub ValidaDadosNotNull(objAcordoCorporativoServicosUFInfo As AcordoCorporativoServicosUFInfo)
            Dim temp As String = ""
            Try
				If objAcordoCorporativoServicosUFInfo.CodServ_acsuf Is Nothing Then
			        temp &= "CodServ_acsuf,"
			    End If
				If objAcordoCorporativoServicosUFInfo.UF_acsuf Is Nothing Then
			        temp &= "UF_acsuf,"
			    End If
				If objAcordoCorporativoServicosUFInfo.Usr_acsuf Is Nothing Then
			        temp &= "Usr_acsuf,"
			    End If
				' For the date, "missing" means equal to the date parsed from the midnight
				' literal, since a DateTime cannot be Nothing.
				If objAcordoCorporativoServicosUFInfo.Data_acsuf = CDate("#12:00:00 AM#") Then
			        temp &= "Data_acsuf,"
			    End If
                If temp <> "" Then
                    Throw New ExceptionValoresInvalidos("", temp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

		''' <summary>
		''' Upserts into the loaded recordset. If rows exist and FindByPrimaryKey finds the key, the
		''' assignments below overwrite that row; if the key is not found, or the recordset is
		''' empty, a new row is added first. ID_acsuf is never copied from the info object.
		''' </summary>
		Public Overloads Sub AddNew(objAcordoCorporativoServicosUFInfo As AcordoCorporativoServicosUFInfo)
            Try
                ValidaDados(objAcordoCorporativoServicosUFInfo)
                If Not Me.RowCount() = 0 Then
                    Me.FindByPrimaryKey(objAcordoCorporativoServicosUFInfo)
                    ' FindByPrimaryKey leaves the view at Eof when no row matches, which is the
                    ' only case that needs a new row when rows already exist.
                    If Me.DefaultView.Eof Then
                        MyBase.AddNew()
                    End If
                Else
                    MyBase.AddNew()
                End If
	    			Me.CodServ_acsuf = objAcordoCorporativoServicosUFInfo.CodServ_acsuf
					Me.UF_acsuf = objAcordoCorporativoServicosUFInfo.UF_acsuf
					Me.EmAcordo_acsuf = objAcordoCorporativoServicosUFInfo.EmAcordo_acsuf
					Me.Usr_acsuf = objAcordoCorporativoServicosUFInfo.Usr_acsuf
					Me.Data_acsuf = objAcordoCorporativoServicosUFInfo.Data_acsuf
            Catch ex As Exception
                Throw
            End Try
        End Sub

		''' <summary>
		''' Validates, then runs the base insert with the info object. The value returned is the
		''' ID_acsuf read from that same object afterwards, so any identity value it carries comes
		''' from the base call.
		''' </summary>
		Public Function Insert(objAcordoCorporativoServicosUFInfo As AcordoCorporativoServicosUFInfo) As Integer
            Try
                ValidaDados(objAcordoCorporativoServicosUFInfo)
                MyBase.Insert(objAcordoCorporativoServicosUFInfo)
				return objAcordoCorporativoServicosUFInfo.ID_acsuf
            Catch ex As Exception
                Throw
            End Try
        End Function

		Public Sub Alter(objAcordoCorporativoServicosUFInfo As AcordoCorporativoServicosUFInfo)
            Try
                ValidaDados(objAcordoCorporativoServicosUFInfo)
                MyBase.Alter(objAcordoCorporativoServicosUFInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub
		
		''' <summary>
		''' Builds an info object with only the two key fields set and hands it to the Info
		''' overload, which is all that delete needs.
		''' </summary>
		Public Sub Delete(CodServ_acsuf As String, UF_acsuf As String)
			Try
				ValidaDELETE(CodServ_acsuf, UF_acsuf)
				Dim objAcordoCorporativoServicosUFInfo as AcordoCorporativoServicosUFInfo = new AcordoCorporativoServicosUFInfo
				objAcordoCorporativoServicosUFInfo.CodServ_acsuf = CodServ_acsuf
				objAcordoCorporativoServicosUFInfo.UF_acsuf = UF_acsuf
                Delete(objAcordoCorporativoServicosUFInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

		''' <summary>
		''' Deletes the row from the database first, then removes the matching row from the loaded
		''' recordset so the two do not disagree.
		''' </summary>
		Public Sub Delete(objAcordoCorporativoServicosUFInfo As AcordoCorporativoServicosUFInfo)
			Dim objAcordoCorporativoServicosUF As AcordoCorporativoServicosUF = New AcordoCorporativoServicosUF()
            Try
                ValidaDELETE(objAcordoCorporativoServicosUFInfo.CodServ_acsuf, objAcordoCorporativoServicosUFInfo.UF_acsuf)
                MyBase.Delete(objAcordoCorporativoServicosUFInfo)
                If Not Me.RowCount() = 0 Then
                    ' FindByPrimaryKey moves the cursor and may change the filter. The position
                    ' and filter are therefore saved here and restored after the local delete,
                    ' leaving the caller's view where it was.
                    Me.ArmazenarPosicaoEFiltro()
                    Dim temp as AcordoCorporativoServicosUFInfo = New AcordoCorporativoServicosUFInfo()
                    temp.CodServ_acsuf = objAcordoCorporativoServicosUFInfo.CodServ_acsuf
					temp.UF_acsuf = objAcordoCorporativoServicosUFInfo.UF_acsuf
                    Me.FindByPrimaryKey(temp)
                    If Not Me.DefaultView.Eof Then
                        ' Removing only the current row and then accepting the change drops it
                        ' from the recordset without queuing another database delete.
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
		''' Copies each column of the current row into a new AcordoCorporativoServicosUFInfo, the
		''' reverse of the assignments in AddNew, with ID_acsuf included here.
		''' </summary>
		Public Function GetInfoData() As AcordoCorporativoServicosUFInfo
            Dim objAcordoCorporativoServicosUFInfo as New AcordoCorporativoServicosUFInfo
            ' Eof or Bof means there is no current row, as in an empty recordset. In that case
            ' every field of the returned object keeps its default value.
            If Not (Me.DefaultView.Eof OrElse Me.DefaultView.Bof) Then
				objAcordoCorporativoServicosUFInfo.ID_acsuf =  Me.ID_acsuf
				objAcordoCorporativoServicosUFInfo.CodServ_acsuf =  Me.CodServ_acsuf
				objAcordoCorporativoServicosUFInfo.UF_acsuf =  Me.UF_acsuf
				objAcordoCorporativoServicosUFInfo.EmAcordo_acsuf =  Me.EmAcordo_acsuf
				objAcordoCorporativoServicosUFInfo.Usr_acsuf =  Me.Usr_acsuf
				objAcordoCorporativoServicosUFInfo.Data_acsuf =  Me.Data_acsuf
            End If
            Return objAcordoCorporativoServicosUFInfo
        End Function
   
End Class
	
