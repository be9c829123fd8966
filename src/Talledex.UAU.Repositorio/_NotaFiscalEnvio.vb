' Maps the NotaFiscalEnvio table onto the base entity, with rows identified by the three key
' columns Empresa_nfev, NumNflt_nfev and NumNf_nfev. Typed and string properties read and write
' the current row through the base field accessors, and the insert, update and delete command
' builders turn the same three ADODB parameters into SQL text. The Info-based AddNew, Insert,
' Alter and Delete run the Valida routines before handing off to the base class. Delete also
' removes the matching row from the loaded view while keeping the cursor position and filter.
' Where, Aggregate and Joins are created on first access and register parameters on the base Query
' object, so repeated tear-off access adds repeated parameters.
Imports Talledex.UAU.DAL 
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so instances come only from a derived class; all data access goes through
''' the SqlClientEntity members reached via MyBase.
''' </summary>
Public MustInherit Class _NotaFiscalEnvio
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed and string property passes the slot together
	''' with the column name to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource is the table name reused by LoadAll, LoadByPrimaryKey, the insert and delete
		' commands, and the where-parameter registration.
		Me.QuerySource = "NotaFiscalEnvio"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() as Boolean
	
		' The SELECT is built with no parameters, and the Boolean from LoadFromSql is returned
		' unchanged.
		Return  MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource )

	End Function

	Public Overridable Function LoadByPrimaryKey(Empresa_nfev As Short, NumNflt_nfev As Int32, NumNf_nfev As Int32) As Boolean

		' The dictionary is both rendered into a declaration prefix by CriaDeclaracaoParametros
		' and passed to LoadFromSql, so the key values travel as parameters rather than as SQL
		' text.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim strWherePrimaryKey As String = ""

		' Each access to a Parameters property calls CriaADODBAParameter again, so these keys are
		' separate Parameter objects from those used by the commands below.
		parametros.Add(_NotaFiscalEnvio.Parameters.Empresa_nfev, Empresa_nfev)
		parametros.Add(_NotaFiscalEnvio.Parameters.NumNf_nfev, NumNf_nfev)
		parametros.Add(_NotaFiscalEnvio.Parameters.NumNflt_nfev, NumNflt_nfev)


		Dim strSQLSELECT As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		strSQLSELECT &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWherePrimaryKey

		strWherePrimaryKey = MyBase.GetWherePrimaryKey()


		' The primary key condition from GetWherePrimaryKey is appended after the SELECT text,
		' which ends with "WHERE ".
		Return MyBase.LoadFromSql(strSQLSELECT & strWherePrimaryKey, parametros)

	End Function

	''' <summary>
	''' Cache for ColumnNamesCOM, created on the first call and returned on every later call.
	''' </summary>
	Dim aef As NotaFiscalEnvioColumnNames

	Public Function ColumnNamesCOM() As NotaFiscalEnvioColumnNames

		If (aef Is Nothing) Then
		
			aef = New NotaFiscalEnvioColumnNames()
			
		End If

		Return aef

	End Function

	Public Overridable Property Empresa_nfev As Short
		Get
			' The typed getters and setters leave type conversion to the base Get/Set helpers;
			' only the Field slot and the column name identify the column.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_nfev, ColumnNames.Empresa_nfev))
		End Get
		Set(value As short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_nfev, ColumnNames.Empresa_nfev), value)
		End Set
	End Property

	Public Overridable Property NumNf_nfev As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumNf_nfev, ColumnNames.NumNf_nfev))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumNf_nfev, ColumnNames.NumNf_nfev), value)
		End Set
	End Property

	Public Overridable Property NumNflt_nfev As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumNflt_nfev, ColumnNames.NumNflt_nfev))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumNflt_nfev, ColumnNames.NumNflt_nfev), value)
		End Set
	End Property


	''' <summary>
	''' The string properties map a null column to String.Empty and back. Reading a null
	''' Empresa_nfev gives "", and assigning "" marks the column null instead of converting it.
	''' </summary>
	Public Overridable Property s_Empresa_nfev As String
		Get
			If (MyBase.IsColumnNull(ColumnNames.Empresa_nfev)) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_nfev, ColumnNames.Empresa_nfev))
			End If
		End Get
		Set(Value As String)
			If  (String.Empty = Value) Then
				MyBase.SetColumnNull(ColumnNames.Empresa_nfev)
			Else
				' The converted value is assigned through the typed property, so the write takes
				' the same GetField/SetShort path as a direct assignment.
				Empresa_nfev = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumNf_nfev As String
		Get
			If (MyBase.IsColumnNull(ColumnNames.NumNf_nfev)) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNf_nfev, ColumnNames.NumNf_nfev))
			End If
		End Get
		Set(Value As String)
			If  (String.Empty = Value) Then
				MyBase.SetColumnNull(ColumnNames.NumNf_nfev)
			Else
				NumNf_nfev = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumNflt_nfev As String
		Get
			If (MyBase.IsColumnNull(ColumnNames.NumNflt_nfev)) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNflt_nfev, ColumnNames.NumNflt_nfev))
			End If
		End Get
		Set(Value As String)
			If  (String.Empty = Value) Then
				MyBase.SetColumnNull(ColumnNames.NumNflt_nfev)
			Else
				NumNflt_nfev = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' One WhereClause per entity, created on first access and bound to Me, so conditions added
	''' through it accumulate on this entity's Query.
	''' </summary>
	Public ReadOnly Property Where As WhereClause

		Get
			
			If _whereClause Is Nothing Then

				_whereClause = New WhereClause(Me)

			End If

			Return _whereClause

		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created lazily like Where; every aggregate added through it lands on this entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause

		Get

			If _aggregateClause Is Nothing Then

				_aggregateClause = New AggregateClause(Me)

			End If

			Return _aggregateClause

		End Get

	End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' CreateParameters always appends three parameters, so both builders are non-empty and
		' trimming the last character always removes a trailing comma.
		Dim cmd As Command= New CommandClass()
		Dim strSQLCamposLista As StringBuilder = New StringBuilder()
		Dim strSQLValoresLista As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' The column list comes from the parameter names with "@" removed, and each column gets
		' one positional "?", so column order and placeholder order both follow CreateParameters.
		For Each p As Parameter In cmd.Parameters
			strSQLCamposLista.Append("[")
			strSQLCamposLista.Append(p.Name.Replace("@", ""))
			strSQLCamposLista.Append("],")
			strSQLValoresLista.Append("?,")
		Next

		' With the three parameters this yields INSERT INTO [NotaFiscalEnvio]
		' ([Empresa_nfev],[NumNf_nfev],[NumNflt_nfev]) VALUES (?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLCamposLista.ToString(0, strSQLCamposLista.Length - 1), strSQLValoresLista.ToString(0, strSQLValoresLista.Length - 1))

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The UPDATE text is produced by the base class from the same parameter collection the
		' insert uses.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmdWhere as StringBuilder = New StringBuilder()
		Dim cmd as Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The parameters are appended in the same order CreateParameters uses; the declaration
		' prefix from CriaDeclaracaoParametros is written first and the DELETE is concatenated
		' after it.
		cmd.Parameters.Append(_NotaFiscalEnvio.Parameters.Empresa_nfev)
		cmd.Parameters.Append(_NotaFiscalEnvio.Parameters.NumNf_nfev)
		cmd.Parameters.Append(_NotaFiscalEnvio.Parameters.NumNflt_nfev)

		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE " & "FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()


		Return cmd

	End Function

	''' <summary>
	''' This order (Empresa, NumNf, NumNflt) fixes the column and placeholder order in
	''' GetInsertCommand.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(_NotaFiscalEnvio.Parameters.Empresa_nfev)
		cmd.Parameters.Append(_NotaFiscalEnvio.Parameters.NumNf_nfev)
		cmd.Parameters.Append(_NotaFiscalEnvio.Parameters.NumNflt_nfev)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The key names are listed as Empresa_nfev, NumNflt_nfev, NumNf_nfev, which is the
		' argument order of LoadByPrimaryKey and Delete, not the order of CreateParameters.
		Return New String() {"Empresa_nfev", "NumNflt_nfev", "NumNf_nfev"}
	End Function

	Public Sub Item(ByVal Index As Integer)

		' Index is zero-based. An Index of RowCount or more moves to the last row. An Index of
		' zero or less stays on the first row. For example, Index 2 rewinds and moves twice,
		' landing on the third row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' The loop runs RowCount - 1 times: with RowCount 5 it makes four moves and ends on
			' the fifth row. With RowCount 0 the bound is -2 and no move is made.
			For count As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			' The bound Index - 1 gives exactly Index moves after Rewind.
			For count As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

	End Sub

	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins As JoinsProxy

		Get

			' The proxy is handed to Query.SetJoins only on creation, so every join added through
			' Joins later is visible to the same Query.
			If _joins is Nothing
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins

		End Get

	End Property


	Private Sub ValidaDados(ByVal objNotaFiscalEnvioInfo As NotaFiscalEnvioInfo)
		Try
			' The catch only rethrows with Throw, which keeps the original stack trace.
			ValidaDadosNotNull(objNotaFiscalEnvioInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_nfev As Short, ByVal NumNflt_nfev As Int32, ByVal NumNf_nfev As Int32)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objNotaFiscalEnvioInfo As NotaFiscalEnvioInfo)
		Dim ex_msg As String = ""

		Try


			' A non-empty message is raised as one ExceptionValoresInvalidos whose first argument
			' is empty.
			If ex_msg <> "" Then
				Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", ex_msg)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
	Public Overloads Sub AddNew(ByVal objNotaFiscalEnvioInfo As NotaFiscalEnvioInfo)

		Try

			' Validation runs before any row is added or changed, so a thrown exception leaves the
			' recordset untouched.
			ValidaDados(objNotaFiscalEnvioInfo)

			' With rows loaded, a new row is added only when FindByPrimaryKey leaves DefaultView
			' at EOF. Otherwise the found row stays current and receives the key values below.
			' With no rows, a row is always added.
			If Not (Me.RowCount = 0) Then
				Me.FindByPrimaryKey(objNotaFiscalEnvioInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key values are written through the typed properties into whichever row is
			' current after the branch above.
			Me.Empresa_nfev = objNotaFiscalEnvioInfo.Empresa_nfev
			Me.NumNf_nfev = objNotaFiscalEnvioInfo.NumNf_nfev
			Me.NumNflt_nfev = objNotaFiscalEnvioInfo.NumNflt_nfev

		Catch ex As Exception
			Throw
		End Try

	End Sub


	Public Overloads Sub Insert(ByVal objNotaFiscalEnvioInfo As NotaFiscalEnvioInfo)

		Try
			ValidaDados(objNotaFiscalEnvioInfo)

			' The Info object is passed unchanged to the base Insert once ValidaDados returns.
			MyBase.Insert(objNotaFiscalEnvioInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub Alter(ByVal objNotaFiscalEnvioInfo As NotaFiscalEnvioInfo)

		Try
			ValidaDados(objNotaFiscalEnvioInfo)

			' Same order as Insert: validate, then the base Alter.
			MyBase.Alter(objNotaFiscalEnvioInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub Delete(ByVal Empresa_nfev As Short, ByVal NumNflt_nfev As Int32, ByVal NumNf_nfev As Int32)

		Try
			ValidaDELETE(Empresa_nfev, NumNflt_nfev, NumNf_nfev)

			' The keys are wrapped in a fresh Info and routed to the Info overload, so both Delete
			' forms share the in-memory cleanup.
			Dim objInfo As NotaFiscalEnvioInfo = New NotaFiscalEnvioInfo()
			objInfo.Empresa_nfev = Empresa_nfev
			objInfo.NumNf_nfev = NumNf_nfev
			objInfo.NumNflt_nfev = NumNflt_nfev
			Delete(objInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub Delete(ByVal objNotaFiscalEnvioInfo As NotaFiscalEnvioInfo)

		Dim objRepositorio As New NotaFiscalEnvio()

		Try

			ValidaDELETE(objNotaFiscalEnvioInfo.Empresa_nfev, objNotaFiscalEnvioInfo.NumNflt_nfev, objNotaFiscalEnvioInfo.NumNf_nfev)

			' The base Delete runs first; the loaded view is synced only after it returns without
			' throwing.
			MyBase.Delete(objNotaFiscalEnvioInfo)

			If Not (Me.RowCount = 0) Then

				' FindByPrimaryKey moves the cursor, so position and filter are stored here and
				' restored below whether or not a row was found.
				Me.ArmazenarPosicaoEFiltro()
				Dim objInfo As NotaFiscalEnvioInfo = New NotaFiscalEnvioInfo()
				objInfo.Empresa_nfev = objNotaFiscalEnvioInfo.Empresa_nfev
				objInfo.NumNf_nfev = objNotaFiscalEnvioInfo.NumNf_nfev
				objInfo.NumNflt_nfev = objNotaFiscalEnvioInfo.NumNflt_nfev
				Me.FindByPrimaryKey(objInfo)

				If (Not Me.DefaultView.EOF) Then
					' Both calls use adAffectCurrent, so only the row found for this key is
					' removed from the view.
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
	''' Returns an Info with default key values when there is no current row, that is, when BOF or
	''' EOF is true.
	''' </summary>
	Public Function GetInfoData() As NotaFiscalEnvioInfo
		Dim objInfo As NotaFiscalEnvioInfo = New NotaFiscalEnvioInfo()

		' The condition is false when EOF or BOF is set. So the block runs only when the cursor
		' sits on a row.
		If  (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			objInfo.Empresa_nfev = Empresa_nfev
			objInfo.NumNf_nfev = NumNf_nfev
			objInfo.NumNflt_nfev = NumNflt_nfev

		End If

		Return objInfo

	End Function

	''' <summary>
	''' Parameter names carry the "@" prefix that the insert builder and AddJoinCondition strip to
	''' get column names. Empresa_nfev is SmallInt to match its Short property, and the two numbers
	''' are Int.
	''' </summary>
	<ComVisible(False)>Public Class Parameters 

		Public Shared ReadOnly Property Empresa_nfev() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfev",SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumNf_nfev() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNf_nfev",SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumNflt_nfev() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNflt_nfev",SqlDbType.Int, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants are the column names passed to GetField, IsColumnNull, SetColumnNull and the
	''' where, aggregate and join parameters.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames

		Public Const Empresa_nfev = "Empresa_nfev"
		Public Const NumNf_nfev = "NumNf_nfev"
		Public Const NumNflt_nfev = "NumNflt_nfev"

		Public Sub New() 
		End Sub

	End Class
	''' <summary>
	''' Returns the same strings as ColumnNames, but as instance properties, reached through
	''' ColumnNamesCOM.
	''' </summary>
	<ComClass()>
	Public Class NotaFiscalEnvioColumnNames
		Public ReadOnly Property Empresa_nfev As String
			Get
				Return "Empresa_nfev"
			End Get
		End Property
		Public ReadOnly Property NumNf_nfev As String
			Get
				Return "NumNf_nfev"
			End Get
		End Property
		Public ReadOnly Property NumNflt_nfev As String
			Get
				Return "NumNflt_nfev"
			End Get
		End Property
	End Class
	''' <summary>
	''' The Field properties start as Nothing and are filled through GetField by the property
	''' accessors.
	''' </summary>
	Private class MyFields

#Region "Columm Names"

		 Public Property Empresa_nfev As Field 
		 Public Property NumNf_nfev As Field 
		 Public Property NumNflt_nfev As Field 
#End Region
	End Class

	''' <summary>
	''' Wraps the entity so column conditions can be added to its Query without the caller building
	''' WhereParameter objects.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

		#Region "TearOff's"
			Public ReadOnly Property Empresa_nfev() As WhereParameter
				Get
					' Every read of a TearOff property creates and registers a new Equal condition
					' under QuerySource, so reading NumNf_nfev twice here adds two conditions on
					' that column.
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Empresa_nfev, Parameters.Empresa_nfev, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNf_nfev() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.NumNf_nfev, Parameters.NumNf_nfev, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNflt_nfev() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.NumNflt_nfev, Parameters.NumNflt_nfev, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property


		#End Region	

			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Empresa_nfev() As WhereParameter 
			Get
				' The cached properties call TearOff only once, so repeated reads return the same
				' registered condition until WhereClauseReset.
				If _Empresa_nfev_W Is Nothing Then
					_Empresa_nfev_W = TearOff.Empresa_nfev
				End If
				Return _Empresa_nfev_W
			End Get
		End Property

		Public ReadOnly Property NumNf_nfev() As WhereParameter 
			Get
				If _NumNf_nfev_W Is Nothing Then
					_NumNf_nfev_W = TearOff.NumNf_nfev
				End If
				Return _NumNf_nfev_W
			End Get
		End Property

		Public ReadOnly Property NumNflt_nfev() As WhereParameter 
			Get
				If _NumNflt_nfev_W Is Nothing Then
					_NumNflt_nfev_W = TearOff.NumNflt_nfev
				End If
				Return _NumNflt_nfev_W
			End Get
		End Property

		Private _Empresa_nfev_W As WhereParameter = Nothing
		Private _NumNf_nfev_W As WhereParameter = Nothing
		Private _NumNflt_nfev_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the cached fields and flushing the Query together keeps them in step; clearing
		''' only one would make the next read skip or duplicate registration.
		''' </summary>
		Public Sub WhereClauseReset()

		#Region "Where Clause Reset"
			_Empresa_nfev_W = Nothing
			_NumNf_nfev_W = Nothing
			_NumNflt_nfev_W = Nothing
		#End Region

			_entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregates: each TearOff read registers a new AggregateParameter,
	''' and the cached properties register once.
	''' </summary>
	<ComVisible(False)>Public Class AggregateClause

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
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_nfev() As AggregateParameter
				Get
					' The column name and typed Parameter are passed together, and the parameter
					' is added to the Query before it is returned.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_nfev, Parameters.Empresa_nfev)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNf_nfev() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNf_nfev, Parameters.NumNf_nfev)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNflt_nfev() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNflt_nfev, Parameters.NumNflt_nfev)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	#End Region	

	Public ReadOnly Property Empresa_nfev() As AggregateParameter 
		Get
			If _Empresa_nfev_W Is Nothing Then
				_Empresa_nfev_W = TearOff.Empresa_nfev
			End If
			Return _Empresa_nfev_W
		End Get
	End Property

	Public ReadOnly Property NumNf_nfev() As AggregateParameter 
		Get
			If _NumNf_nfev_W Is Nothing Then
				_NumNf_nfev_W = TearOff.NumNf_nfev
			End If
			Return _NumNf_nfev_W
		End Get
	End Property

	Public ReadOnly Property NumNflt_nfev() As AggregateParameter 
		Get
			If _NumNflt_nfev_W Is Nothing Then
				_NumNflt_nfev_W = TearOff.NumNflt_nfev
			End If
			Return _NumNflt_nfev_W
		End Get
	End Property

		Private _Empresa_nfev_W As AggregateParameter = Nothing
		Private _NumNf_nfev_W As AggregateParameter = Nothing
		Private _NumNflt_nfev_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached parameters and flushes the Query's aggregates together, so the next
		''' read of a cached property registers a fresh aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

		#Region "Aggregate Clause Reset"
		_Empresa_nfev_W = Nothing
		_NumNf_nfev_W = Nothing
		_NumNflt_nfev_W = Nothing
		#End Region

			_entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
		''' <summary>
		''' Wraps one JoinParameter; conditions are stored in its JoinConditions dictionary keyed by
		''' column text, which makes lookups by the same key return the existing condition.
		''' </summary>
		<ComVisible(False)>
		Public Class JoinClause

			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub
		
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If

					Return _tearOff
				End Get
			End Property
			''' <summary>
			''' Adiciona uma coluna vinda de uma tabela que foi definida pela clausula JOIN
			''' </summary>
			''' <param name="ColumnName">Nome da coluna da tabela que foi associada a clausula JOIN</param>
			Public Sub AddResultColumn(ColumnName as string)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
			''' <summary>
			''' Remove todos os colunas adicionais definidas anteriormente 
			''' ao metodo AddResultColumn(s)
			''' </summary>
			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
			''' <summary>
			''' Remove todos os parametros adicionados 
			''' ao metodo AddJoinCondition
			''' </summary>
			Protected Sub ClearJoinConditions()
				' The cached fields are cleared along with the dictionary; otherwise the cached
				' properties would keep returning conditions that are no longer in JoinConditions.
				_joinparameter.JoinConditions.Clear()
				_Empresa_nfev_J = Nothing
				_NumNf_nfev_J = Nothing
				_NumNflt_nfev_J = Nothing
			End Sub

		''' <summary>
		''' Adiciona uma condição para o INNER JOIN, se a condição já existir, ela será retornada
		''' </summary>
		''' <param name="FromJoinClause">Refrencia a tabela que a condição será adicionada, se este parametro for null, então será considerada a tabela principal da consulta</param>
		''' <param name="ColumnParameter">Parametro com o nome da coluna que será adicionada na condição</param>
		''' <param name="Operand">Operador da Condição (Pode ser: AND, OR, AND NOT, OR NOT)</param>
		''' <returns>Retorna uma condição associada ao alias da tabela que foi definida na clausula JOIN</returns>
		Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter as Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

			Dim retorno As JoinCondition
			Dim JoinColName As String

			' With no FromJoinClause the key is the bare column, e.g. "@NumNf_nfev" becomes
			' "NumNf_nfev". With an alias A it becomes "[A].[NumNf_nfev]".
			If (FromJoinClause Is Nothing)
			
				JoinColName = ColumnParameter.Name.Replace("@","") 

			else
			
				JoinColName = "["+ FromJoinClause._joinparameter.JoinedAlias +"].["+ ColumnParameter.Name.Replace("@","") +"]" 

			End If

			' An existing condition is returned as it is, keeping the operand it was created with
			' even if a different Operand is passed now.
			If _joinparameter.JoinConditions.ContainsKey(JoinColName) then
				retorno = _joinparameter.JoinConditions(JoinColName)
			else
				' The condition is created with the given operand.
				retorno = New JoinCondition(JoinColName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(retorno)		
			End If

			Return retorno

		End Function

	#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_nfev As JoinCondition
				Get
					Dim retorno As JoinCondition
					' The lookup key is the bare column name, the same key AddJoinCondition builds
					' when FromJoinClause is Nothing. Whichever call comes first creates the
					' condition and the other returns it; only this path sets the table argument
					' to "NotaFiscalEnvio".
					If _clause.JoinConditions.ContainsKey("Empresa_nfev") then

						retorno = _clause.JoinConditions("Empresa_nfev")

					else

					retorno = New JoinCondition(ColumnNames.Empresa_nfev, Parameters.Empresa_nfev, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEnvio")
					_clause.AddJoinCondition(retorno)		

					End If


					Return retorno

				End Get
			End Property

			Public ReadOnly Property NumNf_nfev As JoinCondition
				Get
					Dim retorno As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumNf_nfev") then

						retorno = _clause.JoinConditions("NumNf_nfev")

					else

					retorno = New JoinCondition(ColumnNames.NumNf_nfev, Parameters.NumNf_nfev, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEnvio")
					_clause.AddJoinCondition(retorno)		

					End If


					Return retorno

				End Get
			End Property

			Public ReadOnly Property NumNflt_nfev As JoinCondition
				Get
					Dim retorno As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumNflt_nfev") then

						retorno = _clause.JoinConditions("NumNflt_nfev")

					else

					retorno = New JoinCondition(ColumnNames.NumNflt_nfev, Parameters.NumNflt_nfev, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEnvio")
					_clause.AddJoinCondition(retorno)		

					End If


					Return retorno

				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	#End Region	

			Public ReadOnly Property Empresa_nfev As JoinCondition
				Get
					' Cached like the where properties, but TearOff itself does not duplicate
					' here, because it reuses any condition already under the key.
					If _Empresa_nfev_J Is Nothing Then
						_Empresa_nfev_J = TearOff.Empresa_nfev
					End If
					Return _Empresa_nfev_J
				End Get
			End Property

			Public ReadOnly Property NumNf_nfev As JoinCondition
				Get
					If _NumNf_nfev_J Is Nothing Then
						_NumNf_nfev_J = TearOff.NumNf_nfev
					End If
					Return _NumNf_nfev_J
				End Get
			End Property

			Public ReadOnly Property NumNflt_nfev As JoinCondition
				Get
					If _NumNflt_nfev_J Is Nothing Then
						_NumNflt_nfev_J = TearOff.NumNflt_nfev
					End If
					Return _NumNflt_nfev_J
				End Get
			End Property

	Private _Empresa_nfev_J As JoinCondition = Nothing
	Private _NumNf_nfev_J As JoinCondition = Nothing
	Private _NumNflt_nfev_J As JoinCondition = Nothing

			Private _joinparameter As JoinParameter = Nothing
			Private _tearOff As TearOffJoinParameter
		
		End Class
	''' <summary>
	''' Exposes the joins list with typed JoinClause access by alias.
	''' </summary>
	<ComVisible(False)>
	Public class JoinsProxy 
		Inherits DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An unknown alias returns Nothing. A known alias gets a new JoinClause wrapper on
				' each lookup, so the cached _J fields do not carry across lookups, although the
				' conditions stay in the shared JoinParameter.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
End Class
