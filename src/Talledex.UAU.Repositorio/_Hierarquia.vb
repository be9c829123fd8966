' Binds the Hierarquia table to a recordset-backed entity built on SqlClientEntity. Typed and
' string properties read and write the columns of the current row. The Where, Aggregate and Joins
' builders register their conditions in the base Query object as their properties are read. The
' insert, update and delete commands are built from the same eight parameters in one fixed order.
' The HierarquiaInfo helpers validate required fields first, then insert, alter or delete rows, or
' copy values between an Info object and the current row.
Imports System
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Every nested helper type is marked ComVisible(False) except HierarquiaColumnNames, which is a
''' ComClass. COM callers therefore get column names only through ColumnNamesCOM.
''' </summary>
Public MustInherit Class _Hierarquia
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Initialization "

	Public Sub New()
		' QuerySource is read by LoadAll, LoadByPrimaryKey, the three command builders and every
		' Where condition, so this one assignment sets the table for all of them.
		Me.QuerySource = "Hierarquia"
	End Sub

#End Region

#Region " AddNew "

	''' <summary>
	''' Adds a blank row through the base. The AddNew(objHierarquiaInfo) overload below calls
	''' MyBase.AddNew directly, so it does not pass through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#End Region

#Region " LoadAll "

	Public Function LoadAll() As Boolean
		' Applies no filter and passes Nothing for the parameter list, so every row of the table
		' is loaded. The Boolean result comes straight from the base LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Cod_hrq As Integer) As Boolean
		Dim lstParametros As New ListDictionary()
		Dim strWhere As String = ""
		' Cod_hrq is the only key column, so the list holds exactly one parameter.
		' CriaDeclaracaoParametros turns that list into the text placed in front of the SELECT.
		lstParametros.Add(Parameters.Cod_hrq, Cod_hrq)
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
		' strWhere is still empty here, so this text ends with "WHERE ". The actual key condition
		' is fetched on the next line and appended when the query is executed.
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		' The final text is the parameter declarations, then the SELECT, then the key condition
		' from GetWherePrimaryKey. The same list is passed so the declared parameter receives the
		' Cod_hrq value.
		Return MyBase.LoadFromSql(strSql & strWhere, lstParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As HierarquiaColumnNames
		' In VB a Static local inside an instance method is kept per instance. Each entity
		' therefore builds one HierarquiaColumnNames on its first call and returns that same
		' object on every later call.
		Static objColumnNames As HierarquiaColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New HierarquiaColumnNames()
		End If
		Return objColumnNames
	End Function

#End Region

#Region "Parameters"

	''' <summary>
	''' Each property calls CriaADODBAParameter every time it is read, so no parameter object is
	''' cached here. Each name is "@" followed by the column name. GetInsertCommand and
	''' AddJoinCondition remove the "@" to recover the column, so the names must keep that form. The
	''' sizes are 50 and 8 for the VarChar columns and 0 for the fixed-width types.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Cod_hrq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_hrq", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_hrq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_hrq", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_hrq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_hrq", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_hrq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_hrq", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_hrq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_hrq", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ComCaptador_hrq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ComCaptador_hrq", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property MultiNiveis_hrq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MultiNiveis_hrq", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_hrq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_hrq", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"

	''' <summary>
	''' Exposes to COM the same eight column-name strings that ColumnNames holds as constants.
	''' Properties are used here because a COM class exposes instance members.
	''' </summary>
	<ComClass()>
	Public Class HierarquiaColumnNames

		Public ReadOnly Property Cod_hrq As String
			Get
				Return "Cod_hrq"
			End Get
		End Property

		Public ReadOnly Property Descr_hrq As String
			Get
				Return "Descr_hrq"
			End Get
		End Property

		Public ReadOnly Property DataCad_hrq As String
			Get
				Return "DataCad_hrq"
			End Get
		End Property

		Public ReadOnly Property UsrCad_hrq As String
			Get
				Return "UsrCad_hrq"
			End Get
		End Property

		Public ReadOnly Property Anexos_hrq As String
			Get
				Return "Anexos_hrq"
			End Get
		End Property

		Public ReadOnly Property ComCaptador_hrq As String
			Get
				Return "ComCaptador_hrq"
			End Get
		End Property

		Public ReadOnly Property MultiNiveis_hrq As String
			Get
				Return "MultiNiveis_hrq"
			End Get
		End Property

		Public ReadOnly Property AtInat_hrq As String
			Get
				Return "AtInat_hrq"
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants are used for the null checks in the string properties and as the column of
	''' every Where, Aggregate and join condition. They must match the table's real column names.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class ColumnNames

		Public Const Cod_hrq As String = "Cod_hrq"
		Public Const Descr_hrq As String = "Descr_hrq"
		Public Const DataCad_hrq As String = "DataCad_hrq"
		Public Const UsrCad_hrq As String = "UsrCad_hrq"
		Public Const Anexos_hrq As String = "Anexos_hrq"
		Public Const ComCaptador_hrq As String = "ComCaptador_hrq"
		Public Const MultiNiveis_hrq As String = "MultiNiveis_hrq"
		Public Const AtInat_hrq As String = "AtInat_hrq"

	End Class

#End Region

#Region "Properties"

	Public Overridable Property Cod_hrq As System.Int32
		Get
			' Each typed accessor passes both the matching slot in fields and the literal column
			' name to GetField. The base Get/Set pair then reads or writes that column of the
			' current row. A null column shows up as String.Empty only through the s_ properties
			' below.
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_hrq, "Cod_hrq"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Cod_hrq, "Cod_hrq"), Value)
		End Set
	End Property

	Public Overridable Property Descr_hrq As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_hrq, "Descr_hrq"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Descr_hrq, "Descr_hrq"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_hrq As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_hrq, "DataCad_hrq"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_hrq, "DataCad_hrq"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_hrq As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_hrq, "UsrCad_hrq"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_hrq, "UsrCad_hrq"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_hrq As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_hrq, "Anexos_hrq"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_hrq, "Anexos_hrq"), Value)
		End Set
	End Property

	Public Overridable Property ComCaptador_hrq As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ComCaptador_hrq, "ComCaptador_hrq"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.ComCaptador_hrq, "ComCaptador_hrq"), Value)
		End Set
	End Property

	Public Overridable Property MultiNiveis_hrq As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.MultiNiveis_hrq, "MultiNiveis_hrq"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.MultiNiveis_hrq, "MultiNiveis_hrq"), Value)
		End Set
	End Property

	Public Overridable Property AtInat_hrq As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_hrq, "AtInat_hrq"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_hrq, "AtInat_hrq"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	Public Overridable Property s_Cod_hrq As System.String
		Get
			' The s_ properties map database nulls to String.Empty in both directions. A null
			' column reads as "". Assigning "" nulls the column. Any other text is converted by
			' the base and then stored through the typed property.
			If MyBase.IsColumnNull(ColumnNames.Cod_hrq) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_hrq, "Cod_hrq"))
			End If
		End Get
		Set(ByVal Value As System.String)
			' VB string equality treats Nothing as equal to String.Empty. Assigning Nothing
			' therefore also sets the column to null instead of reaching the conversion branch.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Cod_hrq)
			Else
				' The text goes through SetIntegerAsString and then the typed Cod_hrq setter, so
				' it is written by the same path as a direct integer assignment.
				Me.Cod_hrq = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_hrq As System.String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descr_hrq) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_hrq, "Descr_hrq"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descr_hrq)
			Else
				Me.Descr_hrq = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_hrq As System.String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_hrq) Then
				Return String.Empty
			Else
				' Formatting of the date text is left entirely to GetDateTimeAsString. The setter
				' below parses its input with SetDateTimeAsString before storing it as a DateTime.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_hrq, "DataCad_hrq"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_hrq)
			Else
				Me.DataCad_hrq = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_hrq As System.String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_hrq) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_hrq, "UsrCad_hrq"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_hrq)
			Else
				Me.UsrCad_hrq = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_hrq As System.String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_hrq) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_hrq, "Anexos_hrq"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_hrq)
			Else
				' For example, s_Anexos_hrq = "" nulls the column, while s_Anexos_hrq = "3" is
				' converted by SetByteAsString and stored through Anexos_hrq.
				Me.Anexos_hrq = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ComCaptador_hrq As System.String
		Get
			If MyBase.IsColumnNull(ColumnNames.ComCaptador_hrq) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ComCaptador_hrq, "ComCaptador_hrq"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ComCaptador_hrq)
			Else
				Me.ComCaptador_hrq = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_MultiNiveis_hrq As System.String
		Get
			If MyBase.IsColumnNull(ColumnNames.MultiNiveis_hrq) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.MultiNiveis_hrq, "MultiNiveis_hrq"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.MultiNiveis_hrq)
			Else
				Me.MultiNiveis_hrq = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtInat_hrq As System.String
		Get
			If MyBase.IsColumnNull(ColumnNames.AtInat_hrq) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_hrq, "AtInat_hrq"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_hrq)
			Else
				Me.AtInat_hrq = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"

	''' <summary>
	''' Builds WHERE conditions for one entity. Every condition is registered in that entity's Query
	''' through its TearOff. The per-column properties keep one cached condition each until
	''' WhereClauseReset clears them.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Created on first use and then reused. It holds a reference back to this clause
				' so it can reach _entity.Query.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
		Private _tearOff As TearOffWhereParameter

		Public ReadOnly Property Cod_hrq() As WhereParameter
			Get
				' The first read registers a condition through TearOff. Later reads return that
				' same object, so changing it twice alters a single condition instead of adding a
				' second one.
				If _Cod_hrq_W Is Nothing Then
					_Cod_hrq_W = TearOff.Cod_hrq
				End If
				Return _Cod_hrq_W
			End Get
		End Property

		Public ReadOnly Property Descr_hrq() As WhereParameter
			Get
				If _Descr_hrq_W Is Nothing Then
					_Descr_hrq_W = TearOff.Descr_hrq
				End If
				Return _Descr_hrq_W
			End Get
		End Property

		Public ReadOnly Property DataCad_hrq() As WhereParameter
			Get
				If _DataCad_hrq_W Is Nothing Then
					_DataCad_hrq_W = TearOff.DataCad_hrq
				End If
				Return _DataCad_hrq_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_hrq() As WhereParameter
			Get
				If _UsrCad_hrq_W Is Nothing Then
					_UsrCad_hrq_W = TearOff.UsrCad_hrq
				End If
				Return _UsrCad_hrq_W
			End Get
		End Property

		Public ReadOnly Property Anexos_hrq() As WhereParameter
			Get
				If _Anexos_hrq_W Is Nothing Then
					_Anexos_hrq_W = TearOff.Anexos_hrq
				End If
				Return _Anexos_hrq_W
			End Get
		End Property

		Public ReadOnly Property ComCaptador_hrq() As WhereParameter
			Get
				If _ComCaptador_hrq_W Is Nothing Then
					_ComCaptador_hrq_W = TearOff.ComCaptador_hrq
				End If
				Return _ComCaptador_hrq_W
			End Get
		End Property

		Public ReadOnly Property MultiNiveis_hrq() As WhereParameter
			Get
				If _MultiNiveis_hrq_W Is Nothing Then
					_MultiNiveis_hrq_W = TearOff.MultiNiveis_hrq
				End If
				Return _MultiNiveis_hrq_W
			End Get
		End Property

		Public ReadOnly Property AtInat_hrq() As WhereParameter
			Get
				If _AtInat_hrq_W Is Nothing Then
					_AtInat_hrq_W = TearOff.AtInat_hrq
				End If
				Return _AtInat_hrq_W
			End Get
		End Property

		Private _Cod_hrq_W As WhereParameter = Nothing
		Private _Descr_hrq_W As WhereParameter = Nothing
		Private _DataCad_hrq_W As WhereParameter = Nothing
		Private _UsrCad_hrq_W As WhereParameter = Nothing
		Private _Anexos_hrq_W As WhereParameter = Nothing
		Private _ComCaptador_hrq_W As WhereParameter = Nothing
		Private _MultiNiveis_hrq_W As WhereParameter = Nothing
		Private _AtInat_hrq_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached conditions and flushes them from the Query together. If only the flush
		''' ran, the properties would keep returning conditions that are no longer in the query. If
		''' only the caches were cleared, the old conditions would still filter the next load.
		''' </summary>
		Public Sub WhereClauseReset()

			_Cod_hrq_W = Nothing
			_Descr_hrq_W = Nothing
			_DataCad_hrq_W = Nothing
			_UsrCad_hrq_W = Nothing
			_Anexos_hrq_W = Nothing
			_ComCaptador_hrq_W = Nothing
			_MultiNiveis_hrq_W = Nothing
			_AtInat_hrq_W = Nothing
			' After this flush, the next read of any column property registers a fresh condition
			' through TearOff.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' This is the entity passed to the constructor. The TearOff reaches its Query and
		''' QuerySource through this field.
		''' </summary>
		Private _entity As BusinessEntity

