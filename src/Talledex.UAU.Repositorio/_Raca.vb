' Maps the Raca table's four columns onto an ADO-backed entity derived from SqlClientEntity, with
' Codigo_Raca as the only key. Typed and string properties read and write the current row. LoadAll
' and LoadByPrimaryKey fill the rows from SQL, and the command builders produce INSERT, UPDATE and
' DELETE text whose placeholders are bound from the nested Parameters class. AddNew, Insert, Alter
' and Delete take a RacaInfo, check its required fields, hand off to the base class and keep the
' loaded rows in step. Nested WhereClause, AggregateClause and JoinClause types register filters,
' aggregates and join conditions on the entity's Query, and each caches one object per column.
Imports System.Collections.Specialized
Imports System.Text

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices

Public MustInherit Class _Raca
    Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource holds the table name, and every SQL string and where parameter in this class
		' reads it from here.
		Me.QuerySource = "Raca"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parametersList As ListDictionary = Nothing
		' The query has no WHERE and no parameters, so every row of Raca is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametersList, CommandTypeEnum.adCmdText)
	End Function

#Region "LoadByPrimaryKey"
	
	''' <summary>
	''' The query is built in three steps. The parameter declaration text comes first, then the
	''' SELECT with an empty WHERE tail, because strParam is still "" at that point. The base
	''' class's primary-key predicate is appended in the Return line. The key value reaches the
	''' database only through parametersList.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_Raca As String) As Boolean
		Dim parametersList As ListDictionary = New ListDictionary()
		Dim strParam As String = ""
		parametersList.Add(_Raca.Parameters.Codigo_Raca, Codigo_Raca) 
		Dim s As String = UAUADODBUtil.CriaDeclaracaoParametros(parametersList)
		s += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strParam
		strParam = GetWherePrimaryKey()
		Return MyBase.LoadFromSql(s + strParam, parametersList, CommandTypeEnum.adCmdText)
	End Function

#End Region	


	Dim anq As RacaColumnNames
	''' <summary>
	''' The names object is created on the first call and reused after that. It exposes the same
	''' column names as the ColumnNames constants, but through a COM-visible class.
	''' </summary>
	Public Function ColumnNamesCOM() As RacaColumnNames
		If anq Is Nothing Then anq = New RacaColumnNames
		return anq
	End Function


	''' <summary>
	''' Each typed accessor passes its MyFields slot and column name to GetField and then reads or
	''' writes the value on the current row.
	''' </summary>
	Public Overridable Property Codigo_Raca As  String 
		Get 
			Return MyBase.GetString(MyBase.GetField(fields.Codigo_Raca, "Codigo_Raca"))
		End Get
		Set(ByVal Value As String) 
			MyBase.SetString( MyBase.GetField(fields.Codigo_Raca, "Codigo_Raca"), Value )
		End Set
	End Property

	Public Overridable Property Descricao_Raca As  String 
		Get 
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_Raca, "Descricao_Raca"))
		End Get
		Set(ByVal Value As String) 
			MyBase.SetString( MyBase.GetField(fields.Descricao_Raca, "Descricao_Raca"), Value )
		End Set
	End Property

	Public Overridable Property UsrAlt_Raca As  String 
		Get 
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Raca, "UsrAlt_Raca"))
		End Get
		Set(ByVal Value As String) 
			MyBase.SetString( MyBase.GetField(fields.UsrAlt_Raca, "UsrAlt_Raca"), Value )
		End Set
	End Property

	Public Overridable Property DataAlt_Raca As  DateTime 
		Get 
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Raca, "DataAlt_Raca"))
		End Get
		Set(ByVal Value As DateTime) 
			MyBase.SetDateTime( MyBase.GetField(fields.DataAlt_Raca, "DataAlt_Raca"), Value )
		End Set
	End Property


    ''' <summary>
    ''' The s_ properties map null to an empty string in both directions. A null column reads as "",
    ''' and assigning "" sets the column to null rather than storing an empty string, so a null
    ''' column and an empty string cannot be told apart here.
    ''' </summary>
    Public Overridable Property s_Codigo_Raca As String
        Get
            If Me.IsColumnNull("Codigo_Raca") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_Raca, "Codigo_Raca"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("Codigo_Raca")
            Else
                ' A non-empty value goes through SetStringAsString and is then stored through the
                ' typed property.
                Codigo_Raca = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_Raca As String
        Get
            If Me.IsColumnNull("Descricao_Raca") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Raca, "Descricao_Raca"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("Descricao_Raca")
            Else
                Descricao_Raca = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_Raca As String
        Get
            If Me.IsColumnNull("UsrAlt_Raca") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Raca, "UsrAlt_Raca"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("UsrAlt_Raca")
            Else
                UsrAlt_Raca = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_Raca As String
        Get
            If Me.IsColumnNull("DataAlt_Raca") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Raca, "DataAlt_Raca"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                SetColumnNull("DataAlt_Raca")
            Else
                ' The text is converted by SetDateTimeAsString before it is stored through the
                ' typed DateTime property.
                DataAlt_Raca = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The clause is created on first read and then reused, so the where parameters cached inside
    ''' it last for the entity's lifetime until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	   		Return _whereClause
		End Get
	End Property

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	   		Return _aggregateClause
		End Get
	End Property


	''' <summary>
	''' The column list and the "?" placeholders come from the same parameter collection, so they
	''' always have the same order and count. With the four parameters the text is INSERT INTO
	''' [Raca] ([Codigo_Raca],[Descricao_Raca],[UsrAlt_Raca],[DataAlt_Raca]) VALUES (?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command 
		
		Dim cmd As Command
		Dim strSQL As StringBuilder = New StringBuilder
		Dim strParams As StringBuilder = New StringBuilder

		cmd = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		For Each p as Parameter In cmd.Parameters
			' The "@" is stripped so the parameter name doubles as the column name, and a trailing
			' comma is added each time.
			strSQL.Append("[" + p.Name.Replace("@","") + "],") 
			strParams.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the last comma from each list. This relies on
		' CreateParameters having appended at least one parameter.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQL.ToString(0, strSQL.Length-1), _
				strParams.ToString(0, strParams.Length - 1)) 

		Return cmd
	
	End Function
	
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As Command
		cmd = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The base class builds the UPDATE text from the same four parameters in the same order.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function
	
	Protected Overrides Function GetDeleteCommand() As Command
		
		Dim cmdText As StringBuilder = New StringBuilder
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is bound, because the row is identified by Codigo_Raca alone.
		cmd.Parameters.Append(Parameters.Codigo_Raca)

		' The command text starts with whatever CriaDeclaracaoParametros builds from the appended
		' key parameter, and the DELETE statement follows it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		With cmd
			.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		End With

		Return cmd

	End Function

    ''' <summary>
    ''' Binding is positional, so this order fixes the order of the column list and the placeholders
    ''' in the INSERT and UPDATE text.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        With cmd
	        .Parameters.Append(Parameters.Codigo_Raca)
	        .Parameters.Append(Parameters.Descricao_Raca)
	        .Parameters.Append(Parameters.UsrAlt_Raca)
	        .Parameters.Append(Parameters.DataAlt_Raca)
        End With
    End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		' A one-element array makes Codigo_Raca the only key column that the base class works
		' from.
		Return New String() {ColumnNames.Codigo_Raca}
	
	End Function


    ''' <summary>
    ''' Holds one Field slot per column, and the matching property accessor passes it to GetField
    ''' together with the column name.
    ''' </summary>
    Private fields As New MyFields
	Private _whereClause as WhereClause = Nothing 
	Private _aggregateClause as AggregateClause = Nothing 

	Private _joins As JoinsProxy = Nothing

	Public Sub Item(ByVal Index As Integer)
		' Rows are counted from zero. With RowCount 5 and Index 7 the cursor rewinds and moves 4
		' times, ending on the last row. An Index of 0 or below goes to the first row. An Index
		' of 2 moves twice and lands on the third row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub
	
	''' <summary>
	''' On the first read the proxy is created and registered on Query through SetJoins. Later reads
	''' return that same registered instance.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then 
				_joins = New JoinsProxy()
				Query.SetJoins(_joins) 
			End If

			Return _joins
		End Get
	End Property
	
	Private Sub ValidaDados(ByVal objRacaInfo As RacaInfo)
		Try
            ' Validation is limited to the not-null check, and any exception is rethrown unchanged
            ' by the bare Throw.
            Me.ValidaDadosNotNull(objRacaInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Codigo_Raca As String)
	End Sub

	''' <summary>
	''' The name of each missing field is appended with a trailing comma. For example, a null
	''' Codigo_Raca and a null UsrAlt_Raca give "Codigo_Raca,UsrAlt_Raca,", which is passed to
	''' ExceptionValoresInvalidos. Descricao_Raca is not checked, so it may be null.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objRacaInfo As RacaInfo)
		Dim strErrors As String = ""
		Try
			If objRacaInfo.Codigo_Raca Is Nothing Then
				strErrors += "Codigo_Raca,"
			End If
			If objRacaInfo.UsrAlt_Raca Is Nothing Then
				strErrors += "UsrAlt_Raca,"
			End If
			' DataAlt_Raca is counted as missing when it compares equal to the midnight literal.
			If objRacaInfo.DataAlt_Raca = "#12:00:00 AM#" Then
				strErrors += "DataAlt_Raca,"
			End If
			If strErrors <> "" Then
				Throw New ExceptionValoresInvalidos("", strErrors)
			End If
		Catch e As Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' This method inserts or updates a row in the loaded rows. When rows are already loaded,
    ''' FindByPrimaryKey positions the cursor on the matching key. A new row is added only if no
    ''' match is found (EOF). Otherwise the fields below overwrite the row that was found. When
    ''' nothing is loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRacaInfo As RacaInfo)
        Try
            ValidaDados(objRacaInfo)
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objRacaInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Codigo_Raca = objRacaInfo.Codigo_Raca
            ' A null description in the RacaInfo is carried over as a null column rather than as a
            ' value.
            If objRacaInfo.IsColumnNull(objRacaInfo.ColumnNames.Descricao_Raca) Then
                MyBase.SetColumnNull(objRacaInfo.ColumnNames.Descricao_Raca)
            Else
                Descricao_Raca = objRacaInfo.Descricao_Raca
            End If
            UsrAlt_Raca = objRacaInfo.UsrAlt_Raca
            DataAlt_Raca = objRacaInfo.DataAlt_Raca
        Catch e As Exception
            Throw
        End Try
    End Sub

	Public Sub Insert(ByVal objRacaInfo As RacaInfo)
		Try
			Me.ValidaDados(objRacaInfo)
			' The RacaInfo is validated before the base class sees it, so an invalid object throws
			' before the base Insert is called.
			MyBase.Insert(objRacaInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	Public Sub Alter(ByVal objRacaInfo As RacaInfo)
		Try
			Me.ValidaDados(objRacaInfo)
			' The same validation gate as Insert is applied before the base Alter runs.
			MyBase.Alter(objRacaInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds a RacaInfo that carries only the key and delegates to the RacaInfo overload. The
	''' other fields are left unset.
	''' </summary>
	Public Sub Delete(ByVal Codigo_Raca As String)
		Try
			Me.ValidaDELETE(Codigo_Raca)
			Dim objRacaInfo As RacaInfo = New RacaInfo
			objRacaInfo.Codigo_Raca = Codigo_Raca
			Me.Delete(objRacaInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal objRacaInfo As RacaInfo)
		Dim objRaca As Raca = New Raca
		Try
			Me.ValidaDELETE(objRacaInfo.Codigo_Raca)
		
			' The base Delete runs first. The loaded rows are then brought into line so the
			' current set no longer shows the row.
			MyBase.Delete(objRacaInfo)
			

			If (Me.RowCount <> 0) Then
				' The cursor position and filter are saved first, because FindByPrimaryKey moves
				' the cursor. RestaurarPosicaoFiltro puts them back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objFindRacaInfo As RacaInfo = New RacaInfo
				objFindRacaInfo.Codigo_Raca = objRacaInfo.Codigo_Raca
				Me.FindByPrimaryKey(objFindRacaInfo)
				If Not (Me.DefaultView.EOF) Then
					' Only the current row, the matched one, is deleted from the view.
					' AcceptChanges on that row then commits the removal locally.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch e As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As RacaInfo
		Dim infoData As RacaInfo = New RacaInfo()
		' The row is copied only when the view is at neither BOF nor EOF. With no current row
		' one of them holds, and an empty RacaInfo is returned.
		If (Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF)) Then
			infoData.Codigo_Raca = Me.Codigo_Raca
		
			If Not Me.IsColumnNull("Descricao_Raca") Then
				' Descricao_Raca is copied only when it is not null, so a null column leaves the
				' RacaInfo's value unassigned.
				infoData.Descricao_Raca = Me.Descricao_Raca
			End If
			infoData.UsrAlt_Raca = Me.UsrAlt_Raca
			infoData.DataAlt_Raca = Me.DataAlt_Raca
		End If
			
		Return infoData
	End Function
	
	<ComVisible(false)>Public Class Parameters
		
		''' <summary>
		''' Each read calls CriaADODBAParameter again instead of caching a result. The parameters
		''' are varchar 2 for the key, varchar 30 for the description and varchar 8 for the user,
		''' and DataAlt_Raca is a DateTime created with size 0.
		''' </summary>
		Public Shared ReadOnly Property Codigo_Raca() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_Raca", SqlDbType.VarChar, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descricao_Raca() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Raca", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_Raca() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Raca", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_Raca() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Raca", SqlDbType.DateTime, 0)
			End Get
		End Property
	
	End Class
		
	''' <summary>
	''' These constants are the same strings that the accessors, GetPrimaryKeyFields and the where,
	''' aggregate and join parameters pass as column names.
	''' </summary>
	<ComVisible(false)>Public Class ColumnNames
		
		Public Const Codigo_Raca As String = "Codigo_Raca"
		Public Const Descricao_Raca As String = "Descricao_Raca"
		Public Const UsrAlt_Raca As String = "UsrAlt_Raca"
		Public Const DataAlt_Raca As String = "DataAlt_Raca"

	End Class
	
	''' <summary>
	''' RacaColumnNames carries the ComClass attribute, while ColumnNames is marked not COM-visible.
	''' It returns the same four names as read-only properties.
	''' </summary>
	<ComClass()>Public Class RacaColumnNames
		
		Public ReadOnly Property Codigo_Raca() As String
			Get
				Return "Codigo_Raca"
			End Get
		End Property
		
		Public ReadOnly Property Descricao_Raca() As String
			Get
				Return "Descricao_Raca"
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_Raca() As String
			Get
				Return "UsrAlt_Raca"
			End Get
		End Property
		
		Public ReadOnly Property DataAlt_Raca() As String
			Get
				Return "DataAlt_Raca"
			End Get
		End Property
		
	End Class

	Private Class MyFields
		Public Property Codigo_Raca As Field
		Public Property Descricao_Raca As Field
		Public Property UsrAlt_Raca As Field
		Public Property DataAlt_Raca As Field

	End Class

	<ComVisible(false)>Public Class WhereClause
		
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
			
		''' <summary>
		''' The first read asks TearOff for a parameter, which registers it on the query, and caches
		''' the result. Later reads return the cached object and add nothing more. For example,
		''' reading Where.Codigo_Raca twice adds one condition.
		''' </summary>
		Public ReadOnly Property Codigo_Raca() As WhereParameter
			Get
				If _Codigo_Raca_W Is Nothing Then
					_Codigo_Raca_W = TearOff.Codigo_Raca
				End If
				Return _Codigo_Raca_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Raca() As WhereParameter
			Get
				If _Descricao_Raca_W Is Nothing Then
					_Descricao_Raca_W = TearOff.Descricao_Raca
				End If
				Return _Descricao_Raca_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Raca() As WhereParameter
			Get
				If _UsrAlt_Raca_W Is Nothing Then
					_UsrAlt_Raca_W = TearOff.UsrAlt_Raca
				End If
				Return _UsrAlt_Raca_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Raca() As WhereParameter
			Get
				If _DataAlt_Raca_W Is Nothing Then
					_DataAlt_Raca_W = TearOff.DataAlt_Raca
				End If
				Return _DataAlt_Raca_W
			End Get
		End Property

		Private _Codigo_Raca_W As WhereParameter = Nothing
		Private _Descricao_Raca_W As WhereParameter = Nothing
		Private _UsrAlt_Raca_W As WhereParameter = Nothing
		Private _DataAlt_Raca_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes them from the query. Because the caches are
		''' empty, the next property read creates and registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

			_Codigo_Raca_W = Nothing
			_Descricao_Raca_W = Nothing
			_UsrAlt_Raca_W = Nothing
			_DataAlt_Raca_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		<ComVisible(false)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read builds a new WhereParameter with an Equal operand and adds it to the
			''' query under the entity's QuerySource. Reading TearOff.Codigo_Raca twice therefore
			''' adds two conditions.
			''' </summary>
			Public ReadOnly Property Codigo_Raca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_Raca, Parameters.Codigo_Raca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Raca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Raca, Parameters.Descricao_Raca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Raca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Raca, Parameters.UsrAlt_Raca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Raca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Raca, Parameters.DataAlt_Raca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class

	<ComVisible(false)>Public Class AggregateClause
		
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

		''' <summary>
		''' Caches the first aggregate parameter per column, the same way WhereClause does, so
		''' repeated reads register only once.
		''' </summary>
		Public ReadOnly Property Codigo_Raca() As AggregateParameter
			Get
				If _Codigo_Raca_W Is Nothing Then
					_Codigo_Raca_W = TearOff.Codigo_Raca
				End If
				Return _Codigo_Raca_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Raca() As AggregateParameter
			Get
				If _Descricao_Raca_W Is Nothing Then
					_Descricao_Raca_W = TearOff.Descricao_Raca
				End If
				Return _Descricao_Raca_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Raca() As AggregateParameter
			Get
				If _UsrAlt_Raca_W Is Nothing Then
					_UsrAlt_Raca_W = TearOff.UsrAlt_Raca
				End If
				Return _UsrAlt_Raca_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Raca() As AggregateParameter
			Get
				If _DataAlt_Raca_W Is Nothing Then
					_DataAlt_Raca_W = TearOff.DataAlt_Raca
				End If
				Return _DataAlt_Raca_W
			End Get
		End Property

		Private _Codigo_Raca_W As AggregateParameter = Nothing
		Private _Descricao_Raca_W As AggregateParameter = Nothing
		Private _UsrAlt_Raca_W As AggregateParameter = Nothing
		Private _DataAlt_Raca_W As AggregateParameter = Nothing

		''' <summary>
		''' Both the cached aggregate parameters and those already added to the query are discarded.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_Raca_W = Nothing
		_Descricao_Raca_W = Nothing
		_UsrAlt_Raca_W = Nothing
		_DataAlt_Raca_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		<ComVisible(false)>Public Class TearOffAggregateParameter
	
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		''' <summary>
		''' Each read adds a new AggregateParameter for the column to the query. Unlike the where
		''' parameters, no QuerySource is passed.
		''' </summary>
		Public ReadOnly Property Codigo_Raca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_Raca, Parameters.Codigo_Raca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_Raca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Raca, Parameters.Descricao_Raca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Raca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Raca, Parameters.UsrAlt_Raca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_Raca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Raca, Parameters.DataAlt_Raca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	End Class

	<ComVisible(false)>Public Class JoinClause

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
		''' The column is added to the joined table's result columns through the wrapped
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn( ByVal ColumnName as String )
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The dictionary and the cached condition fields are cleared together. If the fields were
		''' kept, they would go on returning conditions no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Codigo_Raca_J = Nothing
			_Descricao_Raca_J = Nothing
			_UsrAlt_Raca_J = Nothing
			_DataAlt_Raca_J = Nothing
		End Sub

		''' <summary>
		''' Conditions are keyed by column text. With no FromJoinClause the key is the bare name,
		''' for example "Codigo_Raca". With a clause whose alias is "R" the key is
		''' "[R].[Codigo_Raca]". If the key already exists, the stored condition is returned and the
		''' Operand passed in this call is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim join As JoinCondition
			Dim index As String

			If FromJoinClause Is Nothing Then
				index = ColumnParameter.Name.Replace("@", "")
			Else
				index = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]" 
			End If

			If _joinparameter.JoinConditions.ContainsKey(index) Then
				join = _joinparameter.JoinConditions(index)
			Else
				join = New JoinCondition(index, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)
			End If
			Return join
		End Function

		''' <summary>
		''' The TearOff result is cached on this JoinClause. Because TearOff itself looks up by key,
		''' a new JoinClause over the same JoinParameter still gets the same condition.
		''' </summary>
		Public ReadOnly Property Codigo_Raca() As JoinCondition
			Get
				If _Codigo_Raca_J Is Nothing Then
					_Codigo_Raca_J = TearOff.Codigo_Raca
				End If
				Return _Codigo_Raca_J
			End Get
		End Property

		Public ReadOnly Property Descricao_Raca() As JoinCondition
			Get
				If _Descricao_Raca_J Is Nothing Then
					_Descricao_Raca_J = TearOff.Descricao_Raca
				End If
				Return _Descricao_Raca_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Raca() As JoinCondition
			Get
				If _UsrAlt_Raca_J Is Nothing Then
					_UsrAlt_Raca_J = TearOff.UsrAlt_Raca
				End If
				Return _UsrAlt_Raca_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_Raca() As JoinCondition
			Get
				If _DataAlt_Raca_J Is Nothing Then
					_DataAlt_Raca_J = TearOff.DataAlt_Raca
				End If
				Return _DataAlt_Raca_J
			End Get
		End Property

		Private _Codigo_Raca_J As JoinCondition = Nothing
		Private _Descricao_Raca_J As JoinCondition = Nothing
		Private _UsrAlt_Raca_J As JoinCondition = Nothing
		Private _DataAlt_Raca_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		<ComVisible(false)>Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter) 
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_Raca() As JoinCondition
				Get
					Dim where As JoinCondition
					' The lookup uses the bare column name, the same key that AddJoinCondition
					' builds when FromJoinClause is Nothing, so both paths share one condition per
					' column.
					If (Me._clause.JoinConditions.ContainsKey("Codigo_Raca")) then
						where = Me._clause.JoinConditions("Codigo_Raca")
					Else
						' A missing condition is created with the Equal operand and "Raca" as its
						' last argument, then stored under the same key.
						where = New JoinCondition("Codigo_Raca", Parameters.Codigo_Raca, "", WhereParameter.Operand.Equal, false, nothing, "Raca")				
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Raca() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("Descricao_Raca")) then
						where = Me._clause.JoinConditions("Descricao_Raca")
					Else
						where = New JoinCondition("Descricao_Raca", Parameters.Descricao_Raca, "", WhereParameter.Operand.Equal, false, nothing, "Raca")				
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Raca() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("UsrAlt_Raca")) then
						where = Me._clause.JoinConditions("UsrAlt_Raca")
					Else
						where = New JoinCondition("UsrAlt_Raca", Parameters.UsrAlt_Raca, "", WhereParameter.Operand.Equal, false, nothing, "Raca")				
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Raca() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("DataAlt_Raca")) then
						where = Me._clause.JoinConditions("DataAlt_Raca")
					Else
						where = New JoinCondition("DataAlt_Raca", Parameters.DataAlt_Raca, "", WhereParameter.Operand.Equal, false, nothing, "Raca")				
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		
	End Class


	<ComVisible(false)>Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' This Item shadows the base indexer and wraps the stored JoinParameter in a new
		''' JoinClause on every call. An alias that is not in the list returns Nothing.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim jc As JoinClause
				If Me.Contains(JoinedAlias) then
					jc = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					jc = Nothing
				End If
				Return jc
			End Get
		End Property
		
	End Class
	
End Class
