' Maps the NumControl table onto the row set this class inherits from SqlClientEntity, one row per
' string key Chave_Nc with a Double UltimoNum_Nc. Loads fill the entity through LoadFromSql, the
' typed properties read and write the current row, and the Get*Command overrides build the ADODB
' commands the base class runs to persist changes. All of these take their parameters from the
' nested Parameters class. The NumControlInfo methods first validate the info object and then hand
' it to the base Insert, Alter or Delete, while AddNew and Delete also keep the loaded rows in
' step by finding the row by key. Where, Aggregate and Joins each create a helper once and reuse
' it; the helper records conditions on the entity's Query.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' Encapsulates the 'dbo.NumControl' table
''' </summary>
Public MustInherit Class _NumControl
	Inherits SqlClientEntity
	
		''' <summary>
		''' Every SQL text built in this class uses QuerySource as the table name, so it must be set
		''' here before any load or command is built.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "NumControl"
		End Sub
	
	''' <summary>
	''' Only delegates to the base class; the NumControlInfo overload of AddNew below calls this to
	''' append a blank row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub
	
	
	''' <summary>
	''' Selects every row of the QuerySource table with no parameters and returns whatever
	''' LoadFromSql reports.
	''' </summary>
	Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
				
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
		
	End Function
	
	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>
	''' <returns>Returns true on success, false if no rows are loaded.</returns>
	Public Overridable Function LoadByPrimaryKey(Chave_Nc As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim sqlAccess As String = ""
		
		' The key value is passed as a bound parameter rather than put into the SQL text; the text
		' CriaDeclaracaoParametros returns for this parameter list goes ahead of the SELECT, and
		' the base GetWherePrimaryKey supplies the condition.
		parameters.Add(_NumControl.Parameters.Chave_Nc, Chave_Nc)
				
		Dim strSQL As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlAccess + Me.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(strSQL, parameters)

	End Function
	
	
	
	
	
	''' <summary>
	''' Holds the single column-name instance; ColumnNamesCOM creates it on first use and returns
	''' that same object on every later call.
	''' </summary>
	Private afd As NumControlColumnNames
	Public Function ColumnNamesCOM() As NumControlColumnNames
		If afd Is Nothing Then
			afd = New NumControlColumnNames()
		End If
		Return afd
	End Function

	''' <summary>
	''' Maps to dbo.NumControl.Chave_Nc
	''' </summary>
	Public Overridable Property [Chave_Nc] As String
		Get
			' Reads through GetField, which is given both the MyFields slot for this column and
			' the column name.
			Return MyBase.GetString(Me.GetField(fields.[Chave_Nc], "Chave_Nc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.[Chave_Nc], "Chave_Nc"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to dbo.NumControl.UltimoNum_Nc
	''' </summary>
	Public Overridable Property [UltimoNum_Nc] As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.[UltimoNum_Nc], "UltimoNum_Nc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(Me.GetField(fields.[UltimoNum_Nc], "UltimoNum_Nc"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to dbo.NumControl.Chave_Nc. This should be used only when dealing with NULL values. 
	''' When setting a string value to a column and using the [SetColumnNull] method, both must
	''' be of type 'string' otherwise none of them will work.
	''' </summary>
	Public Overridable Property [s_Chave_Nc] As String
		Get
			' A null column reads as String.Empty, and assigning String.Empty sets the column
			' null, so through this property an empty key and a null key cannot be told apart.
			If Me.IsColumnNull("Chave_Nc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.[Chave_Nc], "Chave_Nc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Chave_Nc")
			Else
				Me.[Chave_Nc] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Maps to dbo.NumControl.UltimoNum_Nc. This should be used only when dealing with NULL values. 
	''' When setting a string value to a column and using the [SetColumnNull] method, both must
	''' be of type 'string' otherwise none of them will work.
	''' </summary>
	Public Overridable Property [s_UltimoNum_Nc] As String
		Get
			' Same null mapping as s_Chave_Nc, with the Double converted to and from text by
			' GetDoubleAsString and SetDoubleAsString.
			If Me.IsColumnNull("UltimoNum_Nc") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(Me.GetField(fields.[UltimoNum_Nc], "UltimoNum_Nc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("UltimoNum_Nc")
			Else
				Me.[UltimoNum_Nc] = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created on first access and kept for the life of the entity, so every caller shares one
	''' WhereClause and its cached parameters.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property


	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Builds the column list and the placeholder list from whatever CreateParameters appended, in
	''' the same order, so each ? lines up with its parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim strName As New System.Text.StringBuilder
		Dim strValues As New System.Text.StringBuilder
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
				
		For Each p As UAUADODB.Parameter In cmd.Parameters
			strName.Append("[")
			strName.Append(p.Name.Replace("@", ""))
			strName.Append("],")
			strValues.Append("?,")
		Next
		
        ' ToString(0, Length - 1) drops the trailing comma, which relies on at least one parameter
        ' being appended. With the two parameters here the text is INSERT INTO [NumControl]
        ' ([Chave_Nc],[UltimoNum_Nc]) VALUES (?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strName.ToString(0, strName.Length - 1), strValues.ToString(0, strValues.Length - 1))
		
		Return cmd
		
	End Function
	
	
	''' <summary>
	''' The UPDATE text comes from the base GetSQLUpdate, built from the same two parameters in the
	''' same order as the insert.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	   
	End Function
	
	
	''' <summary>
	''' Only the key parameter is bound. The text CriaDeclaracaoParametros returns for it comes
	''' first, then the DELETE with the base primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim strAccessKey As New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	
		cmd.Parameters.Append(_NumControl.Parameters.Chave_Nc)
		cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function
	
	''' <summary>
	''' Fixes the order of parameters as Chave_Nc and then UltimoNum_Nc; the insert's column and
	''' placeholder lists follow this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_NumControl.Parameters.Chave_Nc)
		cmd.Parameters.Append(_NumControl.Parameters.UltimoNum_Nc)

	End Sub
	
	''' <summary>
	''' The key is the single column Chave_Nc, matching the one parameter bound by LoadByPrimaryKey
	''' and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Chave_Nc"}
	End Function

	''' <summary>
	''' Moves to the row at the given position in ADODB.Recordset
	''' </summary>		
	Public Sub Item(ByVal Index As Integer)
		Dim nI As Integer

		' An Index at or beyond RowCount steps RowCount - 1 times from the first row, ending on
		' the last row. For example, with 3 rows, Index 5 makes 2 moves, while Index 2 makes 2
		' moves and lands on the third row. Zero or negative values stay on the first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For nI = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				' Every branch rewinds first, so Index counts from the first row and not from the
				' current position.
				Me.Rewind()
				For nI = 0 To Index - 1
					Me.MoveNext()
				Next
			End If
		End If
	End Sub
		
	''' <summary>
	''' On first access the proxy is created and also handed to Query.SetJoins, so the query and
	''' this property share one join list; later accesses return that same list.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Validation is only the not-null check; the Try/Catch rethrows the exception unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objNumControlInfo As NumControlInfo)
		Try
			
			Call ValidaDadosNotNull(objNumControlInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Chave_Nc As String)
	End Sub
	
	''' <summary>
	''' Diverge dos campos PK pois sao campos que nao podem ser nulos ou espaco
	''' dado a uma CF_AS_ZB
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objNumControlInfo As NumControlInfo)
		' Collects the names of missing fields, each followed by a comma, for example "Chave_Nc,".
		' Only Chave_Nc is checked, and only for Nothing.
		Dim CamposNull As String = ""
		Try
			
			If objNumControlInfo.Chave_Nc Is Nothing Then CamposNull &= "Chave_Nc,"
			If CamposNull <> "" Then
				Throw New ExceptionValoresInvalidos("", CamposNull)
			End If
		Catch e As Exception
			Throw
		End Try
	End Sub
	
    ''' <summary>
    ''' Copies an info object into the entity. When rows are loaded the key is looked up first, and
    ''' a row is appended only if the lookup leaves the view at EOF; otherwise the assignments below
    ''' write into the current row. RowCount is used as a Boolean, so any non-zero count takes the
    ''' lookup path.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNumControlInfo As NumControlInfo)
        Try
            ValidaDados(objNumControlInfo)
            If Me.RowCount() Then
                Me.FindByPrimaryKey(objNumControlInfo)
                If Me.DefaultView.EOF Then Me.AddNew()
            Else
                Me.AddNew()
            End If

			Me.Chave_Nc = objNumControlInfo.Chave_Nc

			' A null UltimoNum_Nc in the info is carried over as a null column, not as 0.
			If objNumControlInfo.IsColumnNull(objNumControlInfo.ColumnNames().UltimoNum_Nc) Then
				Me.SetColumnNull(objNumControlInfo.ColumnNames().UltimoNum_Nc)
			Else
				Me.UltimoNum_Nc = objNumControlInfo.UltimoNum_Nc
			End If


			
		Catch e As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validates, then leaves the database write to the base Insert.
	''' </summary>
	Public Sub Insert(ByVal objNumControlInfo As NumControlInfo)
		Try
			ValidaDados(objNumControlInfo)
			MyBase.Insert(objNumControlInfo)
			
		Catch e As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Runs the same validation as Insert before handing the object to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objNumControlInfo As NumControlInfo)
		Try
			Call ValidaDados(objNumControlInfo)
			MyBase.Alter(objNumControlInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds an info object with only the key set and passes it to the overload below, so both
	''' Delete paths run the same steps.
	''' </summary>
	Public Sub Delete(ByVal Chave_Nc As String)
		Try
			Call ValidaDELETE(Chave_Nc)
			
			Dim objNumControlInfo As New NumControlInfo
			objNumControlInfo.Chave_Nc = Chave_Nc
			Delete(objNumControlInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base, then removes the same key from the loaded rows. Position and
	''' filter are saved before the lookup and restored after it, so the caller's view looks the
	''' same afterwards apart from the removed row.
	''' </summary>
	Public Sub Delete(ByVal objNumControlInfo As NumControlInfo)
		Dim NumControl1 As New NumControl
        Try
            Call ValidaDELETE(objNumControlInfo.Chave_Nc)
            MyBase.Delete(objNumControlInfo)

            If Me.RowCount Then
                Call Me.ArmazenarPosicaoEFiltro()
                Dim objeto As New NumControlInfo
                objeto.Chave_Nc = objNumControlInfo.Chave_Nc
                Me.FindByPrimaryKey(objeto)
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete()
                    ' Runs right after the view deletion so the removal is accepted in the loaded
                    ' data.
                    Me.AcceptChanges()
                End If
                Call RestaurarPosicaoFiltro()
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub
	
	Public Function GetInfoData() As NumControlInfo
		Dim objNumControlInfo As New NumControlInfo
		
		' Fields are read only when the view is at neither EOF nor BOF. When the view has no
		' current row, an empty NumControlInfo is returned.
		If Me.DefaultView.EOF = False  AndAlso Me.DefaultView.BOF = False Then
			
			objNumControlInfo.Chave_Nc =  Me.Chave_Nc
			
			' A null UltimoNum_Nc is left unset in the returned info, so the info keeps the null
			' rather than reading it as 0.
			If Not Me.IsColumnNull("UltimoNum_Nc") Then
				objNumControlInfo.UltimoNum_Nc =  Me.UltimoNum_Nc
			End If
			
		End If			
		
		Return objNumControlInfo
	End Function
	
	
	
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access instead of caching. The key is
	''' VarChar with size 150 and UltimoNum_Nc is adDouble with arguments 15 and 0. The insert,
	''' update, delete, where, aggregate and join code all take their parameters from here.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property [Chave_Nc]() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Chave_Nc", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property [UltimoNum_Nc]() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UltimoNum_Nc", UAUADODB.DataTypeEnum.adDouble, 15, 0)
			End Get
		End Property

	End Class
	
	
	
	''' <summary>
	''' Gives the same column names as instance properties for COM callers; ColumnNames below holds
	''' the same names as constants.
	''' </summary>
	<ComClass()> _
	Public Class NumControlColumnNames
	
		Public ReadOnly Property [Chave_Nc]() As String
			Get
				Return "Chave_Nc"
			End Get
		End Property

		Public ReadOnly Property [UltimoNum_Nc]() As String
			Get
				Return "UltimoNum_Nc"
			End Get
		End Property
				
	End Class

	
	
	
	<ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const [Chave_Nc] As String = "Chave_Nc"
		Public Const [UltimoNum_Nc] As String = "UltimoNum_Nc"

	End Class
	
	
	''' <summary>
	''' Holds one ADODB field slot per column in the private fields member; the property accessors
	''' pass these slots to GetField.
	''' </summary>
	Private Class MyFields
	
		Private _Chave_Nc As UAUADODB.Field
		Private _UltimoNum_Nc As UAUADODB.Field

		Public Property [Chave_Nc]() As UAUADODB.Field
			Get
				Return _Chave_Nc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Chave_Nc = Value
			End Set
		End Property

		Public Property [UltimoNum_Nc]() As UAUADODB.Field
			Get
				Return _UltimoNum_Nc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UltimoNum_Nc = Value
			End Set
		End Property

	End Class
	
	Private fields As New MyFields()

	''' <summary>
	''' The TearOff properties build a new equality WhereParameter and register it with the entity's
	''' Query on every access. The outer properties cache the first result, so a column is
	''' registered once until WhereClauseReset.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

