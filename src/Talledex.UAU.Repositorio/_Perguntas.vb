' Maps the Perguntas table onto a recordset-backed entity that can load rows, read and write typed
' column values, and build the INSERT, UPDATE and DELETE commands that SqlClientEntity runs. Typed
' properties hand a MyFields slot and a column name to the base accessors, and string-typed twins
' map the empty string to a database NULL. The Where, Aggregate and Joins builders register
' conditions on the entity's shared Query object, so what they add stays in effect for later loads
' until their reset methods flush it. The PerguntasInfo methods validate the required columns
' first, then call the base operations, and keep the local recordset in step with the database on
' add and delete.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
''' <summary>
''' Holds the table-specific plumbing; QuerySource, set in the constructor, is the table name that
''' every generated SQL string and join condition uses.
''' </summary>
Public MustInherit Class _Perguntas
	Inherits SqlClientEntity

	''' <summary>
	''' One private slot per column, always passed to MyBase.GetField together with the matching
	''' column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' QuerySource has to be set here because LoadAll, LoadByPrimaryKey, the command builders and
	''' the Where tear-offs all read it.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "Perguntas"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	''' <summary>
	''' Reads every column of every row in the table with a plain SELECT that has no parameters and
	''' no filter.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

	End Function

	Public Overridable Function LoadByPrimaryKey(Num_Perg As Int16) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		parametros.Add(Parameters.Num_Perg, Num_Perg)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		
		' wherePrimaryKey is still empty when it is concatenated here, so this line ends with
		' "WHERE ".
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = Me.GetWherePrimaryKey()
		
		
		' The key condition from GetWherePrimaryKey reaches the SQL only through this
		' concatenation, and the dictionary carries the value bound to it.
		Return MyBase.LoadFromSql(sql + wherePrimaryKey, parametros)

	End Function


	Private _ColumnNames As PerguntasColumnNames
	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance on every
	''' later call, for callers that need names as properties rather than constants.
	''' </summary>
	Public Function ColumnNamesCOM() As PerguntasColumnNames
		If Me._ColumnNames Is Nothing Then
			Me._ColumnNames = New PerguntasColumnNames()
		End If
		Return Me._ColumnNames
	End Function

#Region "Properties Public"
	''' <summary>
	''' Each typed property reads and writes the current row of the recordset through the base
	''' Get/Set helper for its type, located by both the MyFields slot and the column name.
	''' </summary>
	Public Overridable Property Num_Perg As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Num_Perg, ColumnNames.Num_Perg))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Num_Perg, ColumnNames.Num_Perg), Value)
		End Set
	End Property

	Public Overridable Property Descr_Perg As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_Perg, ColumnNames.Descr_Perg))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Descr_Perg, ColumnNames.Descr_Perg), Value)
		End Set
	End Property

	Public Overridable Property TipoResp_Perg As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.TipoResp_Perg, ColumnNames.TipoResp_Perg))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.TipoResp_Perg, ColumnNames.TipoResp_Perg), Value)
		End Set
	End Property

	Public Overridable Property DataCad_Perg As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Perg, ColumnNames.DataCad_Perg))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Perg, ColumnNames.DataCad_Perg), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_Perg As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Perg, ColumnNames.UsrCad_Perg))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_Perg, ColumnNames.UsrCad_Perg), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_Perg As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Perg, ColumnNames.DataAlt_Perg))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Perg, ColumnNames.DataAlt_Perg), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_Perg As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Perg, ColumnNames.UsrAlt_Perg))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Perg, ColumnNames.UsrAlt_Perg), Value)
		End Set
	End Property


#End Region

#Region "String Properties"

	''' <summary>
	''' The s_ properties give a text view of the same columns: a NULL column reads as String.Empty,
	''' and assigning String.Empty stores NULL, so an empty string cannot be stored as a real value
	''' through them.
	''' </summary>
	Public Overridable Property s_Num_Perg As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Num_Perg) Then
				Return System.String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_Perg, ColumnNames.Num_Perg))
			End If
		End Get
		Set(ByVal Value As System.String)
			' Any non-empty text is converted by the base SetXAsString helper and then routed
			' through the typed property, so it follows the same write path as a direct
			' assignment.
			If System.String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_Perg)
			Else
				Me.Num_Perg = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_Perg As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Descr_Perg) Then
				Return System.String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_Perg, ColumnNames.Descr_Perg))
			End If
		End Get
		Set(ByVal Value As System.String)
			If System.String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Descr_Perg)
			Else
				Me.Descr_Perg = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoResp_Perg As System.String
		Get
			If Me.IsColumnNull(ColumnNames.TipoResp_Perg) Then
				Return System.String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoResp_Perg, ColumnNames.TipoResp_Perg))
			End If
		End Get
		Set(ByVal Value As System.String)
			If System.String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoResp_Perg)
			Else
				Me.TipoResp_Perg = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_Perg As System.String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_Perg) Then
				Return System.String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Perg, ColumnNames.DataCad_Perg))
			End If
		End Get
		Set(ByVal Value As System.String)
			If System.String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_Perg)
			Else
				Me.DataCad_Perg = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_Perg As System.String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_Perg) Then
				Return System.String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Perg, ColumnNames.UsrCad_Perg))
			End If
		End Get
		Set(ByVal Value As System.String)
			If System.String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_Perg)
			Else
				Me.UsrCad_Perg = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_Perg As System.String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_Perg) Then
				Return System.String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Perg, ColumnNames.DataAlt_Perg))
			End If
		End Get
		Set(ByVal Value As System.String)
			If System.String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAlt_Perg)
			Else
				Me.DataAlt_Perg = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_Perg As System.String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_Perg) Then
				Return System.String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Perg, ColumnNames.UsrAlt_Perg))
			End If
		End Get
		Set(ByVal Value As System.String)
			If System.String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_Perg)
			Else
				Me.UsrAlt_Perg = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the entity's Query, with one cached WhereParameter per column.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and reused afterwards, so all cached properties below share one
		''' tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Each property here builds a new WhereParameter and registers it with the Query on every
		''' access, so reading the same property twice adds two conditions on that column.
		''' </summary>
		<ComVisible(false)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_Perg() As WhereParameter
				Get
					' The parameter is tied to the entity's QuerySource, which is the Perguntas
					' table name, so its condition applies to this table even when joins are
					' present.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Perg, Parameters.Num_Perg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_Perg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_Perg, Parameters.Descr_Perg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoResp_Perg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoResp_Perg, Parameters.TipoResp_Perg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Perg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Perg, Parameters.DataCad_Perg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Perg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Perg, Parameters.UsrCad_Perg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Perg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Perg, Parameters.DataAlt_Perg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Perg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Perg, Parameters.UsrAlt_Perg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Only the first read calls the tear-off, so repeated use of Where.Num_Perg changes one
		''' registered condition instead of adding more; use TearOff directly for a second condition
		''' on the same column.
		''' </summary>
		Public ReadOnly Property Num_Perg() As WhereParameter 
			Get
				If _Num_Perg_W Is Nothing Then
					_Num_Perg_W = TearOff.Num_Perg
				End If
				Return _Num_Perg_W
			End Get
		End Property

		Public ReadOnly Property Descr_Perg() As WhereParameter 
			Get
				If _Descr_Perg_W Is Nothing Then
					_Descr_Perg_W = TearOff.Descr_Perg
				End If
				Return _Descr_Perg_W
			End Get
		End Property

		Public ReadOnly Property TipoResp_Perg() As WhereParameter 
			Get
				If _TipoResp_Perg_W Is Nothing Then
					_TipoResp_Perg_W = TearOff.TipoResp_Perg
				End If
				Return _TipoResp_Perg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Perg() As WhereParameter 
			Get
				If _DataCad_Perg_W Is Nothing Then
					_DataCad_Perg_W = TearOff.DataCad_Perg
				End If
				Return _DataCad_Perg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Perg() As WhereParameter 
			Get
				If _UsrCad_Perg_W Is Nothing Then
					_UsrCad_Perg_W = TearOff.UsrCad_Perg
				End If
				Return _UsrCad_Perg_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Perg() As WhereParameter 
			Get
				If _DataAlt_Perg_W Is Nothing Then
					_DataAlt_Perg_W = TearOff.DataAlt_Perg
				End If
				Return _DataAlt_Perg_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Perg() As WhereParameter 
			Get
				If _UsrAlt_Perg_W Is Nothing Then
					_UsrAlt_Perg_W = TearOff.UsrAlt_Perg
				End If
				Return _UsrAlt_Perg_W
			End Get
		End Property

		''' <summary>
		''' The caches stay in step with the Query's parameter list only as long as WhereClauseReset
		''' clears the two together.
		''' </summary>
		Private _Num_Perg_W As WhereParameter = Nothing
		Private _Descr_Perg_W As WhereParameter = Nothing
		Private _TipoResp_Perg_W As WhereParameter = Nothing
		Private _DataCad_Perg_W As WhereParameter = Nothing
		Private _UsrCad_Perg_W As WhereParameter = Nothing
		Private _DataAlt_Perg_W As WhereParameter = Nothing
		Private _UsrAlt_Perg_W As WhereParameter = Nothing

		''' <summary>
		''' Clears all seven cached references and flushes the Query. If the caches were kept, later
		''' reads would return parameters that are no longer registered, and their values would
		''' silently drop out of the query.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._Num_Perg_W = nothing
			Me._Descr_Perg_W = nothing
			Me._TipoResp_Perg_W = nothing
			Me._DataCad_Perg_W = nothing
			Me._DataAlt_Perg_W = nothing
			Me._UsrAlt_Perg_W = nothing
			Me._UsrCad_Perg_W = nothing
				' Flushing removes every where parameter from the Query, including ones added
				' straight through TearOff.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created once per entity and reused, so the cached parameters inside it last until
	''' WhereClauseReset.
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
	''' Mirrors WhereClause for aggregate parameters: the tear-off registers a new one on each
	''' access, and the outer properties cache the first one per column.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(false)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' Built from the column name and its ADO parameter and added to the Query's aggregate list
		''' with no table argument, unlike the where tear-offs.
		''' </summary>
		Public ReadOnly Property Num_Perg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Perg, Parameters.Num_Perg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_Perg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_Perg, Parameters.Descr_Perg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoResp_Perg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoResp_Perg, Parameters.TipoResp_Perg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Perg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Perg, Parameters.DataCad_Perg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Perg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Perg, Parameters.UsrCad_Perg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_Perg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Perg, Parameters.DataAlt_Perg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Perg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Perg, Parameters.UsrAlt_Perg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached so that repeated reads refer to one registered aggregate instead of piling up new
		''' ones.
		''' </summary>
		Public ReadOnly Property Num_Perg() As AggregateParameter 
			Get
				If _Num_Perg_W Is Nothing Then
					_Num_Perg_W = TearOff.Num_Perg
				End If
				Return _Num_Perg_W
			End Get
		End Property

		Public ReadOnly Property Descr_Perg() As AggregateParameter 
			Get
				If _Descr_Perg_W Is Nothing Then
					_Descr_Perg_W = TearOff.Descr_Perg
				End If
				Return _Descr_Perg_W
			End Get
		End Property

		Public ReadOnly Property TipoResp_Perg() As AggregateParameter 
			Get
				If _TipoResp_Perg_W Is Nothing Then
					_TipoResp_Perg_W = TearOff.TipoResp_Perg
				End If
				Return _TipoResp_Perg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Perg() As AggregateParameter 
			Get
				If _DataCad_Perg_W Is Nothing Then
					_DataCad_Perg_W = TearOff.DataCad_Perg
				End If
				Return _DataCad_Perg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Perg() As AggregateParameter 
			Get
				If _UsrCad_Perg_W Is Nothing Then
					_UsrCad_Perg_W = TearOff.UsrCad_Perg
				End If
				Return _UsrCad_Perg_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Perg() As AggregateParameter 
			Get
				If _DataAlt_Perg_W Is Nothing Then
					_DataAlt_Perg_W = TearOff.DataAlt_Perg
				End If
				Return _DataAlt_Perg_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Perg() As AggregateParameter 
			Get
				If _UsrAlt_Perg_W Is Nothing Then
					_UsrAlt_Perg_W = TearOff.UsrAlt_Perg
				End If
				Return _UsrAlt_Perg_W
			End Get
		End Property

		Private _Num_Perg_W As AggregateParameter = Nothing
		Private _Descr_Perg_W As AggregateParameter = Nothing
		Private _TipoResp_Perg_W As AggregateParameter = Nothing
		Private _DataCad_Perg_W As AggregateParameter = Nothing
		Private _UsrCad_Perg_W As AggregateParameter = Nothing
		Private _DataAlt_Perg_W As AggregateParameter = Nothing
		Private _UsrAlt_Perg_W As AggregateParameter = Nothing

		''' <summary>
		''' The caches are cleared together with FlushAggregateParameters for the same reason as in
		''' WhereClauseReset, so the two lists cannot drift apart.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Num_Perg_W = Nothing
		Me._Descr_Perg_W = Nothing
		Me._TipoResp_Perg_W = Nothing
		Me._DataCad_Perg_W = Nothing
		Me._DataAlt_Perg_W = Nothing
		Me._UsrAlt_Perg_W = Nothing
		Me._UsrCad_Perg_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created once per entity and reused, like Where.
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
	''' The column list and the value placeholders both come from the parameters that
	''' CreateParameters appends, so the order of the "?" markers matches the order of the parameter
	''' values.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()

		Dim strColms As New Text.StringBuilder()
		Dim strValues As New Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim i as Parameter
		' Each parameter adds "[Name]," and "?," with the "@" stripped. With seven parameters the
		' values part is "?,?,?,?,?,?,?," and ToString(0, Length - 1) drops the trailing comma; an
		' empty parameter list would make that length -1.
		For Each i In cmd.Parameters
			strColms.Append("[")
			strColms.Append(i.Name.Replace("@", ""))
			strColms.Append("],")
			strValues.Append("?,")
		Next

		'Insert
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColms.ToString(0, strColms.Length - 1), strValues.ToString(0, strValues.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same parameter set as the insert command; the SET and WHERE text comes from the
	''' base GetSQLUpdate, which reads the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim sbParametros As Text.StringBuilder = New Text.StringBuilder()

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_Perg)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' The order here sets the column order of the INSERT and the order of its positional
	''' placeholders, so adding or moving a column here moves both together.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)

		cmd.Parameters.Append(Parameters.Num_Perg)
		cmd.Parameters.Append(Parameters.Descr_Perg)
		cmd.Parameters.Append(Parameters.TipoResp_Perg)
		cmd.Parameters.Append(Parameters.DataCad_Perg)
		cmd.Parameters.Append(Parameters.UsrCad_Perg)
		cmd.Parameters.Append(Parameters.DataAlt_Perg)
		cmd.Parameters.Append(Parameters.UsrAlt_Perg)
	End Sub

	''' <summary>
	''' The array bound in VB is the upper index, so pks(0) holds exactly one element: the
	''' single-column key Num_Perg.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim pks(0) As String

				pks(0) = ColumnNames.Num_Perg
		Return pks
	End Function

	'Rode determinada posição do recordset
	Public Sub Item(ByVal Index As Integer)
		' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For
		' Index 3 it calls MoveNext three times and lands on the fourth row. With RowCount 0 and
		' Index 0 the first branch rewinds, and its loop from 0 to -2 never runs.
		Dim i As Integer
	
		' Any Index at or past RowCount moves RowCount - 1 steps from the start, which leaves
		' the cursor on the last row.
		If Index >= Me.RowCount Then
			Me.Rewind()
	
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
	
			Exit Sub
		End If
		
		' A zero or negative Index leaves the cursor on the first row.
		If Index <= 0 Then 
			Me.Rewind()
			Exit Sub
		End If

		Me.Rewind()
	
		' Stepping from the first row each time makes the cost grow with Index, whatever the
		' current position is.
		For i = 0 To Index - 1
			Me.MoveNext()
		Next
	End Sub 

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The first read creates the proxy and registers it with the Query once; later reads return
	''' the same registered instance.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get

			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

'Métodos Incluidos
	Public Overloads Sub AddNew(objPerguntasInfo As PerguntasInfo)
'--------------------------------------------------------
'Adiciona um novo registro à table Perguntas
'Parâmetros: Me, Num_Perg, Descr_Perg, TipoResp_Perg, DataCad_Perg, UsrCad_Perg, DataAlt_Perg, UsrAlt_Perg
'--------------------------------------------------------

	try
		' Required columns are checked before the recordset is touched, so a failed check leaves
		' the current row unchanged.
		ValidaDados(objPerguntasInfo)

		' When rows are loaded, the row with the same key is looked for first. If it is found, the
		' cursor stays on it and the assignments below overwrite it rather than appending a
		' duplicate key.
		If Me.RowCount <> 0 Then
			Me.FindByPrimaryKey(objPerguntasInfo)

			' EOF after the search means that no loaded row has this key, so a new row is
			' appended.
			If CType(Me.DefaultView, RecordsetClass).EOF Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If

		' Key, description, creation date and creation user are copied as they are; these are the
		' columns ValidaDadosNotNull checks for.
		Me.Num_Perg = objPerguntasInfo.Num_Perg
		Me.Descr_Perg = objPerguntasInfo.Descr_Perg

		' Each optional column is checked for NULL on the source object and stored as NULL here,
		' rather than copying the type's default value.
		If objPerguntasInfo.IsColumnNull(objPerguntasInfo.ColumnNames().TipoResp_Perg) then
			Me.SetColumnNull(objPerguntasInfo.ColumnNames().TipoResp_Perg)
		Else
			Me.TipoResp_Perg = objPerguntasInfo.TipoResp_Perg
		End If

		Me.DataCad_Perg = objPerguntasInfo.DataCad_Perg
		Me.UsrCad_Perg = objPerguntasInfo.UsrCad_Perg

		If objPerguntasInfo.IsColumnNull(objPerguntasInfo.ColumnNames().DataAlt_Perg) then
			Me.SetColumnNull(objPerguntasInfo.ColumnNames().DataAlt_Perg)
		Else
			Me.DataAlt_Perg = objPerguntasInfo.DataAlt_Perg
		End If

		If objPerguntasInfo.IsColumnNull(objPerguntasInfo.ColumnNames().UsrAlt_Perg) then
			Me.SetColumnNull(objPerguntasInfo.ColumnNames().UsrAlt_Perg)
		Else
			Me.UsrAlt_Perg = objPerguntasInfo.UsrAlt_Perg
		End If


	catch ex as Exception
		Throw
	End Try

End Sub

	''' <summary>
	''' Validates the required columns and then hands the object to the base Insert, which builds
	''' its command from GetInsertCommand.
	''' </summary>
	Sub Insert(objPerguntasInfo As PerguntasInfo)
'--------------------------------------------------------
'Insere um novo registro à table Perguntas
'Parâmetros: Me, Num_Perg, Descr_Perg, TipoResp_Perg, DataCad_Perg, UsrCad_Perg, DataAlt_Perg, UsrAlt_Perg
'--------------------------------------------------------

		Try
			' Catch ex / Throw rethrows the original exception unchanged, so callers see failures
			' from validation or the base call as they were raised.
			ValidaDados(objPerguntasInfo)
			MyBase.Insert(objPerguntasInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validation first, then the base Alter, which uses GetUpdateCommand.
	''' </summary>
	Public Sub Alter(objPerguntasInfo As PerguntasInfo)
