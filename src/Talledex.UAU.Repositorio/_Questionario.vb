' Maps rows of the Questionario table onto a SqlClientEntity. Each of the five columns gets a
' typed property, a string-form property, an ADODB parameter, and where, aggregate and join
' helpers. Loads build SQL text and pass it to LoadFromSql. Saves go through the base class, which
' asks for the insert, update and delete commands built here from the shared Parameters factory,
' so column names and parameter names stay in step. The overloads that take a QuestionarioInfo
' first check the required fields, then copy values into the current row or hand the object to the
' base Insert, Alter or Delete. The Where, Aggregate and Joins helpers are created on first read
' and register parameters on the entity's Query as a side effect of being read.
#Region "Usings"
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
#End Region

Public MustInherit Class _Questionario
	Inherits SqlClientEntity


#Region "Class Members"
	''' <summary>
	''' One Field slot per column. Every typed property passes its slot, together with the matching
	''' ColumnNames constant, to GetField on each read and write.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' These three helpers stay Nothing until Where, Aggregate or Joins is first read. After that,
	''' each holds one instance for the life of this entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
#End Region	

	Public Sub New()
		' Every SQL text and where parameter in this class takes its table name from QuerySource.
		' It is set here so that it is in place before any load or command is built.
		Me.QuerySource = "Questionario"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "Load Methods"
	Public Function LoadAll() As Boolean
		' paramList stays Nothing because this SELECT has no placeholders to bind. The Boolean
		' returned is whatever LoadFromSql reports.
		Dim paramList As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Identificador_Quest As String, ByVal NumForm_Quest As Short) As Boolean
		' The two key values are added to paramList under the same parameter names that the delete
		' command uses, NumForm_Quest first.
		Dim paramList As New ListDictionary()
		Dim wherePK As String = ""
		paramList.Add(Parameters.NumForm_Quest, NumForm_Quest)
		paramList.Add(Parameters.Identificador_Quest, Identificador_Quest)
		' The declaration text that CriaDeclaracaoParametros builds from paramList is placed ahead
		' of the SELECT, so the statement that follows can refer to the parameters.
		Dim sqlText As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		sqlText = sqlText & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
		' The primary-key condition comes from the base class and is appended after the SELECT
		' text when the call is made.
		wherePK = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlText & wherePK, paramList, CommandTypeEnum.adCmdText)
	End Function
#End Region