#Region "WhereParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property [Chave_Nc]() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.[Chave_Nc], NumControl.Parameters.Chave_Nc, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [UltimoNum_Nc]() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.[UltimoNum_Nc], NumControl.Parameters.UltimoNum_Nc, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		Public Sub New(ByVal entity As UAU.DAL.BusinessEntity)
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

		Private _tearOff As TearOffWhereParameter
#End Region	

		Public ReadOnly Property [Chave_Nc]() As UAU.DAL.WhereParameter 
			Get
				If _Chave_Nc_W Is Nothing Then
					_Chave_Nc_W = TearOff.[Chave_Nc]
				End If
				Return _Chave_Nc_W
			End Get
		End Property

		Public ReadOnly Property [UltimoNum_Nc]() As UAU.DAL.WhereParameter 
			Get
				If _UltimoNum_Nc_W Is Nothing Then
					_UltimoNum_Nc_W = TearOff.[UltimoNum_Nc]
				End If
				Return _UltimoNum_Nc_W
			End Get
		End Property

		Private _Chave_Nc_W As UAU.DAL.WhereParameter = Nothing
		Private _UltimoNum_Nc_W As UAU.DAL.WhereParameter = Nothing
	
		''' <summary>
		''' Clears both cached parameters and flushes the Query's where list, so the next access
		''' registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

		_Chave_Nc_W = Nothing
				_UltimoNum_Nc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As UAU.DAL.BusinessEntity
	End Class
	
	''' <summary>
	''' Follows the WhereClause pattern: each TearOff access adds an AggregateParameter to the
	''' Query, and the outer properties cache the first one.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause
	
