' Maps the PendenTemp table, keyed by Cont_Pent plus QuemR_pent, onto an ADO recordset entity
' built on SqlClientEntity. The constructor sets QuerySource, and every piece of generated SQL,
' every Where registration and every join registration builds on that name. Typed properties read
' and write the current row through GetField, using the private fields holder together with the
' ColumnNames constants. The Where, Aggregate and Joins helpers lazily create parameter objects
' and register them on the shared MyBase.Query, which the base class uses for dynamic queries. The
' Info-based methods (AddNew, Insert, Alter, Delete) validate a PendenTempInfo before handing it
' to the base class or to the loaded recordset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

Public MustInherit Class _PendenTemp
	Inherits SqlClientEntity

	Public Sub New() 
		' Every SQL string and query registration in this class reads QuerySource, so this table
		' name must be set before any load, insert, update or delete runs.
		Me.QuerySource = "PendenTemp"
	End Sub

	''' <summary>
	''' Adds a blank row with no validation. The overload that takes a PendenTempInfo validates its
	''' input and can reuse an existing row instead.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing

		' No WHERE clause and no parameters, so every row of the table is loaded into the
		' recordset.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the single row matching both key columns. The parameters are added in the same order
	''' as GetPrimaryKeyFields, Cont_Pent then QuemR_pent.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Cont_Pent As Integer, QuemR_pent As String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim clausulaWhere As String = ""

		parametros.Add(_PendenTemp.Parameters.Cont_Pent, Cont_Pent)
		parametros.Add(_PendenTemp.Parameters.QuemR_pent, QuemR_pent)

		' The parameter declaration text goes in front of the SELECT, so the statement sent is the
		' declarations, then the SELECT, then the key predicate.
		Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' clausulaWhere is still empty here, so the text ends with "WHERE ". The key predicate
		' from GetWherePrimaryKey is appended only at the LoadFromSql call below.
		sqlAccess = sqlAccess & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + clausulaWhere

		clausulaWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlAccess + clausulaWhere, parametros, CommandTypeEnum.adCmdText)

	End Function

	#Region "Parameters"
	''' <summary>
	''' Factories for the ADO parameter of each column. Each getter calls CriaADODBAParameter again
	''' on every access rather than returning a stored object.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Cont_Pent() As UAUADODB.Parameter
			Get
				' Size 0 is passed for the fixed-width types (Int, DateTime, TinyInt). Only the
				' VarChar columns pass a length: 8 for QuemR_pent and 5000 for Desc_pent.
				Return UAUADODBUtil.CriaADODBAParameter("@Cont_Pent", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QuemR_pent() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QuemR_pent", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DtAviso_pent() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAviso_pent", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property HrAviso_pent() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@HrAviso_pent", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Desc_pent() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_pent", System.Data.SqlDbType.VarChar, 5000)
			End Get
		End Property

		Public Shared ReadOnly Property Status_pent() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_pent", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
	#End Region

	#Region "ColumnNames"
	''' <summary>
	''' These string constants are the column keys used by GetField, IsColumnNull, SetColumnNull and
	''' the Where, Aggregate and Join helpers. Renaming one changes which recordset field all of
	''' them touch.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Cont_Pent As String = "Cont_Pent"
		Public Const QuemR_pent As String = "QuemR_pent"
		Public Const DtAviso_pent As String = "DtAviso_pent"
		Public Const HrAviso_pent As String = "HrAviso_pent"
		Public Const Desc_pent As String = "Desc_pent"
		Public Const Status_pent As String = "Status_pent"

	End Class

	''' <summary>
	''' Exposes the same column names as instance properties so COM callers, which cannot read Const
	''' members, can still get them.
	''' </summary>
	<ComClass()> _
	Public Class PendenTempColumnNames

		Public ReadOnly Property Cont_Pent() As String
			Get
				Return "Cont_Pent"
			End Get
		End Property

		Public ReadOnly Property QuemR_pent() As String
			Get
				Return "QuemR_pent"
			End Get
		End Property

		Public ReadOnly Property DtAviso_pent() As String
			Get
				Return "DtAviso_pent"
			End Get
		End Property

		Public ReadOnly Property HrAviso_pent() As String
			Get
				Return "HrAviso_pent"
			End Get
		End Property

		Public ReadOnly Property Desc_pent() As String
			Get
				Return "Desc_pent"
			End Get
		End Property

		Public ReadOnly Property Status_pent() As String
			Get
				Return "Status_pent"
			End Get
		End Property

	End Class

	''' <summary>
	''' The Static local keeps one PendenTempColumnNames per entity instance. The first call creates
	''' it and later calls return the same object.
	''' </summary>
	Public Function ColumnNamesCOM() As PendenTempColumnNames
		Static columnNamesInstance As PendenTempColumnNames
		If columnNamesInstance Is Nothing Then
			columnNamesInstance = New PendenTempColumnNames()
		End If
		Return columnNamesInstance
	End Function

	#End Region

	#Region "Properties"
		''' <summary>
		''' Each typed property reads or writes the current row of the loaded recordset. It passes
		''' its slot in fields together with the column name to GetField, so the row must be
		''' positioned before these are used.
		''' </summary>
		Public Overridable Property Cont_Pent As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Cont_Pent, ColumnNames.Cont_Pent))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.Cont_Pent, ColumnNames.Cont_Pent), Value)
			End Set
		End Property

		Public Overridable Property QuemR_pent As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.QuemR_pent, ColumnNames.QuemR_pent))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.QuemR_pent, ColumnNames.QuemR_pent), Value)
			End Set
		End Property

		Public Overridable Property DtAviso_pent As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DtAviso_pent, ColumnNames.DtAviso_pent))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(fields.DtAviso_pent, ColumnNames.DtAviso_pent), Value)
			End Set
		End Property

		Public Overridable Property HrAviso_pent As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.HrAviso_pent, ColumnNames.HrAviso_pent))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(fields.HrAviso_pent, ColumnNames.HrAviso_pent), Value)
			End Set
		End Property

		Public Overridable Property Desc_pent As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Desc_pent, ColumnNames.Desc_pent))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.Desc_pent, ColumnNames.Desc_pent), Value)
			End Set
		End Property

		Public Overridable Property Status_pent As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Status_pent, ColumnNames.Status_pent))
			End Get
			Set
				MyBase.SetByte(MyBase.GetField(fields.Status_pent, ColumnNames.Status_pent), Value)
			End Set
		End Property

	#End Region

	#Region "String Properties"
		''' <summary>
		''' The s_ properties map a null column to String.Empty and back. Any non-empty text is
		''' converted by the matching SetXAsString helper and then stored through the typed
		''' property.
		''' </summary>
		Public Overridable Property s_Cont_Pent As String
			Get
				If Me.IsColumnNull(ColumnNames.Cont_Pent) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cont_Pent, ColumnNames.Cont_Pent))
				End If
			End Get
			Set
				' Assigning "" stores a database null rather than a zero or an empty value. For
				' example, s_Cont_Pent = "" nulls the column, while s_Cont_Pent = "5" sets
				' Cont_Pent to 5.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Cont_Pent)
				Else
					Me.Cont_Pent = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_QuemR_pent As String
			Get
				If Me.IsColumnNull(ColumnNames.QuemR_pent) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.QuemR_pent, ColumnNames.QuemR_pent))
				End If
			End Get
			Set
				' The string column follows the same rule, so an empty string can never be stored
				' through s_QuemR_pent; it always becomes a null.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.QuemR_pent)
				Else
					Me.QuemR_pent = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DtAviso_pent As String
			Get
				If Me.IsColumnNull(ColumnNames.DtAviso_pent) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAviso_pent, ColumnNames.DtAviso_pent))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DtAviso_pent)
				Else
					Me.DtAviso_pent = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_HrAviso_pent As String
			Get
				If Me.IsColumnNull(ColumnNames.HrAviso_pent) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.HrAviso_pent, ColumnNames.HrAviso_pent))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.HrAviso_pent)
				Else
					Me.HrAviso_pent = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Desc_pent As String
			Get
				If Me.IsColumnNull(ColumnNames.Desc_pent) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_pent, ColumnNames.Desc_pent))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Desc_pent)
				Else
					Me.Desc_pent = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Status_pent As String
			Get
				If Me.IsColumnNull(ColumnNames.Status_pent) Then
					Return String.Empty
				Else
					' GetByteAsString formats the TinyInt Status_pent column. Setting a value
					' outside 0–255 depends on how SetByteAsString converts it.
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_pent, ColumnNames.Status_pent))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Status_pent)
				Else
					Me.Status_pent = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

	#End Region

	#Region "Where Clause"
		''' <summary>
		''' Builds WHERE conditions on the entity's shared Query. Each condition is an equality
		''' WhereParameter registered under QuerySource.
		''' </summary>
		<ComVisible(False)> _
		Public Class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub

			''' <summary>
			''' The tear-off is created once per WhereClause. It is the only path that actually
			''' creates and registers new parameters.
			''' </summary>
			Public ReadOnly Property TearOff() As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffWhereParameter(Me)
					End If
					Return _tearOff
				End Get
			End Property

			#Region "TearOff's"
			''' <summary>
			''' Each property access here creates a new WhereParameter and adds it to the Query, so
			''' reading the same property twice registers two conditions on the same column.
			''' </summary>
			<ComVisible(False)> _
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub

				Public ReadOnly Property Cont_Pent() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Cont_Pent, Parameters.Cont_Pent, WhereParameter.Operand.Equal)
						' Registering under the entity's QuerySource ties the condition to the
						' PendenTemp table.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property QuemR_pent() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.QuemR_pent, Parameters.QuemR_pent, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property DtAviso_pent() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DtAviso_pent, Parameters.DtAviso_pent, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property HrAviso_pent() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.HrAviso_pent, Parameters.HrAviso_pent, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Desc_pent() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Desc_pent, Parameters.Desc_pent, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Status_pent() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Status_pent, Parameters.Status_pent, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Private _clause As WhereClause
			End Class
			#End Region

			''' <summary>
			''' Unlike the tear-off, these properties cache the first WhereParameter. Repeated reads
			''' of Where.Cont_Pent therefore return and reuse one condition instead of adding
			''' duplicates.
			''' </summary>
			Public ReadOnly Property Cont_Pent() As WhereParameter 
				Get
					If _Cont_Pent_W Is Nothing Then
						_Cont_Pent_W = TearOff.Cont_Pent
					End If
					Return _Cont_Pent_W
				End Get
			End Property

			Public ReadOnly Property QuemR_pent() As WhereParameter 
				Get
					If _QuemR_pent_W Is Nothing Then
						_QuemR_pent_W = TearOff.QuemR_pent
					End If
					Return _QuemR_pent_W
				End Get
			End Property

			Public ReadOnly Property DtAviso_pent() As WhereParameter 
				Get
					If _DtAviso_pent_W Is Nothing Then
						_DtAviso_pent_W = TearOff.DtAviso_pent
					End If
					Return _DtAviso_pent_W
				End Get
			End Property

			Public ReadOnly Property HrAviso_pent() As WhereParameter 
				Get
					If _HrAviso_pent_W Is Nothing Then
						_HrAviso_pent_W = TearOff.HrAviso_pent
					End If
					Return _HrAviso_pent_W
				End Get
			End Property

			Public ReadOnly Property Desc_pent() As WhereParameter 
				Get
					If _Desc_pent_W Is Nothing Then
						_Desc_pent_W = TearOff.Desc_pent
					End If
					Return _Desc_pent_W
				End Get
			End Property

			Public ReadOnly Property Status_pent() As WhereParameter 
				Get
					If _Status_pent_W Is Nothing Then
						_Status_pent_W = TearOff.Status_pent
					End If
					Return _Status_pent_W
				End Get
			End Property

			Private _Cont_Pent_W As WhereParameter = Nothing
			Private _QuemR_pent_W As WhereParameter = Nothing
			Private _DtAviso_pent_W As WhereParameter = Nothing
			Private _HrAviso_pent_W As WhereParameter = Nothing
			Private _Desc_pent_W As WhereParameter = Nothing
			Private _Status_pent_W As WhereParameter = Nothing

			''' <summary>
			''' Clears the cached parameters and flushes the Query's WHERE list together. Clearing
			''' only one side would leave cached objects that are no longer in the query, or
			''' registered conditions with no handle to them.
			''' </summary>
			Public Sub WhereClauseReset()

				_Cont_Pent_W = Nothing
				_QuemR_pent_W = Nothing
				_DtAviso_pent_W = Nothing
				_HrAviso_pent_W = Nothing
				_Desc_pent_W = Nothing
				_Status_pent_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub

			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter

		End Class

		''' <summary>
		''' One WhereClause per entity, created on first use and bound to this entity's Query.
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
		''' Mirrors WhereClause for aggregates. Each AggregateParameter is added to the Query's
		''' aggregate list, without a table name.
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

			#Region "AggregateParameter TearOff's"
			<ComVisible(False)> _
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub

				''' <summary>
				''' Every access appends another aggregate to the Query. Use the cached properties
				''' of AggregateClause to get one per column.
				''' </summary>
				Public ReadOnly Property Cont_Pent() As AggregateParameter
					Get
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Cont_Pent, Parameters.Cont_Pent)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property QuemR_pent() As AggregateParameter
					Get
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.QuemR_pent, Parameters.QuemR_pent)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property DtAviso_pent() As AggregateParameter
					Get
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DtAviso_pent, Parameters.DtAviso_pent)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property HrAviso_pent() As AggregateParameter
					Get
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.HrAviso_pent, Parameters.HrAviso_pent)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Desc_pent() As AggregateParameter
					Get
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Desc_pent, Parameters.Desc_pent)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Status_pent() As AggregateParameter
					Get
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Status_pent, Parameters.Status_pent)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property

				Private _clause As AggregateClause
			End Class
			#End Region

			''' <summary>
			''' Caches the first aggregate per column, so repeated reads do not add more than one
			''' aggregate for that column.
			''' </summary>
			Public ReadOnly Property Cont_Pent() As AggregateParameter 
				Get
					If _Cont_Pent_W Is Nothing Then
						_Cont_Pent_W = TearOff.Cont_Pent
					End If
					Return _Cont_Pent_W
				End Get
			End Property

			Public ReadOnly Property QuemR_pent() As AggregateParameter 
				Get
					If _QuemR_pent_W Is Nothing Then
						_QuemR_pent_W = TearOff.QuemR_pent
					End If
					Return _QuemR_pent_W
				End Get
			End Property

			Public ReadOnly Property DtAviso_pent() As AggregateParameter 
				Get
					If _DtAviso_pent_W Is Nothing Then
						_DtAviso_pent_W = TearOff.DtAviso_pent
					End If
					Return _DtAviso_pent_W
				End Get
			End Property

			Public ReadOnly Property HrAviso_pent() As AggregateParameter 
				Get
					If _HrAviso_pent_W Is Nothing Then
						_HrAviso_pent_W = TearOff.HrAviso_pent
					End If
					Return _HrAviso_pent_W
				End Get
			End Property

			Public ReadOnly Property Desc_pent() As AggregateParameter 
				Get
					If _Desc_pent_W Is Nothing Then
						_Desc_pent_W = TearOff.Desc_pent
					End If
					Return _Desc_pent_W
				End Get
			End Property

			Public ReadOnly Property Status_pent() As AggregateParameter 
				Get
					If _Status_pent_W Is Nothing Then
						_Status_pent_W = TearOff.Status_pent
					End If
					Return _Status_pent_W
				End Get
			End Property

			Private _Cont_Pent_W As AggregateParameter = Nothing
			Private _QuemR_pent_W As AggregateParameter = Nothing
			Private _DtAviso_pent_W As AggregateParameter = Nothing
			Private _HrAviso_pent_W As AggregateParameter = Nothing
			Private _Desc_pent_W As AggregateParameter = Nothing
			Private _Status_pent_W As AggregateParameter = Nothing

			''' <summary>
			''' Must reset both the cached fields and the Query's aggregate list so they stay in
			''' step.
			''' </summary>
			Public Sub AggregateClauseReset()

				_Cont_Pent_W = Nothing
				_QuemR_pent_W = Nothing
				_DtAviso_pent_W = Nothing
				_HrAviso_pent_W = Nothing
				_Desc_pent_W = Nothing
				_Status_pent_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub

			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter

		End Class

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
	''' Builds the INSERT from the six parameters appended by CreateParameters. The column list
	''' comes from each parameter name with "@" removed, and there is one "?" placeholder per
	''' parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim fieldsSql As New System.Text.StringBuilder()
		Dim paramSql As New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' The text follows parameter order, giving
		' "[Cont_Pent],[QuemR_pent],[DtAviso_pent],[HrAviso_pent],[Desc_pent],[Status_pent]" and
		' "?,?,?,?,?,?", each with a trailing comma that is cut below.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			fieldsSql.Append("[")
			fieldsSql.Append(param.Name.Replace("@", ""))
			fieldsSql.Append("],")
			paramSql.Append("?,")
		Next

		' ToString(0, Length - 1) drops the final comma. That is safe here only because
		' CreateParameters always appends parameters; an empty builder would give a length of -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, _
			fieldsSql.ToString(0, fieldsSql.Length - 1), _
			paramSql.ToString(0, paramSql.Length - 1) _
		)

		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The UPDATE text comes from the base class, built from the same six parameters in
		' CreateParameters order.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the two key parameters are appended, in the same order as GetPrimaryKeyFields. The
	''' declaration text goes before the DELETE, whose predicate comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim fieldsSql As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_PendenTemp.Parameters.Cont_Pent)
		cmd.Parameters.Append(_PendenTemp.Parameters.QuemR_pent)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' This order (Cont_Pent, QuemR_pent, DtAviso_pent, HrAviso_pent, Desc_pent, Status_pent) sets
	''' both the INSERT column order and the "?" binding order. Reordering it changes which value
	''' goes to which column.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)

		cmd.Parameters.Append(_PendenTemp.Parameters.Cont_Pent)
		cmd.Parameters.Append(_PendenTemp.Parameters.QuemR_pent)
		cmd.Parameters.Append(_PendenTemp.Parameters.DtAviso_pent)
		cmd.Parameters.Append(_PendenTemp.Parameters.HrAviso_pent)
		cmd.Parameters.Append(_PendenTemp.Parameters.Desc_pent)
		cmd.Parameters.Append(_PendenTemp.Parameters.Status_pent)

	End Sub

	''' <summary>
	''' The key columns, in the same order as the parameters used by LoadByPrimaryKey and
	''' GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() { "Cont_Pent", "QuemR_pent" }

	End Function

	Public Sub Item(Index As Integer)
		Dim i As Integer = 0

		' Index is clamped. Values at or above RowCount move to the last row, and zero or negative
		' values stay on the first row. For example, Index 2 rewinds and calls MoveNext twice,
		' landing on the third row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' Moves RowCount - 1 times from the first row. With RowCount 5 that is four MoveNext
			' calls, ending on the fifth row. With RowCount 0 the loop runs zero times.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

		Return

	End Sub

	#Region "Persistence Properties"

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' On first access, creates the proxy and registers it once with Query.SetJoins. Later calls
	''' return the same proxy, so joins added through it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause wrapper on each lookup, so the cached conditions inside a
		''' JoinClause last only as long as the caller keeps that wrapper. An unknown alias gives
		''' Nothing.
		''' </summary>
		Public Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
	#End Region

	#Region "JoinClause Class"
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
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

		Public Sub AddResultColumn(ByVal ColumnName As String)

			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()

			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Clears the join's condition dictionary and also the cached condition fields, so later
		''' property reads create fresh conditions instead of returning ones no longer in the
		''' dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()

			Me._joinparameter.JoinConditions.Clear()
			Me._Cont_Pent_J = Nothing
			Me._QuemR_pent_J = Nothing
			Me._DtAviso_pent_J = Nothing
			Me._HrAviso_pent_J = Nothing
			Me._Desc_pent_J = Nothing
			Me._Status_pent_J = Nothing

		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim join As JoinCondition
			' A condition already stored under the same key is returned as it is. In that case the
			' Operand argument is not applied to it.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				join = Me._joinparameter.JoinConditions(ColumnName)
			Else
				join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(join)
			End If

			Return join
		End Function

		''' <summary>
		''' Caches the condition from the tear-off. The tear-off looks it up again by column name,
		''' so both paths end on the same dictionary entry.
		''' </summary>
		Public ReadOnly Property Cont_Pent() As JoinCondition 
			Get
				If _Cont_Pent_J Is Nothing Then
					_Cont_Pent_J = TearOff.Cont_Pent
				End If
				Return _Cont_Pent_J
			End Get
		End Property

		Public ReadOnly Property QuemR_pent() As JoinCondition 
			Get
				If _QuemR_pent_J Is Nothing Then
					_QuemR_pent_J = TearOff.QuemR_pent
				End If
				Return _QuemR_pent_J
			End Get
		End Property

		Public ReadOnly Property DtAviso_pent() As JoinCondition 
			Get
				If _DtAviso_pent_J Is Nothing Then
					_DtAviso_pent_J = TearOff.DtAviso_pent
				End If
				Return _DtAviso_pent_J
			End Get
		End Property

		Public ReadOnly Property HrAviso_pent() As JoinCondition 
			Get
				If _HrAviso_pent_J Is Nothing Then
					_HrAviso_pent_J = TearOff.HrAviso_pent
				End If
				Return _HrAviso_pent_J
			End Get
		End Property

		Public ReadOnly Property Desc_pent() As JoinCondition 
			Get
				If _Desc_pent_J Is Nothing Then
					_Desc_pent_J = TearOff.Desc_pent
				End If
				Return _Desc_pent_J
			End Get
		End Property

		Public ReadOnly Property Status_pent() As JoinCondition 
			Get
				If _Status_pent_J Is Nothing Then
					_Status_pent_J = TearOff.Status_pent
				End If
				Return _Status_pent_J
			End Get
		End Property

		Private _Cont_Pent_J As JoinCondition = Nothing
		Private _QuemR_pent_J As JoinCondition = Nothing
		Private _DtAviso_pent_J As JoinCondition = Nothing
		Private _HrAviso_pent_J As JoinCondition = Nothing
		Private _Desc_pent_J As JoinCondition = Nothing
		Private _Status_pent_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		#Region "TearOff's"
		''' <summary>
		''' Conditions here are keyed by the bare column name and tagged with the "PendenTemp" table
		''' name. A second access finds the existing entry instead of adding another.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cont_Pent() As JoinCondition
				Get
					Dim condicao As JoinCondition
					' ContainsKey prevents duplicate conditions on the same column. This is the
					' same key that AddJoinCondition uses when FromJoinClause is Nothing.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cont_Pent) Then
						condicao = Me._clause.JoinConditions(ColumnNames.Cont_Pent)
					Else
						condicao = New JoinCondition(ColumnNames.Cont_Pent, Parameters.Cont_Pent, "", WhereParameter.Operand.Equal, False, Nothing, "PendenTemp")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property QuemR_pent() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QuemR_pent) Then
						condicao = Me._clause.JoinConditions(ColumnNames.QuemR_pent)
					Else
						condicao = New JoinCondition(ColumnNames.QuemR_pent, Parameters.QuemR_pent, "", WhereParameter.Operand.Equal, False, Nothing, "PendenTemp")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DtAviso_pent() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAviso_pent) Then
						condicao = Me._clause.JoinConditions(ColumnNames.DtAviso_pent)
					Else
						condicao = New JoinCondition(ColumnNames.DtAviso_pent, Parameters.DtAviso_pent, "", WhereParameter.Operand.Equal, False, Nothing, "PendenTemp")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property HrAviso_pent() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HrAviso_pent) Then
						condicao = Me._clause.JoinConditions(ColumnNames.HrAviso_pent)
					Else
						condicao = New JoinCondition(ColumnNames.HrAviso_pent, Parameters.HrAviso_pent, "", WhereParameter.Operand.Equal, False, Nothing, "PendenTemp")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Desc_pent() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_pent) Then
						condicao = Me._clause.JoinConditions(ColumnNames.Desc_pent)
					Else
						condicao = New JoinCondition(ColumnNames.Desc_pent, Parameters.Desc_pent, "", WhereParameter.Operand.Equal, False, Nothing, "PendenTemp")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Status_pent() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_pent) Then
						condicao = Me._clause.JoinConditions(ColumnNames.Status_pent)
					Else
						condicao = New JoinCondition(ColumnNames.Status_pent, Parameters.Status_pent, "", WhereParameter.Operand.Equal, False, Nothing, "PendenTemp")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
		#End Region

	End Class
	#End Region

	#Region "Fields Struct"
		''' <summary>
		''' Holds one field slot per column. Each typed property passes its slot to GetField along
		''' with the column name.
		''' </summary>
		Private Class MyFields

			Public Property Cont_Pent As UAUADODB.Field
			Public Property QuemR_pent As UAUADODB.Field
			Public Property DtAviso_pent As UAUADODB.Field
			Public Property HrAviso_pent As UAUADODB.Field
			Public Property Desc_pent As UAUADODB.Field
			Public Property Status_pent As UAUADODB.Field
		End Class
		Private fields As New MyFields()
	#End Region

	#Region "ValidaDados"
	''' <summary>
	''' All Info-based writes (AddNew, Insert, Alter) go through this before touching the recordset
	''' or the base class.
	''' </summary>
	Private Sub ValidaDados(objPendenTempInfo As PendenTempInfo)
		Try
			ValidaDadosNotNull(objPendenTempInfo)

		Catch Ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "ValidaDELETE"
	Private Sub ValidaDELETE(Cont_Pent As Integer, QuemR_pent As String)
		Try

		Catch Ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	''' <summary>
	''' Builds a comma-separated list of missing required columns and throws once, listing them all
	''' together. For example, QuemR_pent and Desc_pent both Nothing give "QuemR_pent,Desc_pent,".
	''' Cont_Pent and Status_pent are value types and are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objPendenTempInfo As PendenTempInfo)

		Dim MensagemErroColunasNotNull As String = ""
		Try

			If objPendenTempInfo.QuemR_pent Is Nothing Then
				MensagemErroColunasNotNull += "QuemR_pent,"
			End If

			' A date equal to the value CDate returns for midnight counts as unset. That applies
			' to both DtAviso_pent and HrAviso_pent.
			If objPendenTempInfo.DtAviso_pent = CDate("#12:00:00 AM#") Then
				MensagemErroColunasNotNull += "DtAviso_pent,"
			End If

			If objPendenTempInfo.HrAviso_pent = CDate("#12:00:00 AM#") Then
				MensagemErroColunasNotNull += "HrAviso_pent,"
			End If

			If objPendenTempInfo.Desc_pent Is Nothing Then
				MensagemErroColunasNotNull += "Desc_pent,"
			End If

			If MensagemErroColunasNotNull <> "" Then
				' The collected list, trailing comma included, is passed as the exception's second
				' argument. The first argument is an empty string.
				Throw New ExceptionValoresInvalidos("", MensagemErroColunasNotNull)
			End If

		Catch Ex As Exception
			Throw
		End Try
	End Sub

	#Region "AddNew"
	Public Overloads Sub AddNew(objPendenTempInfo As PendenTempInfo)
		Try
			ValidaDados(objPendenTempInfo)
			If Me.RowCount <> 0 Then
				'Foi adicionado faltava Porque podia estar adicionando um row que já existe.
				'Então primeiro procurava ver se já não existia para dar edit nele.
				'Então não podia ter row com erro aqui Porque ele não ia dar no Add ultimo
				Me.FindByPrimaryKey(objPendenTempInfo)
				' EOF after the key lookup means no loaded row matches, so a new row is added.
				' Otherwise the found row stays current and is overwritten by the assignments
				' below.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' These assignments write to whichever row is current, either the new one or the
			' matched existing one. All six columns, including both key columns, are copied from
			' the Info.
			Me.Cont_Pent = objPendenTempInfo.Cont_Pent
			Me.QuemR_pent = objPendenTempInfo.QuemR_pent
			Me.DtAviso_pent = objPendenTempInfo.DtAviso_pent
			Me.HrAviso_pent = objPendenTempInfo.HrAviso_pent
			Me.Desc_pent = objPendenTempInfo.Desc_pent
			Me.Status_pent = objPendenTempInfo.Status_pent

		Catch Ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "Insert"
	''' <summary>
	''' Validates first so that missing required columns raise an error before the base Insert is
	''' called.
	''' </summary>
	Public Sub Insert(objPendenTempInfo As PendenTempInfo)

		Try

			ValidaDados(objPendenTempInfo)
			MyBase.Insert(objPendenTempInfo)

		Catch Ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "Alter"
	Public Sub Alter(objPendenTempInfo As PendenTempInfo)

		Try

			' Same validation as Insert, applied before the base class's update path runs.
			ValidaDados(objPendenTempInfo)
			MyBase.Alter(objPendenTempInfo)

		Catch Ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "Delete"
	''' <summary>
	''' Only the two key fields of the PendenTempInfo are filled before it is passed to the Info
	''' overload below.
	''' </summary>
	Public Sub Delete(Cont_Pent As Integer, QuemR_pent As String)
		Try
			ValidaDELETE(Cont_Pent, QuemR_pent)
			Dim objPendenTempInfo As PendenTempInfo = New PendenTempInfo()
			objPendenTempInfo.Cont_Pent = Cont_Pent
			objPendenTempInfo.QuemR_pent = QuemR_pent

			Delete(objPendenTempInfo)
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(objPendenTempInfo As PendenTempInfo)
		Dim objPendenTempEntity As New PendenTemp
		Try
			ValidaDELETE(objPendenTempInfo.Cont_Pent, objPendenTempInfo.QuemR_pent)
			' After the base Delete, the matching row is also removed from the loaded recordset,
			' but only when rows are loaded.
			MyBase.Delete(objPendenTempInfo)
			If Me.RowCount <> 0 Then
				' The position and filter are saved because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts them back after the local delete.
				Me.ArmazenarPosicaoEFiltro()
				Dim objPendenTempInfoEntity As New PendenTempInfo()
				objPendenTempInfoEntity.Cont_Pent = objPendenTempInfo.Cont_Pent
				objPendenTempInfoEntity.QuemR_pent = objPendenTempInfo.QuemR_pent
				Me.FindByPrimaryKey(objPendenTempInfoEntity)
				If Not Me.DefaultView.EOF Then
					' Deletes only the current row and accepts that single change, so the removal
					' is not treated as a pending edit of the recordset.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If

		Catch Ex As Exception
			Throw
		End Try

	End Sub
	#End Region

	#Region "GetInfoData"

	Public Function GetInfoData() As PendenTempInfo
		Dim objPendenTempInfo As New PendenTempInfo()

		' This is False when the view is at BOF or EOF, which in ADO means it has no current
		' row. In that case a blank PendenTempInfo is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			' The values come from the typed properties, so they reflect the current row,
			' including any unsaved assignments made to it.
			objPendenTempInfo.Cont_Pent = Me.Cont_Pent
			objPendenTempInfo.QuemR_pent = Me.QuemR_pent
			objPendenTempInfo.DtAviso_pent = Me.DtAviso_pent
			objPendenTempInfo.HrAviso_pent = Me.HrAviso_pent
			objPendenTempInfo.Desc_pent = Me.Desc_pent
			objPendenTempInfo.Status_pent = Me.Status_pent

		End If

		Return objPendenTempInfo

	End Function
	#End Region

End Class
