' Maps the ConfigObrigacaoLGPD table onto a SqlClientEntity recordset. The table has an identity
' key, Cod_colgpd, and a text column, Nome_colgpd. Typed and string properties read and write the
' current row. The nested Where, Aggregate and Join clause classes register parameters on the
' entity's Query to build dynamic selects. Insert, Alter, AddNew and Delete validate a
' ConfigObrigacaoLGPDInfo before deferring to the base entity, and the overridden command, key and
' identity methods give the base entity the ADO commands and column names it works with.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Runtime.InteropServices

Public MustInherit Class _ConfigObrigacaoLGPD
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column, which the typed properties pass to GetField together with
	''' the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

		Public Sub New() 		
			' Every SQL builder below reads the table name from QuerySource, so this must be set
			' before any load or command is built.
			Me.QuerySource = "ConfigObrigacaoLGPD"
		End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		' The parameter list is Nothing because the query has no placeholders and returns every
		' row of the table.
		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Cod_colgpd As Integer) As Boolean

		Dim paramList As ListDictionary = New ListDictionary()
		Dim wherePK As String = ""

		' The key value is bound to the @Cod_colgpd parameter, and CriaDeclaracaoParametros turns
		' the list into text that is placed in front of the SELECT.
		paramList.Add(_ConfigObrigacaoLGPD.Parameters.Cod_colgpd, Cod_colgpd)

		Dim stringParam As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

		Dim sqlSelect As String

		' The WHERE keyword is joined here while wherePK is still empty, and the predicate from
		' GetWherePrimaryKey is appended only in the LoadFromSql call below.
		sqlSelect = stringParam & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK

		wherePK = Me.GetWherePrimaryKey()

		Return Me.LoadFromSql(sqlSelect & wherePK, paramList, CommandTypeEnum.adCmdText)

	End Function

	Public Function ColumnNamesCOM() As ConfigObrigacaoLGPDColumnNames
		' Created lazily and reused, because ColumnNames holds constants hidden from COM and COM
		' callers need an instance that exposes the same names.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ConfigObrigacaoLGPDColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	#Region "ColumnNames"
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Cod_colgpd As String = "Cod_colgpd"
		Public Const Nome_colgpd As String = "Nome_colgpd"

	End Class

	<ComClass()> _
	Public Class ConfigObrigacaoLGPDColumnNames

#Region "Property Methods"


		Public ReadOnly Property Cod_colgpd() As string
			Get
				return _ConfigObrigacaoLGPD.ColumnNames.Cod_colgpd
			End Get
		End Property	


		Public ReadOnly Property Nome_colgpd() As string
			Get
				return _ConfigObrigacaoLGPD.ColumnNames.Nome_colgpd
			End Get
		End Property	


#End Region	

	End Class

	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Cod_colgpd As UAUADODB.Parameter
			Get
				' Cod_colgpd is an int with size 0, and Nome_colgpd is VarChar with size 100. The
				' getter calls the factory each time it is read.
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_colgpd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Nome_colgpd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Nome_colgpd", SqlDbType.VarChar, 100)
			End Get
		End Property

	End Class
	#End Region	

	#Region "Properties" 
	''' <summary>
	''' One Field per column, reused by the typed getters and setters of the current row.
	''' </summary>
	Private Class MyFields

		Public Property Cod_colgpd As UAUADODB.Field
		Public Property Nome_colgpd As UAUADODB.Field

	End Class

	Public Overridable Property Cod_colgpd() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_colgpd, ColumnNames.Cod_colgpd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Cod_colgpd, ColumnNames.Cod_colgpd), Value)
		End Set
	End Property

	Public Overridable Property Nome_colgpd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Nome_colgpd, ColumnNames.Nome_colgpd))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Nome_colgpd, ColumnNames.Nome_colgpd), Value)
		End Set
	End Property
	#End Region	

	#Region "String Properties" 

	Public Overridable Property s_Cod_colgpd() As String
		Get
			' A database null comes back as an empty string, so callers of the string form never
			' see Nothing.
			If MyBase.IsColumnNull(ColumnNames.Cod_colgpd) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_colgpd, ColumnNames.Cod_colgpd))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning an empty string stores null rather than a value. Any other text is
			' converted by SetIntegerAsString and then written through the typed Cod_colgpd
			' setter. For example, "12" sets the column to 12.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Cod_colgpd)
			Else
				Me.Cod_colgpd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Nome_colgpd() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Nome_colgpd) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_colgpd, ColumnNames.Nome_colgpd))
			End If
		End Get
		Set(ByVal Value As String)
			' Same rule as s_Cod_colgpd: an empty string stores null, and other text goes through
			' the typed Nome_colgpd setter.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Nome_colgpd)
			Else
				Me.Nome_colgpd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	<ComVisible(False)>
	Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so that each parameter created here can be added to that
        ''' entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

		<ComVisible(False)>
        Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

	
			''' <summary>
			''' Each read builds a new Equal WhereParameter and adds it to the Query, so reading
			''' this property twice adds two conditions. The cached properties of WhereClause avoid
			''' that.
			''' </summary>
			Public ReadOnly Property Cod_colgpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_colgpd, Parameters.Cod_colgpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_colgpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_colgpd, Parameters.Nome_colgpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		Public ReadOnly Property Cod_colgpd() As WhereParameter 
			Get
				' The first read registers the condition through TearOff, and later reads return
				' the same object. This lets callers set its value without adding a duplicate
				' filter.
				If _Cod_colgpd_W Is Nothing Then
					_Cod_colgpd_W = TearOff.Cod_colgpd
				End If
				Return _Cod_colgpd_W
			End Get
		End Property

		Public ReadOnly Property Nome_colgpd() As WhereParameter 
			Get
				If _Nome_colgpd_W Is Nothing Then
					_Nome_colgpd_W = TearOff.Nome_colgpd
				End If
				Return _Nome_colgpd_W
			End Get
		End Property

		Private _Cod_colgpd_W As WhereParameter = Nothing
		Private _Nome_colgpd_W As WhereParameter = Nothing

        Public Sub WhereClauseReset()

			' Clearing the cached parameters together with the Query's list keeps them in step.
			' After a reset, the next property read registers a fresh condition.
			_Cod_colgpd_W = Nothing
			_Nome_colgpd_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class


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

		<ComVisible(False)>
        Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Cod_colgpd() As AggregateParameter
			Get
				' As with the where tear-off, every read adds a new AggregateParameter to the
				' Query.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_colgpd, Parameters.Cod_colgpd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Nome_colgpd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_colgpd, Parameters.Nome_colgpd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

		Public ReadOnly Property Cod_colgpd() As AggregateParameter 
			Get
				' The aggregate is cached after its first read, so repeated reads change the same
				' registered parameter.
				If _Cod_colgpd_W Is Nothing Then
					_Cod_colgpd_W = TearOff.Cod_colgpd
				End If
				Return _Cod_colgpd_W
			End Get
		End Property

		Public ReadOnly Property Nome_colgpd() As AggregateParameter 
			Get
				If _Nome_colgpd_W Is Nothing Then
					_Nome_colgpd_W = TearOff.Nome_colgpd
				End If
				Return _Nome_colgpd_W
			End Get
		End Property

		Private _Cod_colgpd_W As AggregateParameter = Nothing
		Private _Nome_colgpd_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

			' Drops the cached aggregates and the Query's aggregate list together, so the next
			' read registers again.
			_Cod_colgpd_W = Nothing
			_Nome_colgpd_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    <ComVisible(False)>	
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			' Wraps the JoinParameter that the joins list holds. Conditions are stored there, not
			' in this wrapper.
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName as String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		' The cached condition objects are cleared along with the dictionary so that no stale
		' condition is returned after the clear.
		Me._Cod_colgpd_J = Nothing
		Me._Nome_colgpd_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds the dictionary key from the parameter name with "@" removed. Without
        ''' FromJoinClause the key is the bare column; with one it is qualified by that clause's
        ''' alias. For example, alias "C" and Parameters.Cod_colgpd give "[C].[Cod_colgpd]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim jc As JoinCondition
			Dim column as String

			If FromJoinClause Is Nothing Then
				column = ColumnParameter.Name.Replace("@", "")
			Else
				column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			' An existing condition under the same key is returned unchanged, so Operand only
			' applies the first time that column is added.
			If Me._joinparameter.JoinConditions.ContainsKey(column) Then
				jc = Me._joinparameter.JoinConditions(column)
			Else
				jc = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If

			Return jc

		End Function
	
		Public ReadOnly Property Cod_colgpd() As JoinCondition
			Get
				' Cached per wrapper. Because JoinsProxy creates a new wrapper on each lookup,
				' deduplication across lookups depends on the JoinConditions dictionary inside
				' TearOff.
				If _Cod_colgpd_J Is Nothing Then
					_Cod_colgpd_J = TearOff.Cod_colgpd
				End If
				Return _Cod_colgpd_J
			End Get
		End Property

		Public ReadOnly Property Nome_colgpd() As JoinCondition
			Get
				If _Nome_colgpd_J Is Nothing Then
					_Nome_colgpd_J = TearOff.Nome_colgpd
				End If
				Return _Nome_colgpd_J
			End Get
		End Property

		Private _Cod_colgpd_J As JoinCondition = Nothing
		Private _Nome_colgpd_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		<ComVisible(False)>
        Public Class TearOffJoinParameter


			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Cod_colgpd() As JoinCondition
				Get
					Dim where As JoinCondition
					' Conditions are keyed by the bare column name. A repeated read returns the
					' stored condition, and a first read creates one tagged with the
					' ConfigObrigacaoLGPD table and adds it.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_colgpd) Then
						where = Me._clause.JoinConditions(ColumnNames.Cod_colgpd)
					Else
						where = New JoinCondition(ColumnNames.Cod_colgpd, Parameters.Cod_colgpd, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObrigacaoLGPD")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_colgpd() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Nome_colgpd) Then
						where = Me._clause.JoinConditions(ColumnNames.Nome_colgpd)
					Else
						where = New JoinCondition(ColumnNames.Nome_colgpd, Parameters.Nome_colgpd, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObrigacaoLGPD")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class

	<ComVisible(False)>	
    Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				' Returns Nothing for an unknown alias. Otherwise it returns a new JoinClause over
				' the stored JoinParameter on every lookup.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created once and handed to the Query through SetJoins, so joins added
            ' through this property are the ones the Query uses.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where As WhereClause
        Get
            ' One WhereClause per entity, so its cached parameters persist until WhereClauseReset
            ' is called.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

	Private _aggregateClause as AggregateClause = Nothing
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

	#End Region	

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim campos As StringBuilder = New StringBuilder()
		Dim valores As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' CreateParameters appends Nome_colgpd first and Cod_colgpd second. The positional "?"
		' markers depend on that order: the first binds the name and the last receives the
		' identity.
		Me.CreateParameters(cmd)

		' Every parameter except the key becomes a bracketed column and a "?" placeholder. The
		' trailing comma of each list is cut off by ToString(0, Length - 1).
		For Each p As Parameter In cmd.Parameters
			If p.Name <> _ConfigObrigacaoLGPD.Parameters.Cod_colgpd.Name Then
				campos.Append("[")
				campos.Append(p.Name.Replace("@", ""))
				campos.Append("],")
				valores.Append("?,")
			End If
		Next

		Dim paramRetorno As Parameter = New ParameterClass()

		' Marks the key as an output parameter so that the value SCOPE_IDENTITY returns can be
		' read back after the insert.
		cmd.Parameters(_ConfigObrigacaoLGPD.Parameters.Cod_colgpd.Name).Direction = ParameterDirectionEnum.adParamOutput

		' With the current parameters the text becomes INSERT INTO [ConfigObrigacaoLGPD]
		' ([Nome_colgpd]) VALUES (?) SELECT ? = SCOPE_IDENTITY().
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1), "?")

		Return cmd

	End Function	

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		' The update text comes from GetSQLUpdate, which works from the same two parameters built
		' by CreateParameters.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function	

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlWhere As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is appended, because the delete filters on the primary key alone.
		cmd.Parameters.Append(_ConfigObrigacaoLGPD.Parameters.Cod_colgpd)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		Return cmd

	End Function			

    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_ConfigObrigacaoLGPD.Parameters.Nome_colgpd)
		cmd.Parameters.Append(_ConfigObrigacaoLGPD.Parameters.Cod_colgpd)
    End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A declared upper bound of 0 gives a one-element array holding the single key column.
		Dim pks(0) As String
		pks(0) = ColumnNames.Cod_colgpd
		Return pks
	End Function		

	Protected Overrides Function GetIdentityField() As String
		' The key column is also the identity column, so inserts leave it out and read it back.
		Return ColumnNames.Cod_colgpd
	End Function

	''' <summary>
	''' Positions the recordset by stepping forward from the first row. An Index at or beyond
	''' RowCount steps to the last row. Zero or negative indexes stay on the first row. For
	''' example, with 3 rows, Item(2) makes 2 moves and lands on the third row, and Item(5) makes 2
	''' moves and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= Me.RowCount Then
			Rewind()
			' Going up to RowCount - 2 makes RowCount - 1 moves, which is enough to reach the last
			' row from the first.
			For i as Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Rewind()
		Else
			Rewind()
			For i as Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	Private Sub ValidaDados(ByVal objConfigObrigacaoLGPDInfo As ConfigObrigacaoLGPDInfo)
		Try
			' The bare Throw rethrows the original exception with its stack intact.
			ValidaDadosNotNull(objConfigObrigacaoLGPDInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub


	Private Sub ValidaDELETE(ByVal Cod_colgpd As Integer)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objConfigObrigacaoLGPDInfo As ConfigObrigacaoLGPDInfo)

		Dim strValores As String = ""

		Try

			' Only Nothing fails this check, so an empty Nome_colgpd passes. Cod_colgpd is not
			' checked because the database assigns it.
			If objConfigObrigacaoLGPDInfo.Nome_colgpd Is Nothing Then
				strValores = strValores & "Nome_colgpd,"
			End If

			' The failing column names are collected with a trailing comma, for example
			' "Nome_colgpd,", and passed to ExceptionValoresInvalidos.
			If strValores <> "" Then
				Throw New ExceptionValoresInvalidos("", strValores)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub AddNew(ByVal objConfigObrigacaoLGPDInfo As ConfigObrigacaoLGPDInfo)
		Try
			ValidaDados(objConfigObrigacaoLGPDInfo)
			' When rows are loaded, the cursor first seeks the key. A match is reused and
			' overwritten, and a new row is added only when the seek ends at EOF. With no rows
			' loaded, a new row is always added.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objConfigObrigacaoLGPDInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Only the name is copied, and the key is left to the identity column or to the row
			' that was found.
			Nome_colgpd = objConfigObrigacaoLGPDInfo.Nome_colgpd

		Catch ex As Exception
			Throw
		End Try
	End Sub

    'Efetua a inserção de um novo registro na tabela ConfigObrigacaoLGPD 
    Public Function Insert(ByVal objConfigObrigacaoLGPDInfo As ConfigObrigacaoLGPDInfo) As Integer
		Try
			ValidaDados(objConfigObrigacaoLGPDInfo)

			MyBase.Insert(objConfigObrigacaoLGPDInfo)
			' Returns the Cod_colgpd held by the info object after the base Insert has run.
			Return objConfigObrigacaoLGPDInfo.Cod_colgpd
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Sub Alter(ByVal objConfigObrigacaoLGPDInfo As ConfigObrigacaoLGPDInfo)
		Try
			ValidaDados(objConfigObrigacaoLGPDInfo)
			MyBase.Alter(objConfigObrigacaoLGPDInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'Efetua a exclusão de um registro da tabela ConfigObrigacaoLGPD a partir da PK 
	Public Sub Delete(ByVal Cod_colgpd As Integer)
		Try
			ValidaDELETE(Cod_colgpd)
			' Wraps the key in an info object and delegates to the overload that takes the object.
			Dim objConfigObrigacaoLGPDInfo As New ConfigObrigacaoLGPDInfo()
			objConfigObrigacaoLGPDInfo.Cod_colgpd = Cod_colgpd
			Me.Delete(objConfigObrigacaoLGPDInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'Efetua a exclusão de um registro da ConfigObrigacaoLGPD a partir de um objeto do tipo ConfigObrigacaoLGPDInfo
    Public Sub Delete(ByVal objConfigObrigacaoLGPDInfo As ConfigObrigacaoLGPDInfo)
        Dim objConfigObrigacaoLGPD As ConfigObrigacaoLGPD = New ConfigObrigacaoLGPD()
        Try

            ValidaDELETE(objConfigObrigacaoLGPDInfo.Cod_colgpd)
            ' The database delete runs first. The rest of the method then removes the same row
            ' from the loaded recordset.
            MyBase.Delete(objConfigObrigacaoLGPDInfo)

            If Me.RowCount <> 0 Then
                ' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
                ' They are restored once the local row has been removed.
                Me.ArmazenarPosicaoEFiltro()
                Dim objConfigObrigacaoLGPDKey As ConfigObrigacaoLGPDInfo = New ConfigObrigacaoLGPDInfo()
                objConfigObrigacaoLGPDKey.Cod_colgpd = objConfigObrigacaoLGPDInfo.Cod_colgpd

                Me.FindByPrimaryKey(objConfigObrigacaoLGPDKey)

                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' The matched row is deleted and accepted locally, so the cached recordset no
                    ' longer shows a row that is gone from the table. If no row matches, the
                    ' recordset is left as it was.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

	Public Function GetInfoData() As ConfigObrigacaoLGPDInfo
        Dim objConfigObrigacaoLGPDInfo As ConfigObrigacaoLGPDInfo = New ConfigObrigacaoLGPDInfo()

        ' If the cursor is at EOF or BOF, the method returns an Info with default values instead
        ' of reading fields with no current row.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objConfigObrigacaoLGPDInfo.Cod_colgpd = Me.Cod_colgpd
            objConfigObrigacaoLGPDInfo.Nome_colgpd = Me.Nome_colgpd
        End If

		Return objConfigObrigacaoLGPDInfo
	End Function

	Private _joins as JoinsProxy = Nothing

	Private _columnNamesCOM As ConfigObrigacaoLGPDColumnNames

End Class