#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property [Chave_Nc]() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.[Chave_Nc], NumControl.Parameters.[Chave_Nc])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [UltimoNum_Nc]() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.[UltimoNum_Nc], NumControl.Parameters.[UltimoNum_Nc])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	
		Public Sub New(ByVal entity As UAU.DAL.BusinessEntity)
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

		Private _tearOff As TearOffAggregateParameter
#End Region	

		Public ReadOnly Property [Chave_Nc]() As UAU.DAL.AggregateParameter
			Get
				If _Chave_Nc_W Is Nothing Then
					_Chave_Nc_W = TearOff.[Chave_Nc]
				End If
				Return _Chave_Nc_W
			End Get
		End Property

		Public ReadOnly Property [UltimoNum_Nc]() As UAU.DAL.AggregateParameter
			Get
				If _UltimoNum_Nc_W Is Nothing Then
					_UltimoNum_Nc_W = TearOff.[UltimoNum_Nc]
				End If
				Return _UltimoNum_Nc_W
			End Get
		End Property

		Private _Chave_Nc_W As UAU.DAL.AggregateParameter = Nothing
		Private _UltimoNum_Nc_W As UAU.DAL.AggregateParameter = Nothing
	
		''' <summary>
		''' Clears both caches and flushes the Query's aggregate list, keeping the two in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Chave_Nc_W = Nothing
				_UltimoNum_Nc_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As UAU.DAL.BusinessEntity
	End Class	
	
	
	''' <summary>
	''' Wraps one JoinParameter. The TearOff properties return the condition already stored under
	''' the column name in JoinConditions, or else create an equality condition for table NumControl
	''' and add it, so a column never gets two conditions.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		