#Region "Column Names ColumnNamesCOM"
	''' <summary>
	''' A Static local in an instance method is kept per object. The wrapper is therefore created on
	''' the first call and the same instance is returned on every later call on this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As QuestionarioColumnNames
		Static ano As QuestionarioColumnNames
		If ano Is Nothing Then
			ano = New QuestionarioColumnNames()
		End If
		Return ano
	End Function
#End Region

#Region "Properties"
	''' <summary>
	''' Each typed property follows one pattern. GetField resolves the column's Field from its slot
	''' and ColumnNames constant, and the base typed getter or setter reads or writes the value.
	''' </summary>
	Public Overridable Property NumForm_Quest() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumForm_Quest, ColumnNames.NumForm_Quest))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumForm_Quest, ColumnNames.NumForm_Quest), Value)
		End Set
	End Property

	Public Overridable Property DataCad_Quest() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Quest, ColumnNames.DataCad_Quest))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Quest, ColumnNames.DataCad_Quest), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_Quest() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Quest, ColumnNames.UsrCad_Quest))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_Quest, ColumnNames.UsrCad_Quest), Value)
		End Set
	End Property

	Public Overridable Property Identificador_Quest() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Identificador_Quest, ColumnNames.Identificador_Quest))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Identificador_Quest, ColumnNames.Identificador_Quest), Value)
		End Set
	End Property

	Public Overridable Property DataAplica_Quest() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAplica_Quest, ColumnNames.DataAplica_Quest))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAplica_Quest, ColumnNames.DataAplica_Quest), Value)
		End Set
	End Property
#End Region

#Region "String Property Definitions"

	''' <summary>
	''' In the string-form properties, an empty string stands for NULL in both directions. The
	''' getter returns "" for a null column. The setter nulls the column for "" and otherwise
	''' converts the text with SetShortAsString and assigns it through the typed property.
	''' </summary>
	Public Overridable Property s_NumForm_Quest As String
		Get	
			If Me.IsColumnNull(ColumnNames.NumForm_Quest) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumForm_Quest, ColumnNames.NumForm_Quest))
			End If
		End Get
		Set
			' The VB string = operator treats Nothing as equal to "". Assigning Nothing therefore
			' also nulls the column instead of reaching the conversion.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumForm_Quest)
			Else
					Me.NumForm_Quest = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null convention as s_NumForm_Quest. Non-empty text is converted by SetDateTimeAsString
	''' before it goes through DataCad_Quest.
	''' </summary>
	Public Overridable Property s_DataCad_Quest As String
		Get	
			If Me.IsColumnNull(ColumnNames.DataCad_Quest) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Quest, ColumnNames.DataCad_Quest))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_Quest)
			Else
					Me.DataCad_Quest = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text is passed through SetStringAsString and then the typed property. Only "" or Nothing
	''' produces a NULL column.
	''' </summary>
	Public Overridable Property s_UsrCad_Quest As String
		Get	
			If Me.IsColumnNull(ColumnNames.UsrCad_Quest) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Quest, ColumnNames.UsrCad_Quest))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_Quest)
			Else
					Me.UsrCad_Quest = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Identificador_Quest is one of the two key columns. Setting it to "" here nulls the column
	''' rather than storing an empty key.
	''' </summary>
	Public Overridable Property s_Identificador_Quest As String
		Get	
			If Me.IsColumnNull(ColumnNames.Identificador_Quest) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Identificador_Quest, ColumnNames.Identificador_Quest))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Identificador_Quest)
			Else
					Me.Identificador_Quest = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Reading returns "" when DataAplica_Quest is null. Any other value comes back formatted by
	''' GetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DataAplica_Quest As String
		Get	
			If Me.IsColumnNull(ColumnNames.DataAplica_Quest) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAplica_Quest, ColumnNames.DataAplica_Quest))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataAplica_Quest)
			Else
					Me.DataAplica_Quest = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

#End Region	

	''' <summary>
	''' The clause is built with Me, so every condition it creates is added to this entity's Query
	''' and not to another instance's.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Like Where, this is created once per entity and bound to Me. The aggregate parameters it
	''' creates land on this entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

#Region "Commands"
	''' <summary>
	''' The column list is built from the parameter names with "@" removed, plus one ? per
	''' parameter. With the five parameters from CreateParameters, this gives
	''' "[NumForm_Quest],[DataCad_Quest],[UsrCad_Quest],[Identificador_Quest],[DataAplica_Quest]"
	''' and "?,?,?,?,?".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim columnList As New StringBuilder()
		Dim valueList As New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The ? markers bind by position. Each column must therefore appear in the same order as
		' its parameter in cmd.Parameters, and building both lists in one loop keeps that true.
		For Each param As Parameter In cmd.Parameters
			columnList.Append("[")
			columnList.Append(param.Name.Replace("@", ""))
			columnList.Append("],")
			valueList.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma. This relies on at least one parameter
		' being present, which CreateParameters always provides.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnList.ToString(0, columnList.Length - 1), valueList.ToString(0, valueList.Length - 1))
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The update text comes from the base class, built from the full parameter list that
		' CreateParameters appended.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the two key parameters are appended, in the same order that LoadByPrimaryKey adds
		' them to its paramList.
		cmd.Parameters.Append(Parameters.NumForm_Quest)
		cmd.Parameters.Append(Parameters.Identificador_Quest)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' This order fixes both the insert's column list and its positional ? markers. Reordering
	''' these lines reorders the generated INSERT to match.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.NumForm_Quest)
		cmd.Parameters.Append(Parameters.DataCad_Quest)
		cmd.Parameters.Append(Parameters.UsrCad_Quest)
		cmd.Parameters.Append(Parameters.Identificador_Quest)
		cmd.Parameters.Append(Parameters.DataAplica_Quest)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' These strings are spelled exactly as the ColumnNames constants for the two key columns.
		Return New String() {"Identificador_Quest", "NumForm_Quest"}
	End Function
#End Region

	''' <summary>
	''' Moves the cursor to the row at Index, counting from zero. Negative and zero indexes go to
	''' the first row. An index at or past RowCount advances RowCount - 1 times from the first row,
	''' to the last row. For example, with 3 rows, Item(5) calls MoveNext 2 times.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' The loop runs RowCount - 1 times, for example twice with 3 rows. With RowCount 0,
			' any Index of 0 or more lands here, and 0 To -2 runs no iterations, so only Rewind
			' happens.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' This loop runs Index times from the first row. For example, Item(2) calls MoveNext
			' twice and stops on the third row.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	Public ReadOnly Property Joins As JoinsProxy
		Get
			' The proxy is handed to Query.SetJoins once, on first read. The joins a caller adds
			' through this property are therefore the ones the Query holds.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#Region "Validacao"
    Private Sub ValidaDados(objQuestionarioInfo As QuestionarioInfo)
        ' The only check run here is the not-null one. The catch block uses a bare Throw, which
        ' rethrows the same exception with its original stack trace.
        Try
            '==== Campos Not Null
            ValidaDadosNotNull(objQuestionarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Identificador_Quest As String, NumForm_Quest As Int16)
    End Sub

    Private Sub ValidaDadosNotNull(objQuestionarioInfo As QuestionarioInfo)
        ' Missing fields are gathered into a comma list with a trailing comma. For example, a
        ' blank date and a missing user give "DataCad_Quest,UsrCad_Quest,", which is passed to
        ' ExceptionValoresInvalidos.
        Dim ListaCampos As String = ""
        Try
            ' The date is compared with = Nothing, so a value left at its type's default counts as
            ' missing. The two strings below use Is Nothing, so an empty string is not flagged.
            ' NumForm_Quest and DataAplica_Quest are not checked.
            If objQuestionarioInfo.DataCad_Quest = Nothing Then ListaCampos += "DataCad_Quest,"
            If objQuestionarioInfo.UsrCad_Quest Is Nothing Then ListaCampos += "UsrCad_Quest,"
            If objQuestionarioInfo.Identificador_Quest Is Nothing Then ListaCampos += "Identificador_Quest,"
            If ListaCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", ListaCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "Crud Methods"

    ''' <summary>
    ''' This works as an upsert on the loaded rows. With no rows, a new row is added. Otherwise
    ''' FindByPrimaryKey positions the view, and a new row is added only when it ends at EOF; if the
    ''' key is found, that row's values are overwritten.
    ''' </summary>
    Public Overloads Sub AddNew(objQuestionarioInfo As QuestionarioInfo)
        Try
            ValidaDados(objQuestionarioInfo)
            If Me.Rowcount = 0 Then
                MyBase.AddNew()
            Else
                Me.FindByPrimaryKey(objQuestionarioInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If
            Me.NumForm_Quest = objQuestionarioInfo.NumForm_Quest
            Me.DataCad_Quest = objQuestionarioInfo.DataCad_Quest
            Me.UsrCad_Quest = objQuestionarioInfo.UsrCad_Quest
            Me.Identificador_Quest = objQuestionarioInfo.Identificador_Quest
            ' The info's null flag decides the outcome, so a null DataAplica_Quest stays null in
            ' the row instead of being copied as a default date.
            If objQuestionarioInfo.IsColumnNull(objQuestionarioInfo.ColumnNames.DataAplica_Quest) Then
                MyBase.SetColumnNull(objQuestionarioInfo.ColumnNames.DataAplica_Quest)
            Else
                Me.DataAplica_Quest = objQuestionarioInfo.DataAplica_Quest
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Insert(objQuestionarioInfo As QuestionarioInfo)
        Try
            ' Validation runs before the base Insert. A missing required field throws, and nothing
            ' is passed on.
            ValidaDados(objQuestionarioInfo)
            MyBase.Insert(objQuestionarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(objQuestionarioInfo As QuestionarioInfo)
        Try
            ' As with Insert, the required-field check must pass before the base Alter receives
            ' the object.
            ValidaDados(objQuestionarioInfo)
            MyBase.Alter(objQuestionarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the two key fields are filled in. The info overload does not call ValidaDados, so the
    ''' other fields can stay blank.
    ''' </summary>
    Public Overloads Sub Delete(Identificador_Quest As String, NumForm_Quest As Int16)
        Try
            ValidaDELETE(Identificador_Quest, NumForm_Quest)
            Dim objQuestionarioInfo As New QuestionarioInfo
            objQuestionarioInfo.NumForm_Quest = NumForm_Quest
            objQuestionarioInfo.Identificador_Quest = Identificador_Quest
            Delete(objQuestionarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(objQuestionarioInfo As QuestionarioInfo)
        Dim objQuestionario As New Questionario()
        Try
            ValidaDELETE(objQuestionarioInfo.Identificador_Quest, objQuestionarioInfo.NumForm_Quest)
            ' The base Delete runs first. The block below only runs when rows are loaded, and it
            ' brings the in-memory set into line with the removal.
            MyBase.Delete(objQuestionarioInfo)
            If Me.Rowcount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the view, and they
                ' are restored after the row is removed. The caller's cursor and filter therefore
                ' end where they were.
                Me.ArmazenarPosicaoEFiltro()
                Dim objFiltro As New QuestionarioInfo
                objFiltro.NumForm_Quest = objQuestionarioInfo.NumForm_Quest
                objFiltro.Identificador_Quest = objQuestionarioInfo.Identificador_Quest
                Me.FindByPrimaryKey(objFiltro)
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the view delete and AcceptChanges to the record
                    ' the find landed on. When the key is not present in the loaded rows, nothing
                    ' is removed locally.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "ConverteDataReaderParaInfo"

    Public Function GetInfoData() As QuestionarioInfo
        Dim objQuestionarioInfo As New QuestionarioInfo
        ' Values are copied only when there is a current row, that is, when the view is at neither
        ' BOF nor EOF. Otherwise a blank QuestionarioInfo is returned.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            objQuestionarioInfo.NumForm_Quest = Me.NumForm_Quest
            objQuestionarioInfo.DataCad_Quest = Me.DataCad_Quest
            objQuestionarioInfo.UsrCad_Quest = Me.UsrCad_Quest
            objQuestionarioInfo.Identificador_Quest = Me.Identificador_Quest
            ' DataAplica_Quest is copied only when the column is not null. A null therefore leaves
            ' the info's own value unset instead of passing on a default date.
            If Not Me.IsColumnNull("DataAplica_Quest") Then
                objQuestionarioInfo.DataAplica_Quest = Me.DataAplica_Quest
            End If
        End If
        Return objQuestionarioInfo
    End Function
#End Region

#Region "Parameters"
	''' <summary>
	''' Every property read calls CriaADODBAParameter again, so each command gets its own result
	''' from the factory. Names carry the "@" prefix that the insert builder strips. The size
	''' argument is 8 for UsrCad_Quest, 100 for Identificador_Quest and 0 for the date and smallint
	''' columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property NumForm_Quest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumForm_Quest", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_Quest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Quest", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_Quest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Quest", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Identificador_Quest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Identificador_Quest", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property DataAplica_Quest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAplica_Quest", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region

#Region "Column Names COM Class"
	''' <summary>
	''' Exposes the ColumnNames constants as instance properties, for callers that receive the
	''' object ColumnNamesCOM returns.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class QuestionarioColumnNames

		Public ReadOnly Property NumForm_Quest() As String
			Get
				Return ColumnNames.NumForm_Quest
			End Get
		End Property

		Public ReadOnly Property DataCad_Quest() As String
			Get
				Return ColumnNames.DataCad_Quest
			End Get
		End Property

		Public ReadOnly Property UsrCad_Quest() As String
			Get
				Return ColumnNames.UsrCad_Quest
			End Get
		End Property

		Public ReadOnly Property Identificador_Quest() As String
			Get
				Return ColumnNames.Identificador_Quest
			End Get
		End Property

		Public ReadOnly Property DataAplica_Quest() As String
			Get
				Return ColumnNames.DataAplica_Quest
			End Get
		End Property

	End Class
#End Region

	#Region "Column Names Class"
	
    ''' <summary>
    ''' Every property, parameter and clause in this class keys its column by these strings. The
    ''' insert also derives column names from the parameter names, so a column rename must change
    ''' both this constant and the matching name in Parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		Public Const NumForm_Quest As String = "NumForm_Quest"
		Public Const DataCad_Quest As String = "DataCad_Quest"
		Public Const UsrCad_Quest As String = "UsrCad_Quest"
		Public Const Identificador_Quest As String = "Identificador_Quest"
		Public Const DataAplica_Quest As String = "DataAplica_Quest"

	End Class
	#End Region	

    ''' <summary>
    ''' The five slots start unset. They are reached only through GetField in the typed properties.
    ''' </summary>
    Private Class MyFields
		Public Property NumForm_Quest As Field

		Public Property DataCad_Quest As Field

		Public Property UsrCad_Quest As Field

		Public Property Identificador_Quest As Field

		Public Property DataAplica_Quest As Field

	End Class

#Region "Where Clause"
    ''' <summary>
    ''' Reading a column property here for the first time creates an Equal condition through TearOff
    ''' and adds it to the Query. Later reads return the cached condition, so each column is added
    ''' at most once until WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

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

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Unlike the cached properties of WhereClause, each read of a tear-off property
			''' creates and registers a new Equal condition. Reading it twice puts two conditions on
			''' the same column.
			''' </summary>
			Public ReadOnly Property NumForm_Quest() As WhereParameter
				Get
					Dim whereParam as WhereParameter = New WhereParameter(ColumnNames.NumForm_Quest, Parameters.NumForm_Quest,WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataCad_Quest() As WhereParameter
				Get
					Dim whereParam as WhereParameter = New WhereParameter(ColumnNames.DataCad_Quest, Parameters.DataCad_Quest,WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_Quest() As WhereParameter
				Get
					Dim whereParam as WhereParameter = New WhereParameter(ColumnNames.UsrCad_Quest, Parameters.UsrCad_Quest,WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Identificador_Quest() As WhereParameter
				Get
					Dim whereParam as WhereParameter = New WhereParameter(ColumnNames.Identificador_Quest, Parameters.Identificador_Quest,WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataAplica_Quest() As WhereParameter
				Get
					Dim whereParam as WhereParameter = New WhereParameter(ColumnNames.DataAplica_Quest, Parameters.DataAplica_Quest,WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		Public ReadOnly Property NumForm_Quest() As WhereParameter 
			Get
				If _NumForm_Quest_W Is Nothing Then
					_NumForm_Quest_W = TearOff.NumForm_Quest
				End If
				Return _NumForm_Quest_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Quest() As WhereParameter 
			Get
				If _DataCad_Quest_W Is Nothing Then
					_DataCad_Quest_W = TearOff.DataCad_Quest
				End If
				Return _DataCad_Quest_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Quest() As WhereParameter 
			Get
				If _UsrCad_Quest_W Is Nothing Then
					_UsrCad_Quest_W = TearOff.UsrCad_Quest
				End If
				Return _UsrCad_Quest_W
			End Get
		End Property

		Public ReadOnly Property Identificador_Quest() As WhereParameter 
			Get
				If _Identificador_Quest_W Is Nothing Then
					_Identificador_Quest_W = TearOff.Identificador_Quest
				End If
				Return _Identificador_Quest_W
			End Get
		End Property

		Public ReadOnly Property DataAplica_Quest() As WhereParameter 
			Get
				If _DataAplica_Quest_W Is Nothing Then
					_DataAplica_Quest_W = TearOff.DataAplica_Quest
				End If
				Return _DataAplica_Quest_W
			End Get
		End Property

		Private _NumForm_Quest_W As WhereParameter = Nothing
		Private _DataCad_Quest_W As WhereParameter = Nothing
		Private _UsrCad_Quest_W As WhereParameter = Nothing
		Private _Identificador_Quest_W As WhereParameter = Nothing
		Private _DataAplica_Quest_W As WhereParameter = Nothing

		''' <summary>
		''' The cached slots are cleared together with the Query's where parameters. The next
		''' property read then adds a fresh condition instead of returning one the Query no longer
		''' holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumForm_Quest_W = Nothing
			_DataCad_Quest_W = Nothing
			_UsrCad_Quest_W = Nothing
			_Identificador_Quest_W = Nothing
			_DataAplica_Quest_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause. Each column property adds one aggregate parameter to the Query on
	''' first read and returns the cached one until AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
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
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read builds a new AggregateParameter and adds it to the Query, so repeated
			''' reads add repeated aggregates for the column.
			''' </summary>
			Public ReadOnly Property NumForm_Quest() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumForm_Quest, Parameters.NumForm_Quest)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property DataCad_Quest() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Quest, Parameters.DataCad_Quest)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_Quest() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Quest, Parameters.UsrCad_Quest)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Identificador_Quest() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_Quest, Parameters.Identificador_Quest)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property DataAplica_Quest() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAplica_Quest, Parameters.DataAplica_Quest)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

	
			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumForm_Quest() As AggregateParameter 
			Get
				If _NumForm_Quest_W Is Nothing Then
					_NumForm_Quest_W = TearOff.NumForm_Quest
				End If
				Return _NumForm_Quest_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Quest() As AggregateParameter 
			Get
				If _DataCad_Quest_W Is Nothing Then
					_DataCad_Quest_W = TearOff.DataCad_Quest
				End If
				Return _DataCad_Quest_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Quest() As AggregateParameter 
			Get
				If _UsrCad_Quest_W Is Nothing Then
					_UsrCad_Quest_W = TearOff.UsrCad_Quest
				End If
				Return _UsrCad_Quest_W
			End Get
		End Property

		Public ReadOnly Property Identificador_Quest() As AggregateParameter 
			Get
				If _Identificador_Quest_W Is Nothing Then
					_Identificador_Quest_W = TearOff.Identificador_Quest
				End If
				Return _Identificador_Quest_W
			End Get
		End Property

		Public ReadOnly Property DataAplica_Quest() As AggregateParameter 
			Get
				If _DataAplica_Quest_W Is Nothing Then
					_DataAplica_Quest_W = TearOff.DataAplica_Quest
				End If
				Return _DataAplica_Quest_W
			End Get
		End Property

		Private _NumForm_Quest_W As AggregateParameter = Nothing
		Private _DataCad_Quest_W As AggregateParameter = Nothing
		Private _UsrCad_Quest_W As AggregateParameter = Nothing
		Private _Identificador_Quest_W As AggregateParameter = Nothing
		Private _DataAplica_Quest_W As AggregateParameter = Nothing

		''' <summary>
		''' Clearing the slots and flushing the Query happen together, so cached parameters never
		''' outlive the Query's list.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumForm_Quest_W = Nothing
		_DataCad_Quest_W = Nothing
		_UsrCad_Quest_W = Nothing
		_Identificador_Quest_W = Nothing
		_DataAplica_Quest_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	
#End Region	

#Region "Extra Columns"
    ''' <summary>
    ''' Wraps one JoinParameter. The column properties return a JoinCondition on that join, created
    ''' on first use and cached in the _J slots.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

#Region "TearOff Join Parameters"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumForm_Quest() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					' A condition already stored under the column name is reused. Otherwise a new
					' Equal condition on the Questionario table is created and added, so each
					' column has at most one condition per join.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumForm_Quest) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.NumForm_Quest)
					Else
						joinCond = New JoinCondition(ColumnNames.NumForm_Quest, Parameters.NumForm_Quest, "", WhereParameter.Operand.Equal, False, Nothing, "Questionario")
					_clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property DataCad_Quest() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Quest) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.DataCad_Quest)
					Else
						joinCond = New JoinCondition(ColumnNames.DataCad_Quest, Parameters.DataCad_Quest, "", WhereParameter.Operand.Equal, False, Nothing, "Questionario")
					_clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property UsrCad_Quest() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Quest) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.UsrCad_Quest)
					Else
						joinCond = New JoinCondition(ColumnNames.UsrCad_Quest, Parameters.UsrCad_Quest, "", WhereParameter.Operand.Equal, False, Nothing, "Questionario")
					_clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Identificador_Quest() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Identificador_Quest) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Identificador_Quest)
					Else
						joinCond = New JoinCondition(ColumnNames.Identificador_Quest, Parameters.Identificador_Quest, "", WhereParameter.Operand.Equal, False, Nothing, "Questionario")
					_clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property DataAplica_Quest() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAplica_Quest) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.DataAplica_Quest)
					Else
						joinCond = New JoinCondition(ColumnNames.DataAplica_Quest, Parameters.DataAplica_Quest, "", WhereParameter.Operand.Equal, False, Nothing, "Questionario")
					_clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
#End Region	


		Public Sub New(ByVal JParameter As JoinParameter)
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

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The dictionary and the cached _J slots are cleared together. Otherwise the properties
		''' would keep returning conditions that are no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumForm_Quest_J = Nothing
			Me._DataCad_Quest_J = Nothing
			Me._UsrCad_Quest_J = Nothing
			Me._Identificador_Quest_J = Nothing
			Me._DataAplica_Quest_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim parentColumnName As String
			If FromJoinClause Is Nothing Then
				parentColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				parentColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			dim joinCond As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(parentColumnName) Then
				joinCond =  Me._joinparameter.JoinConditions.Item(parentColumnName)
			Else
				joinCond =  New JoinCondition(parentColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinCond)
			End If
			Return joinCond
		End Function

		Public ReadOnly Property NumForm_Quest() As JoinCondition
			Get
				If _NumForm_Quest_J Is Nothing Then
					_NumForm_Quest_J = TearOff.NumForm_Quest
				End If
				Return _NumForm_Quest_J
			End Get
		End Property

		Public ReadOnly Property DataCad_Quest() As JoinCondition
			Get
				If _DataCad_Quest_J Is Nothing Then
					_DataCad_Quest_J = TearOff.DataCad_Quest
				End If
				Return _DataCad_Quest_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_Quest() As JoinCondition
			Get
				If _UsrCad_Quest_J Is Nothing Then
					_UsrCad_Quest_J = TearOff.UsrCad_Quest
				End If
				Return _UsrCad_Quest_J
			End Get
		End Property

		Public ReadOnly Property Identificador_Quest() As JoinCondition
			Get
				If _Identificador_Quest_J Is Nothing Then
					_Identificador_Quest_J = TearOff.Identificador_Quest
				End If
				Return _Identificador_Quest_J
			End Get
		End Property

		Public ReadOnly Property DataAplica_Quest() As JoinCondition
			Get
				If _DataAplica_Quest_J Is Nothing Then
					_DataAplica_Quest_J = TearOff.DataAplica_Quest
				End If
				Return _DataAplica_Quest_J
			End Get
		End Property

		Private _NumForm_Quest_J As JoinCondition = Nothing
		Private _DataCad_Quest_J As JoinCondition = Nothing
		Private _UsrCad_Quest_J As JoinCondition = Nothing
		Private _Identificador_Quest_J As JoinCondition = Nothing
		Private _DataAplica_Quest_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Each read wraps the stored JoinParameter in a new JoinClause, so its cached slots and
		''' tear-off start empty each time. Conditions persist, because they live in the
		''' JoinParameter's dictionary. An alias that is not present returns Nothing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing 
			End Get
		End Property
	End Class
#End Region

End Class