'--------------------------------------------------------
'Altera um novo registro na table Perguntas
'Parâmetros: Me, Num_Perg, Descr_Perg, TipoResp_Perg, DataCad_Perg, UsrCad_Perg, DataAlt_Perg, UsrAlt_Perg
'--------------------------------------------------------
		Try
			ValidaDados(objPerguntasInfo)
			MyBase.Alter(objPerguntasInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds a PerguntasInfo that holds only the key and delegates to the overload that takes an
	''' object, so both paths delete through one routine.
	''' </summary>
	Public Sub Delete(Num_Perg As Int16)
'--------------------------------------------------------
'Apaga um registro na tabela Perguntas
'Parâmetros: Me, Num_Perg
'--------------------------------------------------------

	Try
		ValidaDELETE(Num_Perg)

		Dim objPerguntasInfo As New PerguntasInfo()

		objPerguntasInfo.Num_Perg = Num_Perg

		' Only Num_Perg is set on the object, which is enough because the delete command binds
		' only the key parameter.
		Call Delete( objPerguntasInfo )
	Catch ex as Exception
		Throw
	End Try

	End Sub
	''' <summary>
	''' Deletes the row in the database through the base Delete, then removes the same key from the
	''' loaded recordset so that the in-memory rows match.
	''' </summary>
	Public Sub Delete(objPerguntasInfo As PerguntasInfo)
	Dim objXAPerguntasInfo As Perguntas = New Talledex.UAU.Repositorio.Perguntas()
'--------------------------------------------------------
'Apaga um registro na tabela Perguntas
'Parâmetros: Me, Num_Perg
'--------------------------------------------------------

	Try
		ValidaDELETE(objPerguntasInfo.Num_Perg)

		' The database delete runs first; if it throws, the local recordset is left unchanged.
		MyBase.Delete(objPerguntasInfo)

		Dim objXamPerguntasInfo As PerguntasInfo
		
		' With no rows loaded there is nothing local to remove, so only the database delete
		' happens.
		If Me.RowCount <> 0 Then
			' FindByPrimaryKey moves the cursor and may change the filter, so the caller's
			' position and filter are saved first and restored after the local delete.
			Me.ArmazenarPosicaoEFiltro()
			
			objXamPerguntasInfo = New PerguntasInfo()
			objXamPerguntasInfo.Num_Perg = objPerguntasInfo.Num_Perg
			Me.FindByPrimaryKey(objXamPerguntasInfo)
			
			' The local row is deleted only if the key was found, and the change is accepted right
			' away for just that row.
			If Not CType(Me.DefaultView, RecordsetClass).EOF Then
				CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If
			
			' Restores what was saved before the search, so the caller's cursor and filter come
			' back after the removal.
			Me.RestaurarPosicaoFiltro()
		End If
	Catch ex as Exception
		Throw
	End Try

End Sub

	''' <summary>
	''' Copies the current row into a new PerguntasInfo. When the cursor is at BOF or EOF, the empty
	''' object is returned as it was created, with no columns set.
	''' </summary>
	Public function GetInfoData() As PerguntasInfo
'--------------------------------------------------------
'Preenche um registro com os dados da table Perguntas
'Parâmetros: Me, Num_Perg, Descr_Perg, TipoResp_Perg, DataCad_Perg, UsrCad_Perg, DataAlt_Perg, UsrAlt_Perg
'--------------------------------------------------------
	Dim objPerguntasInfo As PerguntasInfo

	objPerguntasInfo = New PerguntasInfo()
	' Se não há dados válidos
	If CType(Me.DefaultView, RecordsetClass).EOF Or CType(Me.DefaultView, RecordsetClass).BOF Then
	Else
		objPerguntasInfo.Num_Perg = Me.Num_Perg
		objPerguntasInfo.Descr_Perg = Me.Descr_Perg
		' Optional columns are copied only when they are non-NULL, so a NULL column leaves the
		' PerguntasInfo property at its own default value.
		If Not Me.IsColumnNull("TipoResp_Perg") Then
			objPerguntasInfo.TipoResp_Perg = Me.TipoResp_Perg
		End If

		objPerguntasInfo.DataCad_Perg = Me.DataCad_Perg
		objPerguntasInfo.UsrCad_Perg = Me.UsrCad_Perg

		If Not Me.IsColumnNull("DataAlt_Perg") Then
			objPerguntasInfo.DataAlt_Perg = Me.DataAlt_Perg
		End If

		If Not Me.IsColumnNull("UsrAlt_Perg") Then
			objPerguntasInfo.UsrAlt_Perg = Me.UsrAlt_Perg
		End If

	End If
	' Assigning to the function name sets the return value; this happens in both branches.
	GetInfoData = objPerguntasInfo
End Function


	''' <summary>
	''' The only validation applied before add, insert and alter is the required-column check.
	''' </summary>
	Private Sub ValidaDados ( objPerguntasInfo As PerguntasInfo)
		Try
			ValidaDadosNotNull(objPerguntasInfo)
			Exit Sub
			
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_Perg As Int16)
		Exit Sub
	End Sub

	'Valida se os campos que não aceitam NULL estão preenchidos
	Private Sub ValidaDadosNotNull(ByVal objPerguntasInfo As PerguntasInfo)
		' Collects the names of every missing required column before throwing, so one exception
		' reports all of them; for example, a missing description and a missing creation user give
		' "Descr_Perg,UsrCad_Perg," with the trailing comma.
		Dim strMsg As String
		strMsg = ""
		Try

				' Only Descr_Perg, DataCad_Perg and UsrCad_Perg are checked; the other columns may
				' be NULL, which matches the NULL handling in AddNew and GetInfoData.
				If objPerguntasInfo.Descr_Perg	Is Nothing Then strMsg += "Descr_Perg," 
				If objPerguntasInfo.DataCad_Perg	= "#12:00:00 AM#" Then strMsg += "DataCad_Perg," 
				If objPerguntasInfo.UsrCad_Perg	Is Nothing Then strMsg += "UsrCad_Perg," 
			' An empty message means that every check passed, and the method returns without
			' throwing.
			If strMsg	<> "" Then Throw (New ExceptionValoresInvalidos( "", strMsg ) )
			Exit Sub 
		
		Catch ex As Exception
			Throw
		End Try
	End Sub

#Region "Parâmetros do banco"

	''' <summary>
	''' Factory properties for the ADO parameters of each column; the "@" names become column names
	''' once GetInsertCommand and AddJoinCondition strip the prefix.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
		''' <summary>
		''' Every access calls CriaADODBAParameter again, so each command that appends these
		''' parameters gets the result of a separate call.
		''' </summary>
		Public shared ReadOnly Property Num_Perg As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@Num_Perg", SqlDbType.SmallInt, 0 )
			End Get	
		End Property 
		Public shared ReadOnly Property Descr_Perg As UAUADODB.Parameter 
			Get
				' The sizes follow the column types: 500 for the description, 8 for the user
				' columns, and 0 for the fixed-size smallint and datetime columns.
				Return UAUADODBUtil.CriaADODBAParameter( "@Descr_Perg", SqlDbType.VarChar, 500 )
			End Get	
		End Property 
		Public shared ReadOnly Property TipoResp_Perg As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@TipoResp_Perg", SqlDbType.SmallInt, 0 )
			End Get	
		End Property 
		Public shared ReadOnly Property DataCad_Perg As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@DataCad_Perg", SqlDbType.DateTime, 0 )
			End Get	
		End Property 
		Public shared ReadOnly Property UsrCad_Perg As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@UsrCad_Perg", SqlDbType.VarChar, 8 )
			End Get	
		End Property 
		Public shared ReadOnly Property DataAlt_Perg As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@DataAlt_Perg", SqlDbType.DateTime, 0 )
			End Get	
		End Property 
		Public shared ReadOnly Property UsrAlt_Perg As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@UsrAlt_Perg", SqlDbType.VarChar, 8 )
			End Get	
		End Property 

	End Class

#End Region

#Region "ColumnNames"
	''' <summary>
	''' Compile-time constants for code inside .NET; this class is hidden from COM.
	''' </summary>
	<ComVisible (False )>
	Public class ColumnNames

		Public Const Num_Perg As String = "Num_Perg"
		Public Const Descr_Perg As String = "Descr_Perg"
		Public Const TipoResp_Perg As String = "TipoResp_Perg"
		Public Const DataCad_Perg As String = "DataCad_Perg"
		Public Const UsrCad_Perg As String = "UsrCad_Perg"
		Public Const DataAlt_Perg As String = "DataAlt_Perg"
		Public Const UsrAlt_Perg As String = "UsrAlt_Perg"

	End Class

	''' <summary>
	''' Gives COM callers the same column names as the ColumnNames constants, through instance
	''' properties on a COM-exposed class.
	''' </summary>
	<ComClass()>
	Public Class PerguntasColumnNames

		Public ReadOnly Property Num_Perg As System.String 
			Get
				return "Num_Perg"
			End Get
		End Property

		Public ReadOnly Property Descr_Perg As System.String 
			Get
				return "Descr_Perg"
			End Get
		End Property

		Public ReadOnly Property TipoResp_Perg As System.String 
			Get
				return "TipoResp_Perg"
			End Get
		End Property

		Public ReadOnly Property DataCad_Perg As System.String 
			Get
				return "DataCad_Perg"
			End Get
		End Property

		Public ReadOnly Property UsrCad_Perg As System.String 
			Get
				return "UsrCad_Perg"
			End Get
		End Property

		Public ReadOnly Property DataAlt_Perg As System.String 
			Get
				return "DataAlt_Perg"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Perg As System.String 
			Get
				return "UsrAlt_Perg"
			End Get
		End Property
	End Class
#End Region	

	''' <summary>
	''' Holds one Field reference per column, for the property accessors to pass to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Num_Perg As UAUADODB.Field
		Public Property Descr_Perg As UAUADODB.Field
		Public Property TipoResp_Perg As UAUADODB.Field
		Public Property DataCad_Perg As UAUADODB.Field
		Public Property UsrCad_Perg As UAUADODB.Field
		Public Property DataAlt_Perg As UAUADODB.Field
		Public Property UsrAlt_Perg As UAUADODB.Field
	End Class

#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy and exposes per-column join conditions; the
	''' conditions live in the JoinParameter, while this wrapper holds only caches.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		'tipo de referencia para a classe Perguntas
		Public Sub New(ByVal JParameter As JoinParameter)
			' Every JoinsProxy lookup builds a new wrapper around the same JoinParameter, so its
			' caches start empty, but the conditions already stored are still found by key.
			Me._joinparameter = JParameter
		End Sub
		''' <summary>
		''' Adds a column of the joined table to the result set, as opposed to the join conditions
		''' that link the tables.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the cached references together, so no cached property
		''' keeps returning a condition that was removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear ()
			Me._Num_Perg_J = Nothing
			Me._Descr_Perg_J = Nothing
			Me._TipoResp_Perg_J = Nothing
			Me._DataCad_Perg_J = Nothing
			Me._UsrCad_Perg_J = Nothing
			Me._DataAlt_Perg_J = Nothing
			Me._UsrAlt_Perg_J = Nothing
		End Sub

		#Region "TearOff's"
		''' <summary>
		''' Unlike the where tear-offs, each property here looks up the condition by column name and
		''' creates one only if none exists, so repeated reads never add duplicates.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Num_Perg() As JoinCondition
			Get
				Dim where As JoinCondition

				' The key is the bare column name, the same key that AddJoinCondition uses when
				' FromJoinClause is Nothing, so both paths can share one condition.
				If Me._clause.JoinConditions.ContainsKey("Num_Perg") Then
					where = Me._clause.JoinConditions("Num_Perg")															
				Else
					' New conditions compare for equality and carry "Perguntas" as their table,
					' unlike conditions built by AddJoinCondition, which pass Nothing there.
					where = new JoinCondition("Num_Perg", Parameters.Num_Perg, "", WhereParameter.Operand.Equal, False, Nothing, "Perguntas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_Perg() As JoinCondition
			Get
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey("Descr_Perg") Then
					where = Me._clause.JoinConditions("Descr_Perg")															
				Else
					where = new JoinCondition("Descr_Perg", Parameters.Descr_Perg, "", WhereParameter.Operand.Equal, False, Nothing, "Perguntas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property TipoResp_Perg() As JoinCondition
			Get
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey("TipoResp_Perg") Then
					where = Me._clause.JoinConditions("TipoResp_Perg")															
				Else
					where = new JoinCondition("TipoResp_Perg", Parameters.TipoResp_Perg, "", WhereParameter.Operand.Equal, False, Nothing, "Perguntas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Perg() As JoinCondition
			Get
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey("DataCad_Perg") Then
					where = Me._clause.JoinConditions("DataCad_Perg")															
				Else
					where = new JoinCondition("DataCad_Perg", Parameters.DataCad_Perg, "", WhereParameter.Operand.Equal, False, Nothing, "Perguntas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Perg() As JoinCondition
			Get
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey("UsrCad_Perg") Then
					where = Me._clause.JoinConditions("UsrCad_Perg")															
				Else
					where = new JoinCondition("UsrCad_Perg", Parameters.UsrCad_Perg, "", WhereParameter.Operand.Equal, False, Nothing, "Perguntas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_Perg() As JoinCondition
			Get
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey("DataAlt_Perg") Then
					where = Me._clause.JoinConditions("DataAlt_Perg")															
				Else
					where = new JoinCondition("DataAlt_Perg", Parameters.DataAlt_Perg, "", WhereParameter.Operand.Equal, False, Nothing, "Perguntas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Perg() As JoinCondition
			Get
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey("UsrAlt_Perg") Then
					where = Me._clause.JoinConditions("UsrAlt_Perg")															
				Else
					where = new JoinCondition("UsrAlt_Perg", Parameters.UsrAlt_Perg, "", WhereParameter.Operand.Equal, False, Nothing, "Perguntas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Links a column of this join to a column of another join, or to the base table when
		''' FromJoinClause is Nothing, and returns the condition stored under the resulting key.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim Key as String

			' Without a source clause the key is the bare column name. With one it is
			' "[alias].[column]"; for example, alias P and "@Num_Perg" give "[P].[Num_Perg]".
			If FromJoinClause Is Nothing then
				Key = ColumnParameter.Name.Replace("@", "")
			Else
				Key = "["+ FromJoinClause._joinparameter.JoinedAlias +"].[" +ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim item As JoinCondition

			' An existing condition under the same key is returned as it is, so the Operand of a
			' repeated call is ignored.
			if Me._joinparameter.JoinConditions.ContainsKey(Key) then
				Return Me._joinparameter.JoinConditions(Key)
			End if

			item = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)

			Me._joinparameter.AddJoinCondition(item)

			Return item
		End Function


		''' <summary>
		''' Built once per JoinClause around the same JoinParameter, so the tear-off and this
		''' wrapper see the same stored conditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read goes through the tear-off, which finds or creates the condition; later
		''' reads on this wrapper return the cached reference.
		''' </summary>
		Public ReadOnly Property Num_Perg() As JoinCondition 
			Get
				If _Num_Perg_J Is Nothing Then
					_Num_Perg_J = TearOff.Num_Perg
				End If
				Return _Num_Perg_J
			End Get
		End Property

		Public ReadOnly Property Descr_Perg() As JoinCondition 
			Get
				If _Descr_Perg_J Is Nothing Then
					_Descr_Perg_J = TearOff.Descr_Perg
				End If
				Return _Descr_Perg_J
			End Get
		End Property

		Public ReadOnly Property TipoResp_Perg() As JoinCondition 
			Get
				If _TipoResp_Perg_J Is Nothing Then
					_TipoResp_Perg_J = TearOff.TipoResp_Perg
				End If
				Return _TipoResp_Perg_J
			End Get
		End Property

		Public ReadOnly Property DataCad_Perg() As JoinCondition 
			Get
				If _DataCad_Perg_J Is Nothing Then
					_DataCad_Perg_J = TearOff.DataCad_Perg
				End If
				Return _DataCad_Perg_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_Perg() As JoinCondition 
			Get
				If _UsrCad_Perg_J Is Nothing Then
					_UsrCad_Perg_J = TearOff.UsrCad_Perg
				End If
				Return _UsrCad_Perg_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_Perg() As JoinCondition 
			Get
				If _DataAlt_Perg_J Is Nothing Then
					_DataAlt_Perg_J = TearOff.DataAlt_Perg
				End If
				Return _DataAlt_Perg_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Perg() As JoinCondition 
			Get
				If _UsrAlt_Perg_J Is Nothing Then
					_UsrAlt_Perg_J = TearOff.UsrAlt_Perg
				End If
				Return _UsrAlt_Perg_J
			End Get
		End Property


		''' <summary>
		''' These caches belong to this wrapper only; ClearJoinConditions resets them together with
		''' the stored conditions.
		''' </summary>
		Private _Num_Perg_J As JoinCondition = Nothing
		Private _Descr_Perg_J As JoinCondition = Nothing
		Private _TipoResp_Perg_J As JoinCondition = Nothing
		Private _DataCad_Perg_J As JoinCondition = Nothing
		Private _UsrCad_Perg_J As JoinCondition = Nothing
		Private _DataAlt_Perg_J As JoinCondition = Nothing
		Private _UsrAlt_Perg_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Join list registered with the Query through the Joins property, indexed by the joined
	''' table's alias.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter


		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter on every lookup, or Nothing
		''' when the alias is not in the list.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			get 
				' Checking Contains first means an unknown alias returns Nothing instead of
				' reaching MyBase.Item.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End get
		End Property		
	End Class
#End Region	

End Class