#Region "JoinParameter TearOff's"
		
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As UAU.DAL.JoinParameter)
				
                Me._clause = clause


			End Sub
		

			Public ReadOnly Property [Chave_Nc]() as UAU.DAL.JoinCondition
				Get
					Dim joinCondition As UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.[Chave_Nc]) Then
						joinCondition = Me._clause.JoinConditions(ColumnNames.[Chave_Nc])
					Else
                        joinCondition = New UAU.DAL.JoinCondition(ColumnNames.[Chave_Nc], NumControl.Parameters.Chave_Nc, "", UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "NumControl")
						Me._clause.AddJoinCondition(joinCondition)
					End If
					return joinCondition
				End Get
			End Property

			Public ReadOnly Property [UltimoNum_Nc]() as UAU.DAL.JoinCondition
				Get
					Dim joinCondition As UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.[UltimoNum_Nc]) Then
						joinCondition = Me._clause.JoinConditions(ColumnNames.[UltimoNum_Nc])
					Else
                        joinCondition = New UAU.DAL.JoinCondition(ColumnNames.[UltimoNum_Nc], NumControl.Parameters.UltimoNum_Nc, "", UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "NumControl")
						Me._clause.AddJoinCondition(joinCondition)
					End If
					return joinCondition
				End Get
			End Property
			
			
			Private _clause as UAU.DAL.JoinParameter
		End Class
		
		Public Sub New(ByVal JParameter As UAU.DAL.JoinParameter)

            Me._joinparameter = JParameter

		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