#Region "TearOff's"

		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a property here creates and
		''' registers a new condition. Reading TearOff.Cod_hrq twice adds two conditions on Cod_hrq,
		''' for example both ends of a range.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cod_hrq() As WhereParameter
				Get
					' Starts with the Equal operand, and the condition is registered under this
					' entity's QuerySource.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_hrq, Parameters.Cod_hrq, WhereParameter.Operand.Equal)
					' The condition is added under QuerySource, which ties it to this entity's
					' table in the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_hrq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_hrq, Parameters.Descr_hrq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_hrq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_hrq, Parameters.DataCad_hrq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_hrq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_hrq, Parameters.UsrCad_hrq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_hrq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_hrq, Parameters.Anexos_hrq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComCaptador_hrq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ComCaptador_hrq, Parameters.ComCaptador_hrq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MultiNiveis_hrq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.MultiNiveis_hrq, Parameters.MultiNiveis_hrq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_hrq() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_hrq, Parameters.AtInat_hrq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
#End Region

	End Class

	''' <summary>
	''' Created once per entity on first read, so every caller shares the same cached Where
	''' conditions.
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
	''' Mirrors WhereClause for aggregate expressions. The cached properties register a column once.
	''' The TearOff registers a new aggregate on every read. AggregateClauseReset clears the caches
	''' and calls FlushAggregateParameters.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created lazily and reused, with a back-reference to this clause so it can reach
				' the entity's Query.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
		Private _tearOff As TearOffAggregateParameter

		Public ReadOnly Property Cod_hrq() As AggregateParameter
			Get
				' The first read registers an aggregate parameter. Later reads return that same
				' object until AggregateClauseReset.
				If _Cod_hrq_W Is Nothing Then
					_Cod_hrq_W = TearOff.Cod_hrq
				End If
				Return _Cod_hrq_W
			End Get
		End Property

		Public ReadOnly Property Descr_hrq() As AggregateParameter
			Get
				If _Descr_hrq_W Is Nothing Then
					_Descr_hrq_W = TearOff.Descr_hrq
				End If
				Return _Descr_hrq_W
			End Get
		End Property

		Public ReadOnly Property DataCad_hrq() As AggregateParameter
			Get
				If _DataCad_hrq_W Is Nothing Then
					_DataCad_hrq_W = TearOff.DataCad_hrq
				End If
				Return _DataCad_hrq_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_hrq() As AggregateParameter
			Get
				If _UsrCad_hrq_W Is Nothing Then
					_UsrCad_hrq_W = TearOff.UsrCad_hrq
				End If
				Return _UsrCad_hrq_W
			End Get
		End Property

		Public ReadOnly Property Anexos_hrq() As AggregateParameter
			Get
				If _Anexos_hrq_W Is Nothing Then
					_Anexos_hrq_W = TearOff.Anexos_hrq
				End If
				Return _Anexos_hrq_W
			End Get
		End Property

		Public ReadOnly Property ComCaptador_hrq() As AggregateParameter
			Get
				If _ComCaptador_hrq_W Is Nothing Then
					_ComCaptador_hrq_W = TearOff.ComCaptador_hrq
				End If
				Return _ComCaptador_hrq_W
			End Get
		End Property

		Public ReadOnly Property MultiNiveis_hrq() As AggregateParameter
			Get
				If _MultiNiveis_hrq_W Is Nothing Then
					_MultiNiveis_hrq_W = TearOff.MultiNiveis_hrq
				End If
				Return _MultiNiveis_hrq_W
			End Get
		End Property

		Public ReadOnly Property AtInat_hrq() As AggregateParameter
			Get
				If _AtInat_hrq_W Is Nothing Then
					_AtInat_hrq_W = TearOff.AtInat_hrq
				End If
				Return _AtInat_hrq_W
			End Get
		End Property

		Private _Cod_hrq_W As AggregateParameter = Nothing
		Private _Descr_hrq_W As AggregateParameter = Nothing
		Private _DataCad_hrq_W As AggregateParameter = Nothing
		Private _UsrCad_hrq_W As AggregateParameter = Nothing
		Private _Anexos_hrq_W As AggregateParameter = Nothing
		Private _ComCaptador_hrq_W As AggregateParameter = Nothing
		Private _MultiNiveis_hrq_W As AggregateParameter = Nothing
		Private _AtInat_hrq_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears all eight caches and the Query's aggregate list together, so that cached
		''' properties and query contents stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Cod_hrq_W = Nothing
			_Descr_hrq_W = Nothing
			_DataCad_hrq_W = Nothing
			_UsrCad_hrq_W = Nothing
			_Anexos_hrq_W = Nothing
			_ComCaptador_hrq_W = Nothing
			_MultiNiveis_hrq_W = Nothing
			_AtInat_hrq_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity

#Region "AggregateParameter TearOff's"

		<ComVisibleAttribute(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cod_hrq() As AggregateParameter
				Get
					' Unlike Where conditions, an AggregateParameter is added to the query without
					' the QuerySource argument.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_hrq, Parameters.Cod_hrq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_hrq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_hrq, Parameters.Descr_hrq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_hrq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_hrq, Parameters.DataCad_hrq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_hrq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_hrq, Parameters.UsrCad_hrq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_hrq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_hrq, Parameters.Anexos_hrq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComCaptador_hrq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComCaptador_hrq, Parameters.ComCaptador_hrq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MultiNiveis_hrq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MultiNiveis_hrq, Parameters.MultiNiveis_hrq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_hrq() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_hrq, Parameters.AtInat_hrq)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
#End Region

	End Class

	''' <summary>
	''' Created once per entity on first read, so every caller shares the same cached aggregate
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

#Region "Commands"

	''' <summary>
	''' Builds the INSERT from the parameter collection itself, so the column list and the "?"
	''' markers always match the order in which CreateParameters appended the parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sbColunas As New StringBuilder()
		Dim sbValores As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Appends all eight parameters, including the key Cod_hrq, so the key value is inserted
		' explicitly along with the other columns.
		CreateParameters(cmd)
		For Each param As UAUADODB.Parameter In cmd.Parameters
			sbColunas.Append("[")
			' Removing the "@" turns each parameter name back into its column name, for example
			' "@Descr_hrq" becomes [Descr_hrq].
			sbColunas.Append(param.Name.Replace("@", ""))
			sbColunas.Append("],")
			sbValores.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma. With the eight parameters the result
		' is "([Cod_hrq],...,[AtInat_hrq]) VALUES (?,?,?,?,?,?,?,?)". The markers are positional,
		' so values bind in append order.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColunas.ToString(0, sbColunas.Length - 1), sbValores.ToString(0, sbValores.Length - 1))
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The UPDATE text comes from the base GetSQLUpdate, built from the same eight parameters
		' in CreateParameters order.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the key parameter is appended, because the DELETE filters on Cod_hrq alone.
		cmd.Parameters.Append(Parameters.Cod_hrq)
		' The parameter declarations are assigned first and the DELETE is then appended with &=,
		' so the declarations come before the statement that uses them.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' This order is the binding order for the positional "?" markers in GetInsertCommand.
	''' Reordering these lines without matching the column list would put values into the wrong
	''' columns.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Cod_hrq)
		cmd.Parameters.Append(Parameters.Descr_hrq)
		cmd.Parameters.Append(Parameters.DataCad_hrq)
		cmd.Parameters.Append(Parameters.UsrCad_hrq)
		cmd.Parameters.Append(Parameters.Anexos_hrq)
		cmd.Parameters.Append(Parameters.ComCaptador_hrq)
		cmd.Parameters.Append(Parameters.MultiNiveis_hrq)
		cmd.Parameters.Append(Parameters.AtInat_hrq)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Cod_hrq is the only key column. This matches the single key parameter bound by
		' LoadByPrimaryKey and GetDeleteCommand.
		Return New String() {"Cod_hrq"}
	End Function

