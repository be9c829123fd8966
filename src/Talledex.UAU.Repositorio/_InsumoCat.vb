' Maps the InsumoCat table, keyed by CodCat_ci and CodIns_ci, onto a typed entity built over the
' recordset kept by SqlClientEntity. Load methods fill the base recordset, and the typed
' properties then read or write the current row. The InsumoCatInfo methods check the two key
' fields for Nothing before handing the object to the base class, which runs the insert, update
' and delete commands built here. Where, Aggregate and Joins are created on first use and register
' their conditions on the base Query, so those conditions build up until the matching reset or
' clear method is called.
Option Explicit On
Option Strict On

Partial Public MustInherit Class _InsumoCat
	inherits Talledex.UAU.DAL.SqlClientEntity
	
	''' <summary>
	''' Holds one field slot per column; each typed property passes its slot, with the column name,
	''' to the base GetField helper.
	''' </summary>
	Private fields As New MyFields
		
	Public Sub New() 
		' Every statement built in this class, and every Where condition it registers, names this
		' table through QuerySource.
		Me.QuerySource = "InsumoCat"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " & MyBase.QuerySource)
	End Function
	
	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodCat_ci As System.String, CodIns_ci As System.String) As Boolean
		' Parameters are added as CodIns_ci then CodCat_ci, so the declaration prefix built from
		' _params follows that order.
		Dim _params As New Collections.Specialized.ListDictionary
		Dim _where As String = ""
		
		_params.Add(_InsumoCat.Parameters.CodIns_ci, CodIns_ci)
		_params.Add(_InsumoCat.Parameters.CodCat_ci, CodCat_ci)
		
		' _where is still empty here, so strSQL ends at "WHERE ". The key predicate from
		' GetWherePrimaryKey is appended only in the LoadFromSql call below.
		Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(_params) & "SELECT * FROM [" & MyBase.QuerySource & "] WHERE " & _where
		
		_where = MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(strSQL & _where, _params)
	End Function
	
	Private _xc As _InsumoCat.InsumoCatColumnNames
	
	Public Function ColumnNamesCOM() As _InsumoCat.InsumoCatColumnNames
	
		' The column-name object is created once and then reused on later calls.
		If _xc Is Nothing Then
			_xc = New _InsumoCat.InsumoCatColumnNames()
			
		End If
		
		Return _xc
	End Function
	
	Public Overridable Property CodIns_ci() As System.String
		Get
			' Reads go through the base helpers, which receive this column's MyFields slot and its
			' name. The s_ form of this property maps a null column to an empty string.
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_ci, _InsumoCat.ColumnNames.CodIns_ci))
		End Get			
		Set(value As System.String )
			MyBase.SetString(MyBase.GetField(fields.CodIns_ci, _InsumoCat.ColumnNames.CodIns_ci), value)
		End Set
	End Property
	
	Public Overridable Property CodCat_ci() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCat_ci, _InsumoCat.ColumnNames.CodCat_ci))
		End Get			
		Set(value As System.String )
			MyBase.SetString(MyBase.GetField(fields.CodCat_ci, _InsumoCat.ColumnNames.CodCat_ci), value)
		End Set
	End Property
	
	Public Overridable Property Quem_ci() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Quem_ci, _InsumoCat.ColumnNames.Quem_ci))
		End Get			
		Set(value As System.String )
			MyBase.SetString(MyBase.GetField(fields.Quem_ci, _InsumoCat.ColumnNames.Quem_ci), value)
		End Set
	End Property
	
	
	Public Overridable Property s_CodIns_ci() As String
		Get
			' A null column reads as String.Empty, so a caller cannot tell null from an empty
			' value through this property.
			If MyBase.IsColumnNull(_InsumoCat.ColumnNames.CodIns_ci) then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_ci, _InsumoCat.ColumnNames.CodIns_ci))
			End If
		End Get			
		Set(value As String)
			' The setter works the other way round: assigning "" sets the column to null rather
			' than storing an empty string. Any other value goes through SetStringAsString into
			' the typed property.
			If String.Empty = value Then
			
				MyBase.SetColumnNull(_InsumoCat.ColumnNames.CodIns_ci)
			Else
				Me.CodIns_ci = MyBase.SetStringAsString(value)
			
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodCat_ci() As String
		Get
			If MyBase.IsColumnNull(_InsumoCat.ColumnNames.CodCat_ci) then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCat_ci, _InsumoCat.ColumnNames.CodCat_ci))
			End If
		End Get			
		Set(value As String)
			' Same mapping as s_CodIns_ci: "" stores null, and any other text is converted and
			' written to CodCat_ci.
			If String.Empty = value Then
			
				MyBase.SetColumnNull(_InsumoCat.ColumnNames.CodCat_ci)
			Else
				Me.CodCat_ci = MyBase.SetStringAsString(value)
			
			End If
		End Set
	End Property
	
	Public Overridable Property s_Quem_ci() As String
		Get
			If MyBase.IsColumnNull(_InsumoCat.ColumnNames.Quem_ci) then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Quem_ci, _InsumoCat.ColumnNames.Quem_ci))
			End If
		End Get			
		Set(value As String)
			' "" clears Quem_ci to null, so an empty string can never be saved through this
			' property.
			If String.Empty = value Then
			
				MyBase.SetColumnNull(_InsumoCat.ColumnNames.Quem_ci)
			Else
				Me.Quem_ci = MyBase.SetStringAsString(value)
			
			End If
		End Set
	End Property
	
	
	''' <summary>
	''' Created on first read of Where and then kept, so conditions added through it stay attached
	''' to this entity's Query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	
	Public ReadOnly Property Where() As WhereClause
		Get
			' The entity is passed in so the clause can reach its Query and QuerySource when it
			' registers conditions.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)			
				
			End If
			
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Created lazily like the where clause, and bound to this entity's Query.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
				
			End If
			
			Return _aggregateClause
		End Get
	End Property
		
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim sFields As New System.Text.StringBuilder
		Dim sValues As New System.Text.StringBuilder
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends all three columns, so the builders below are never empty, and
		' ToString(0, Length - 1) only removes the trailing comma.
		CreateParameters(cmd)
		
		Dim p As UAUADODB.Parameter
		For Each p In cmd.Parameters
			sFields.Append("[")
			sFields.Append(p.Name.Replace("@", ""))
			sFields.Append("],")
			sValues.Append("?,")
		Next
		
		' With the three parameters this gives "INSERT INTO [InsumoCat]
		' ([CodIns_ci],[CodCat_ci],[Quem_ci]) VALUES (?,?,?)". Column names come from the
		' parameter names with "@" removed, so each parameter name must match its column name.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sFields.ToString(0, sFields.Length - 1), sValues.ToString(0, sValues.Length - 1))
		Return cmd
	End Function
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)	
		' The update text is built by the base GetSQLUpdate from the same three parameters, in the
		' order CreateParameters appended them.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strWhere As New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
	 	
	 	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	 	' Only the two key parameters are appended, because the delete matches on the primary key
	 	' alone.
	 	cmd.Parameters.Append(_InsumoCat.Parameters.CodIns_ci)
	 	cmd.Parameters.Append(_InsumoCat.Parameters.CodCat_ci)
	 	' The command text starts with the declaration prefix built from these parameters, and the
	 	' DELETE statement is appended after it.
	 	cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	 	
	 	cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function
	
		
	Private Sub CreateParameters(cmd As UAUADODB.Command)
		' This order (CodIns_ci, CodCat_ci, Quem_ci) sets both the column order and the "?" order
		' of the insert, so parameter values must be bound in the same order.
		cmd.Parameters.Append(_InsumoCat.Parameters.CodIns_ci)
		cmd.Parameters.Append(_InsumoCat.Parameters.CodCat_ci)
		cmd.Parameters.Append(_InsumoCat.Parameters.Quem_ci)
	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Returns the two key column names, CodCat_ci first.
		Return New String () {"CodCat_ci", "CodIns_ci"}		
	End Function
			
	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so each call costs up to RowCount
	''' moves. An Index of 0 or less selects the first row. An Index of RowCount or more moves to
	''' the last row. Otherwise Index moves are made, so Index 2 lands on the third row.
	''' </summary>
	Public Sub Item(Index As Integer)
		' The first branch is tested before Index <= 0. With RowCount 0, an Index of 0 lands here,
		' the loop runs zero times and only Rewind happens.
		If (Index >= Me.RowCount) Then
			Dim I As Integer
			
			MyBase.Rewind()
			
			For I = 0 To Me.RowCount - 2
				MyBase.MoveNext()
			Next			
		ElseIf (Index <= 0) Then
			MyBase.Rewind()		
		Else
			Dim I As Integer
			
			MyBase.Rewind()	

			' Index moves from the rewound first row: Index 3 makes moves 0, 1 and 2 and lands on
			' the fourth row.
			For I = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
		
		
	End Sub
	
	Private _joins As JoinsProxy = Nothing 
	Public ReadOnly Property Joins As JoinsProxy
			Get
				' The proxy is registered with the base Query only once, when it is created. Later
				' reads return the same registered list.
				If _joins Is Nothing Then
					_joins = New JoinsProxy
					
					MyBase.Query.SetJoins(CType(_joins, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter))
				End If
	
				Return _joins
			End Get
	End Property	
	
	Private Sub ValidaDados(objInsumoCatInfo As InsumoCatInfo)
		Try
			
			' Validation currently consists of the Nothing checks on the key fields.
			Me.ValidaDadosNotNull(objInsumoCatInfo)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE (CodCat_ci as System.String, CodIns_ci as System.String)
		
	End Sub
	
	Private Sub ValidaDadosNotNull(objInsumoCatInfo As InsumoCatInfo)
		Dim strCampos As String = ""

		Try
			
			' Only Nothing is rejected, so an empty string passes. Quem_ci is not checked.
			If objInsumoCatInfo.CodIns_ci Is Nothing Then
				strCampos &= "CodIns_ci,"
			End If
			
			If objInsumoCatInfo.CodCat_ci Is Nothing Then
				strCampos &= "CodCat_ci,"
			End If
	
			' The names of the missing fields are collected with a trailing comma. If both keys
			' are Nothing, the message argument is "CodIns_ci,CodCat_ci,".
			If strCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
	
		Catch ex As Exception
			Throw
		End Try		
	End Sub
	
	Public Overloads Sub AddNew(objInsumoCatInfo As InsumoCatInfo)
		Try
			Me.ValidaDados(objInsumoCatInfo)

			' When rows are loaded, the method first searches for the key. If a row with that key
			' is found it becomes current and is overwritten below, so a duplicate key updates
			' that row instead of adding a second one. On EOF, or with no rows at all, a new row
			' is added.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objInsumoCatInfo)	
				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If				
		
			' The key fields are copied without a null check because ValidaDados has already
			' rejected Nothing.
			CodIns_ci = objInsumoCatInfo.CodIns_ci
			CodCat_ci = objInsumoCatInfo.CodCat_ci
			' A null Quem_ci in the info object is copied across as a null column, not as an empty
			' string.
			If objInsumoCatInfo.IsColumnNull(objInsumoCatInfo.ColumnNames().Quem_ci) Then
				MyBase.SetColumnNull(objInsumoCatInfo.ColumnNames().Quem_ci)
			Else
				Quem_ci = objInsumoCatInfo.Quem_ci
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Public Sub Insert(objInsumoCatInfo As InsumoCatInfo)
		Try
			Me.ValidaDados(objInsumoCatInfo)

			' The base Insert runs with the info object once the keys have passed validation.
			' Alter below follows the same pattern.
			MyBase.Insert(objInsumoCatInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Public Sub Alter(objInsumoCatInfo As InsumoCatInfo)
		Try
			Me.ValidaDados(objInsumoCatInfo)

			MyBase.Alter(objInsumoCatInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Public Sub Delete(CodCat_ci as System.String, CodIns_ci as System.String)
		Try
			Me.ValidaDELETE(CodCat_ci, CodIns_ci) 
			' Only the two key fields are set on the new info object, which is all the key-based
			' delete needs.
			Dim objInsumoCatInfo as InsumoCatInfo = New InsumoCatInfo()
			objInsumoCatInfo.CodIns_ci = CodIns_ci
			objInsumoCatInfo.CodCat_ci = CodCat_ci
			
			Delete(objInsumoCatInfo) 
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(objInsumoCatInfo As InsumoCatInfo)		
		Dim objInsumoCat As InsumoCat = New InsumoCat()		 
		Try
			Me.ValidaDELETE(objInsumoCatInfo.CodCat_ci, objInsumoCatInfo.CodIns_ci) 
			MyBase.Delete(objInsumoCatInfo)
			' After the base delete, a matching row may still be in the loaded recordset. The
			' current position and filter are saved so that the search by key does not leave the
			' caller's cursor or filter changed.
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()	
				' A separate info object carries only the two key fields for the search.
				Dim objInsumoCatToSeekInfo as InsumoCatInfo = New InsumoCatInfo()
				objInsumoCatToSeekInfo.CodIns_ci = objInsumoCatInfo.CodIns_ci
				objInsumoCatToSeekInfo.CodCat_ci = objInsumoCatInfo.CodCat_ci
				
				MyBase.FindByPrimaryKey(objInsumoCatToSeekInfo)				
				' The row is removed from the view only if the search found it. The changes are
				' then accepted for that current row only.
				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a matching row was found, which puts back the position and
				' filter saved above.
				MyBase.RestaurarPosicaoFiltro()
			End If	
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As InsumoCatInfo
		Dim objInsumoCatInfo as InsumoCatInfo = New InsumoCatInfo()
		
		' Fields are copied unless EOF or BOF is set, which means the view has no current row. In
		' that case an empty InsumoCatInfo is returned.
		If(Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then			
			
			objInsumoCatInfo.CodIns_ci = CodIns_ci
			objInsumoCatInfo.CodCat_ci = CodCat_ci
			' When Quem_ci is null it is left unset on the returned object instead of being copied
			' across.
			If Not IsColumnNull(ColumnNames.Quem_ci) Then
				objInsumoCatInfo.Quem_ci = Quem_ci
			End If
		End If	
		
		Return objInsumoCatInfo
	End Function

	<System.Runtime.InteropServices.ComVisible(false)>
	Public class Parameters	
		
		''' <summary>
		''' Each read calls the factory again; nothing is cached here. The sizes 10, 30 and 8 are
		''' the VarChar lengths used for CodIns_ci, CodCat_ci and Quem_ci.
		''' </summary>
		Public Shared ReadOnly Property CodIns_ci() As UAUADODB.Parameter 
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIns_ci", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodCat_ci() As UAUADODB.Parameter 
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCat_ci", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property Quem_ci() As UAUADODB.Parameter 
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Quem_ci", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' Instance properties expose the column names to COM callers, which cannot read the Const
	''' values in ColumnNames. Both classes return the same strings.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class InsumoCatColumnNames			
		
		Public ReadOnly Property CodIns_ci As String 
			Get
				Return "CodIns_ci"
			End Get
		End Property
		
		Public ReadOnly Property CodCat_ci As String 
			Get
				Return "CodCat_ci"
			End Get
		End Property
		
		Public ReadOnly Property Quem_ci As String 
			Get
				Return "Quem_ci"
			End Get
		End Property
		
	End Class	
	
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class ColumnNames		
		
		''' <summary>
		''' Compile-time names used by the typed properties, the where and aggregate builders, and
		''' the info-object calls.
		''' </summary>
		Public Const CodIns_ci As String = "CodIns_ci"
		Public Const CodCat_ci As String = "CodCat_ci"
		Public Const Quem_ci As String = "Quem_ci"
		
	End Class
		
	Private class MyFields
		Public Property CodIns_ci As UAUADODB.Field
		Public Property CodCat_ci As UAUADODB.Field
		Public Property Quem_ci As UAUADODB.Field
	End Class

	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class WhereClause
		
		''' <summary>
		''' The entity is kept so the tear-off can reach its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity

		End Sub		
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is created once per clause and shared by all three typed
				' properties.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Dim _CodIns_ci_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property CodIns_ci() As Talledex.UAU.DAL.WhereParameter
			Get
				' The first read registers one equality condition through the tear-off and caches
				' it. Later reads return that same parameter, so it is never registered twice.
				' Reading TearOff.CodIns_ci directly registers a new condition every time.
				If _CodIns_ci_W Is Nothing Then
					_CodIns_ci_W = TearOff.CodIns_ci
				End If
				Return _CodIns_ci_W
			End Get
		End Property
		Dim _CodCat_ci_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property CodCat_ci() As Talledex.UAU.DAL.WhereParameter
			Get
				If _CodCat_ci_W Is Nothing Then
					_CodCat_ci_W = TearOff.CodCat_ci
				End If
				Return _CodCat_ci_W
			End Get
		End Property
		Dim _Quem_ci_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property Quem_ci() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Quem_ci_W Is Nothing Then
					_Quem_ci_W = TearOff.Quem_ci
				End If
				Return _Quem_ci_W
			End Get
		End Property
		
		''' <summary>
		''' Clearing the caches together with flushing the query matters. Without it, a later read
		''' would return a parameter that is no longer registered on the Query.
		''' </summary>
		Public Sub WhereClauseReset()
		
			_CodIns_ci_W = Nothing
			_CodCat_ci_W = Nothing
			_Quem_ci_W = Nothing
				Me._entity.Query.FlushWhereParameters()
			
		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter

		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property CodIns_ci() As Talledex.UAU.DAL.WhereParameter
				Get
					' Each read builds a new equality condition and adds it to the entity's Query
					' under the entity's QuerySource. Two reads therefore add two conditions.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodIns_ci, Parameters.CodIns_ci, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where			
				End Get
			End Property

			Public ReadOnly Property CodCat_ci() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodCat_ci, Parameters.CodCat_ci, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where			
				End Get
			End Property

			Public ReadOnly Property Quem_ci() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Quem_ci, Parameters.Quem_ci, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where			
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class

	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class AggregateClause
		
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

		Dim _CodIns_ci_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property CodIns_ci() As Talledex.UAU.DAL.AggregateParameter
			Get
				' As with the where clause, the first read registers one aggregate parameter and
				' later reads reuse it.
				If _CodIns_ci_W Is Nothing Then
					_CodIns_ci_W = TearOff.CodIns_ci
				End If
				Return _CodIns_ci_W
			End Get
		End Property

		Dim _CodCat_ci_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property CodCat_ci() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CodCat_ci_W Is Nothing Then
					_CodCat_ci_W = TearOff.CodCat_ci
				End If
				Return _CodCat_ci_W
			End Get
		End Property

		Dim _Quem_ci_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property Quem_ci() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Quem_ci_W Is Nothing Then
					_Quem_ci_W = TearOff.Quem_ci
				End If
				Return _Quem_ci_W
			End Get
		End Property


		''' <summary>
		''' Drops the cached parameters and flushes the Query's aggregate list, so the next read
		''' registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()
		
		_CodIns_ci_W = Nothing
		_CodCat_ci_W = Nothing
		_Quem_ci_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		
		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property CodIns_ci() As Talledex.UAU.DAL.AggregateParameter
			Get
				' Each read adds a new aggregate parameter for this column to the entity's Query.
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodIns_ci, Parameters.CodIns_ci)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property

		Public ReadOnly Property CodCat_ci() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodCat_ci, Parameters.CodCat_ci)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property

		Public ReadOnly Property Quem_ci() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Quem_ci, Parameters.Quem_ci)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	End Class
	
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinClause 

		''' <summary>
		''' Wraps one join entry. The conditions it builds are stored in that entry's
		''' JoinConditions, keyed by column text.
		''' </summary>
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter) 			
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

		Dim _CodIns_ci_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property CodIns_ci() As Talledex.UAU.DAL.JoinCondition
			Get
				' The first read takes the condition from the tear-off, which itself reuses any
				' condition already stored under "CodIns_ci". That is why a new JoinClause over
				' the same join does not duplicate the condition.
				If _CodIns_ci_J Is Nothing Then
					_CodIns_ci_J = TearOff.CodIns_ci
				End If
				Return _CodIns_ci_J
			End Get
		End Property
		
		Dim _CodCat_ci_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property CodCat_ci() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodCat_ci_J Is Nothing Then
					_CodCat_ci_J = TearOff.CodCat_ci
				End If
				Return _CodCat_ci_J
			End Get
		End Property
		
		Dim _Quem_ci_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property Quem_ci() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Quem_ci_J Is Nothing Then
					_Quem_ci_J = TearOff.Quem_ci
				End If
				Return _Quem_ci_J
			End Get
		End Property
		
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' The cached conditions are cleared together with the underlying dictionary, so later
		''' reads rebuild conditions that are actually present in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_CodIns_ci_J = Nothing
			_CodCat_ci_J = Nothing
			_Quem_ci_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim retConditio As Talledex.UAU.DAL.JoinCondition
			Dim strEntityColumn As String
			' With no source clause the key is the bare column name. With a clause whose alias is
			' C and the parameter "@CodCat_ci", the key is "[C].[CodCat_ci]".
			If FromJoinClause Is Nothing Then
				strEntityColumn = ColumnParameter.Name.Replace("@", "")
			Else
				strEntityColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If			
			' An existing condition under the same key is returned unchanged, so the Operand
			' argument takes effect only when a new condition is created.
			If _joinparameter.JoinConditions.ContainsKey(strEntityColumn) Then
				retConditio = _joinparameter.JoinConditions(strEntityColumn)
			Else
				retConditio = New Talledex.UAU.DAL.JoinCondition(strEntityColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(retConditio)
			End If
			Return retConditio
		End Function	
		
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter
		
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class TearOffJoinParameter
		
			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
	
		
		Public ReadOnly Property CodIns_ci() As Talledex.UAU.DAL.JoinCondition
			Get
				' Looks up the bare column name first, so repeated reads, even through new
				' wrappers, return the condition already stored. A new condition is tied to the
				' InsumoCat table.
				If _clause.JoinConditions.ContainsKey("CodIns_ci") Then
					Return  _clause.JoinConditions("CodIns_ci")
				Else
					Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodIns_ci", Parameters.CodIns_ci, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumoCat")
					_clause.AddJoinCondition(where)
					Return where			
				End If
			End Get
		End Property
		
		Public ReadOnly Property CodCat_ci() As Talledex.UAU.DAL.JoinCondition
			Get
				' Same lookup-or-create pattern, keyed by "CodCat_ci".
				If _clause.JoinConditions.ContainsKey("CodCat_ci") Then
					Return  _clause.JoinConditions("CodCat_ci")
				Else
					Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodCat_ci", Parameters.CodCat_ci, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumoCat")
					_clause.AddJoinCondition(where)
					Return where			
				End If
			End Get
		End Property
		
		Public ReadOnly Property Quem_ci() As Talledex.UAU.DAL.JoinCondition
			Get
				' Same lookup-or-create pattern, keyed by "Quem_ci".
				If _clause.JoinConditions.ContainsKey("Quem_ci") Then
					Return  _clause.JoinConditions("Quem_ci")
				Else
					Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Quem_ci", Parameters.Quem_ci, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumoCat")
					_clause.AddJoinCondition(where)
					Return where			
				End If
			End Get
		End Property

			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class

	End Class	
	
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get

				' Returns Nothing for an unknown alias. For a known alias it builds a new
				' JoinClause wrapper on every read, while the conditions themselves stay in the
				' shared join entry.
				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else 
					Return Nothing

			   	End If
			End Get
		End Property
	End Class
	
End Class