#End Region
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the stored conditions and both cached properties together, so the next property
		''' access rebuilds its condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
	    	Me._joinparameter.JoinConditions.Clear
	    	Me._Chave_Nc_J = Nothing
	    	Me._UltimoNum_Nc_J = Nothing
	  End Sub
		
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As UAU.DAL.WhereParameter.Operand = UAU.DAL.WhereParameter.Operand.Equal) As UAU.DAL.JoinCondition

            Dim Column As String
            If FromJoinClause Is Nothing Then
                Column = ColumnParameter.Name.Replace("@", "")
            Else
                Column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(Column) Then
                Return Me._joinparameter.JoinConditions(Column)
            Else
                Dim _JoinCondition As UAU.DAL.JoinCondition
                _JoinCondition = New UAU.DAL.JoinCondition(Column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_JoinCondition)
                Return _JoinCondition
            End If
        End Function
		
        Public ReadOnly Property [Chave_Nc]() As UAU.DAL.JoinCondition 
            Get
                If _Chave_Nc_J Is Nothing Then
                    _Chave_Nc_J = TearOff.[Chave_Nc]
                End If
                Return _Chave_Nc_J
            End Get
        End Property

        Public ReadOnly Property [UltimoNum_Nc]() As UAU.DAL.JoinCondition 
            Get
                If _UltimoNum_Nc_J Is Nothing Then
                    _UltimoNum_Nc_J = TearOff.[UltimoNum_Nc]
                End If
                Return _UltimoNum_Nc_J
            End Get
        End Property

		Private _Chave_Nc_J As UAU.DAL.JoinCondition
		Private _UltimoNum_Nc_J As UAU.DAL.JoinCondition
		
		Private _joinparameter As UAU.DAL.JoinParameter
	End Class
	
	''' <summary>
	''' Item makes a new JoinClause wrapper on each call and returns Nothing for an unknown alias.
	''' Conditions live in the shared JoinParameter and persist across calls, while each wrapper's
	''' cached properties do not.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
        Inherits UAU.DAL.DynamicQuery.ListJoinsParameter
		
		
        Public Overloads Readonly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (Me.Contains(JoinedAlias)) Then
                    return New JoinClause(CType(MyBase.Item(JoinedAlias), UAU.DAL.JoinParameter))
                Else
                    return Nothing
                End If
            End Get
        End Property
	End Class

End Class