#End Region

#Region "Fields"
	''' <summary>
	''' Holds one ADODB Field slot per column. Each typed property passes its slot to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields
		Public Property Cod_hrq As UAUADODB.Field
		Public Property Descr_hrq As UAUADODB.Field
		Public Property DataCad_hrq As UAUADODB.Field
		Public Property UsrCad_hrq As UAUADODB.Field
		Public Property Anexos_hrq As UAUADODB.Field
		Public Property ComCaptador_hrq As UAUADODB.Field
		Public Property MultiNiveis_hrq As UAUADODB.Field
		Public Property AtInat_hrq As UAUADODB.Field
	End Class

	''' <summary>
	''' Each entity instance has its own MyFields.
	''' </summary>
	Private fields As New MyFields()
#End Region

#Region "Query"

#Region "Join"

	''' <summary>
	''' Wraps one JoinParameter, the joined table taken from Joins by alias. Conditions are kept in
	''' that parameter's JoinConditions dictionary, keyed by field text, so the same field is never
	''' added twice.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinClause

#Region "JoinParameter TearOff's"

		<ComVisibleAttribute(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cod_hrq() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The key is the bare column name, the same key that AddJoinCondition uses
					' when FromJoinClause is Nothing. Both paths therefore share and reuse one
					' condition per column.
					If (Me._clause.JoinConditions.ContainsKey("Cod_hrq")) Then
						where = Me._clause.JoinConditions("Cod_hrq")
					Else
						' A new condition uses the Equal operand and the literal table name
						' "Hierarquia" rather than QuerySource.
						where = New JoinCondition("Cod_hrq", Parameters.Cod_hrq, "", WhereParameter.Operand.Equal, False, Nothing, "Hierarquia")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_hrq() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("Descr_hrq")) Then
						where = Me._clause.JoinConditions("Descr_hrq")
					Else
						where = New JoinCondition("Descr_hrq", Parameters.Descr_hrq, "", WhereParameter.Operand.Equal, False, Nothing, "Hierarquia")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_hrq() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("DataCad_hrq")) Then
						where = Me._clause.JoinConditions("DataCad_hrq")
					Else
						where = New JoinCondition("DataCad_hrq", Parameters.DataCad_hrq, "", WhereParameter.Operand.Equal, False, Nothing, "Hierarquia")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_hrq() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("UsrCad_hrq")) Then
						where = Me._clause.JoinConditions("UsrCad_hrq")
					Else
						where = New JoinCondition("UsrCad_hrq", Parameters.UsrCad_hrq, "", WhereParameter.Operand.Equal, False, Nothing, "Hierarquia")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_hrq() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("Anexos_hrq")) Then
						where = Me._clause.JoinConditions("Anexos_hrq")
					Else
						where = New JoinCondition("Anexos_hrq", Parameters.Anexos_hrq, "", WhereParameter.Operand.Equal, False, Nothing, "Hierarquia")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ComCaptador_hrq() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("ComCaptador_hrq")) Then
						where = Me._clause.JoinConditions("ComCaptador_hrq")
					Else
						where = New JoinCondition("ComCaptador_hrq", Parameters.ComCaptador_hrq, "", WhereParameter.Operand.Equal, False, Nothing, "Hierarquia")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property MultiNiveis_hrq() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("MultiNiveis_hrq")) Then
						where = Me._clause.JoinConditions("MultiNiveis_hrq")
					Else
						where = New JoinCondition("MultiNiveis_hrq", Parameters.MultiNiveis_hrq, "", WhereParameter.Operand.Equal, False, Nothing, "Hierarquia")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_hrq() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("AtInat_hrq")) Then
						where = Me._clause.JoinConditions("AtInat_hrq")
					Else
						where = New JoinCondition("AtInat_hrq", Parameters.AtInat_hrq, "", WhereParameter.Operand.Equal, False, Nothing, "Hierarquia")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class
#End Region

		''' <summary>
		''' Stores the JoinParameter whose JoinConditions and result columns the members below read
		''' and modify.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Adds a column to the joined table's result columns. ClearResultColumn empties that list
		''' again.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared dictionary and all eight cached conditions together. Otherwise the
		''' properties would return conditions that no longer belong to the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Cod_hrq_J = Nothing
			Me._Descr_hrq_J = Nothing
			Me._DataCad_hrq_J = Nothing
			Me._UsrCad_hrq_J = Nothing
			Me._Anexos_hrq_J = Nothing
			Me._ComCaptador_hrq_J = Nothing
			Me._MultiNiveis_hrq_J = Nothing
			Me._AtInat_hrq_J = Nothing
		End Sub

		''' <summary>
		''' Builds the field text from the parameter name without "@". It is qualified only when
		''' another join is given. For example, with alias H2 and Parameters.Cod_hrq the key becomes
		''' "[H2].[Cod_hrq]"; with Nothing it is just "Cod_hrq".
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim Field As String

			If (FromJoinClause Is Nothing) Then
				Field = ColumnParameter.Name.Replace("@", "")
			Else
				Field = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' If a condition already exists for this field, it is returned unchanged and the
			' Operand argument is ignored. A condition first created as Equal stays Equal.
			If (_joinparameter.JoinConditions.ContainsKey(Field)) Then
				Return _joinparameter.JoinConditions(Field)
			Else
				Dim objJoinCondition As JoinCondition = New JoinCondition(Field, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(objJoinCondition)
				Return objJoinCondition
			End If
		End Function

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The TearOff receives the underlying JoinParameter rather than this wrapper,
					' so every JoinClause over the same alias reaches the same dictionary.
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter

		Public ReadOnly Property Cod_hrq() As Talledex.UAU.DAL.JoinCondition
			Get
				' Caches the condition in this wrapper. Because the dictionary deduplicates by
				' column, a fresh wrapper over the same alias gets back the same condition.
				If _Cod_hrq_J Is Nothing Then
					_Cod_hrq_J = TearOff.Cod_hrq
				End If
				Return _Cod_hrq_J
			End Get
		End Property

		Public ReadOnly Property Descr_hrq() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Descr_hrq_J Is Nothing Then
					_Descr_hrq_J = TearOff.Descr_hrq
				End If
				Return _Descr_hrq_J
			End Get
		End Property

		Public ReadOnly Property DataCad_hrq() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataCad_hrq_J Is Nothing Then
					_DataCad_hrq_J = TearOff.DataCad_hrq
				End If
				Return _DataCad_hrq_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_hrq() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrCad_hrq_J Is Nothing Then
					_UsrCad_hrq_J = TearOff.UsrCad_hrq
				End If
				Return _UsrCad_hrq_J
			End Get
		End Property

		Public ReadOnly Property Anexos_hrq() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Anexos_hrq_J Is Nothing Then
					_Anexos_hrq_J = TearOff.Anexos_hrq
				End If
				Return _Anexos_hrq_J
			End Get
		End Property

		Public ReadOnly Property ComCaptador_hrq() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ComCaptador_hrq_J Is Nothing Then
					_ComCaptador_hrq_J = TearOff.ComCaptador_hrq
				End If
				Return _ComCaptador_hrq_J
			End Get
		End Property

		Public ReadOnly Property MultiNiveis_hrq() As Talledex.UAU.DAL.JoinCondition
			Get
				If _MultiNiveis_hrq_J Is Nothing Then
					_MultiNiveis_hrq_J = TearOff.MultiNiveis_hrq
				End If
				Return _MultiNiveis_hrq_J
			End Get
		End Property

		Public ReadOnly Property AtInat_hrq() As Talledex.UAU.DAL.JoinCondition
			Get
				If _AtInat_hrq_J Is Nothing Then
					_AtInat_hrq_J = TearOff.AtInat_hrq
				End If
				Return _AtInat_hrq_J
			End Get
		End Property

		Private _Cod_hrq_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descr_hrq_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataCad_hrq_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrCad_hrq_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Anexos_hrq_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ComCaptador_hrq_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _MultiNiveis_hrq_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _AtInat_hrq_J As Talledex.UAU.DAL.JoinCondition = Nothing

	End Class

	''' <summary>
	''' Indexes the registered joins by alias. A missing alias returns Nothing, so callers must
	''' check for Nothing before using the JoinClause.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If (MyBase.Contains(JoinedAlias)) Then
					' Each lookup returns a new JoinClause. Only the conditions stored in the
					' underlying JoinParameter persist between lookups.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' Moves the cursor by rewinding and stepping forward, so the cost grows with the index. An
	''' index at or past RowCount steps RowCount - 1 times and ends on the last row. An index of
	''' zero or less stays on the first row. For example, with 5 rows, Index 3 makes 3 MoveNext
	''' calls and lands on the fourth row, and Index 7 makes 4 calls.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim i As Integer
			' The loop runs from 0 to RowCount - 2, which is RowCount - 1 steps. On an empty
			' recordset, Index 0 enters this branch because 0 >= 0. The loop then runs zero times
			' and only Rewind happens.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			Dim i As Integer
			For i = 0 To Index - 1
				Me.MoveNext()
			Next i
		End If
	End Sub

	''' <summary>
	''' Built on first read and handed to Query.SetJoins only then. Every later read returns that
	''' same registered list.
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

	Private _joins As JoinsProxy = Nothing
#End Region

#End Region

#Region "Helper Methods"

#Region "Form Validation"

	Private Sub ValidaDados(ByVal objHierarquiaInfo As HierarquiaInfo)
		Try
			' Only the not-null checks run. The Catch rethrows with Throw, which keeps the
			' original stack trace.
			ValidaDadosNotNull(objHierarquiaInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Cod_hrq As Int32)
	End Sub

#End Region

	''' <summary>
	''' Collects the name of every missing required field before throwing, so a single exception
	''' reports all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(objHierarquiaInfo As HierarquiaInfo)
		Dim strBuffer As String = ""
		Try
			' Only Nothing is flagged. An empty Descr_hrq or UsrCad_hrq passes this check.
			If (objHierarquiaInfo.Descr_hrq Is Nothing) Then
				strBuffer += "Descr_hrq,"
			End If
			' A DataCad_hrq equal to the value produced by this CDate call is treated as missing.
			If (objHierarquiaInfo.DataCad_hrq = CDate("#12:00:00 AM#")) Then
				strBuffer += "DataCad_hrq,"
			End If
			If (objHierarquiaInfo.UsrCad_hrq Is Nothing) Then
				strBuffer += "UsrCad_hrq,"
			End If

			If (strBuffer <> "") Then
				' For example, if both Descr_hrq and UsrCad_hrq are Nothing, the second argument
				' is "Descr_hrq,UsrCad_hrq,", with a trailing comma.
				Throw New ExceptionValoresInvalidos("", strBuffer)
			End If

		Catch e As Exception
			Throw
		End Try
	End Sub

#Region "        AddNew        "
	''' <summary>
	''' Validates first, then either updates a loaded row with the same key or appends a new row,
	''' and copies every field from the Info onto the current row.
	''' </summary>
	Public Overloads Sub AddNew(objHierarquiaInfo As HierarquiaInfo)
		Try
			ValidaDados(objHierarquiaInfo)

			If (Me.RowCount <> 0) Then
				' FindByPrimaryKey moves the cursor. Being at EOF afterwards means no loaded row
				' has this key, so a new row is added. Otherwise the found row is overwritten in
				' place.
				MyBase.FindByPrimaryKey(objHierarquiaInfo)
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded there is nothing to search, so a row is added directly.
				MyBase.AddNew()
			End If

			Me.Cod_hrq = objHierarquiaInfo.Cod_hrq
			Me.Descr_hrq = objHierarquiaInfo.Descr_hrq
			Me.DataCad_hrq = objHierarquiaInfo.DataCad_hrq
			Me.UsrCad_hrq = objHierarquiaInfo.UsrCad_hrq
			' Anexos_hrq is the only column whose null state is carried over from the Info. The
			' other byte columns are always copied as values.
			If (objHierarquiaInfo.IsColumnNull(objHierarquiaInfo.ColumnNames().Anexos_hrq)) Then
				MyBase.SetColumnNull(objHierarquiaInfo.ColumnNames().Anexos_hrq)
			Else
				Me.Anexos_hrq = objHierarquiaInfo.Anexos_hrq
			End If
			Me.ComCaptador_hrq = objHierarquiaInfo.ComCaptador_hrq
			Me.MultiNiveis_hrq = objHierarquiaInfo.MultiNiveis_hrq
			Me.AtInat_hrq = objHierarquiaInfo.AtInat_hrq

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Insert(objHierarquiaInfo As HierarquiaInfo)
		Try
			' Validation runs before the base Insert, so an ExceptionValoresInvalidos stops the
			' insert before the base is reached.
			ValidaDados(objHierarquiaInfo)
			MyBase.Insert(objHierarquiaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Alter(objHierarquiaInfo As HierarquiaInfo)
		Try
			' The same validation guards Alter, so an update never proceeds with a missing
			' required field.
			ValidaDados(objHierarquiaInfo)
			MyBase.Alter(objHierarquiaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "        Delete        "

	Public Sub Delete(Cod_hrq As Int32)
		Try
			ValidaDELETE(Cod_hrq)
			' Only the key is set on the new Info. The delete path needs nothing but Cod_hrq.
			Dim objHierarquiaInfo As New HierarquiaInfo
			objHierarquiaInfo.Cod_hrq = Cod_hrq
			Delete(objHierarquiaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(objHierarquiaInfo As HierarquiaInfo)
		Dim objHierarquia As New Hierarquia
		Try
			ValidaDELETE(objHierarquiaInfo.Cod_hrq)
			' After the base Delete, the matching row is also removed from the rows already loaded
			' in this entity, as long as any rows are loaded.
			MyBase.Delete(objHierarquiaInfo)

			If (Me.RowCount <> 0) Then
				' The position and filter are stored before FindByPrimaryKey moves the cursor, and
				' RestaurarPosicaoFiltro puts them back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objHierarquiaInfo2 As New HierarquiaInfo
				' A separate Info carries only the key, so FindByPrimaryKey searches on Cod_hrq
				' alone.
				objHierarquiaInfo2.Cod_hrq = objHierarquiaInfo.Cod_hrq
				MyBase.FindByPrimaryKey(objHierarquiaInfo2)
				If (Not Me.DefaultView.EOF) Then
					' The current row is deleted from the view and AcceptChanges is called for
					' that row only. Other pending changes in the recordset are not affected.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "        GetInfoData        "

	''' <summary>
	''' Returns an Info object with default values when the recordset has no current row, that is,
	''' when BOF or EOF is set.
	''' </summary>
	Public Function GetInfoData() As HierarquiaInfo

		Dim objHierarquia As New HierarquiaInfo

		If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
			objHierarquia.Cod_hrq = Me.Cod_hrq
			objHierarquia.Descr_hrq = Me.Descr_hrq
			objHierarquia.DataCad_hrq = Me.DataCad_hrq
			objHierarquia.UsrCad_hrq = Me.UsrCad_hrq
			' When Anexos_hrq is null it is not copied, so the Info keeps the value it had when it
			' was created.
			If Not MyBase.IsColumnNull("Anexos_hrq") Then
				objHierarquia.Anexos_hrq = Me.Anexos_hrq
			End If
			objHierarquia.ComCaptador_hrq = Me.ComCaptador_hrq
			objHierarquia.MultiNiveis_hrq = Me.MultiNiveis_hrq
			objHierarquia.AtInat_hrq = Me.AtInat_hrq
		End If

		Return objHierarquia
	End Function
#End Region

#End Region
End Class
