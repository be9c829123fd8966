' Maps the OcorrenciaAutomaticaParcela table, whose rows are keyed by the pair NumOca_oap and
' TipoPar_oap, onto the SqlClientEntity base. The nested Where, Aggregate and Joins builders
' register parameters on the base Query the first time each column property is read. The typed
' properties read and write the current row through the base getters and setters. The Info-based
' AddNew, Insert, Alter and Delete overloads validate first and then hand off to the base. The
' three Get*Command overrides build parameterised insert, update and delete text from the same two
' parameters, appended in key order.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

#If Not NOME_NAMESPACE Then 
#End If

''' <summary>
''' Base class for OcorrenciaAutomaticaParcela
''' </summary>

Public MustInherit Class _OcorrenciaAutomaticaParcela
	Inherits SqlClientEntity

#Region "Where Clause"
	<ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Each property read here builds a new WhereParameter and adds it to the entity's query,
		''' so reading the same property twice adds two conditions. The caching properties of
		''' WhereClause are what make repeated reads reuse one condition.
		''' </summary>
		<ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumOca_oap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOca_oap, Parameters.NumOca_oap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_oap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_oap, Parameters.TipoPar_oap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read adds the condition through TearOff and caches it, so later reads return
		''' the same WhereParameter and the query gets no duplicate.
		''' </summary>
		Public ReadOnly Property NumOca_oap() As WhereParameter 
			Get
				If _NumOca_oap_W Is Nothing Then
					_NumOca_oap_W = TearOff.NumOca_oap
				End If
				Return _NumOca_oap_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_oap() As WhereParameter 
			Get
				If _TipoPar_oap_W Is Nothing Then
					_TipoPar_oap_W = TearOff.TipoPar_oap
				End If
				Return _TipoPar_oap_W
			End Get
		End Property

		Private _NumOca_oap_W As WhereParameter = Nothing
		Private _TipoPar_oap_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both caches and flushes the query's where list together. If only the caches were
		''' cleared, the next read would add a second condition beside the old one. If only the
		''' query were flushed, the cached parameters would no longer be part of the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumOca_oap_W = Nothing
			_TipoPar_oap_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		''' <summary>
		''' The entity passed here is the one whose Query receives every parameter created through
		''' this clause.
		''' </summary>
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
	
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first use with this entity, so every where condition built through it lands on
    ''' this instance's Query.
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
		''' <summary>
		''' As with the where tear-off, each read creates and registers a new AggregateParameter on
		''' the query. Nothing is cached at this level.
		''' </summary>
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property NumOca_oap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOca_oap, Parameters.NumOca_oap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_oap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_oap, Parameters.TipoPar_oap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first AggregateParameter so that repeated reads do not register the same
		''' column twice.
		''' </summary>
		Public ReadOnly Property NumOca_oap() As AggregateParameter 
			Get
				If _NumOca_oap_W Is Nothing Then
					_NumOca_oap_W = TearOff.NumOca_oap
				End If
				Return _NumOca_oap_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_oap() As AggregateParameter 
			Get
				If _TipoPar_oap_W Is Nothing Then
					_TipoPar_oap_W = TearOff.TipoPar_oap
				End If
				Return _TipoPar_oap_W
			End Get
		End Property

		Private _NumOca_oap_W As AggregateParameter = Nothing
		Private _TipoPar_oap_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's aggregate list together. A later
		''' read then registers a fresh parameter rather than returning one the query no longer
		''' holds.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumOca_oap_W = Nothing
		_TipoPar_oap_W = Nothing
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
		
#Region "Fields Collection"
	
	''' <summary>
	''' Holds one Field slot per column. The slot is handed to GetField together with the column
	''' name on every typed property read and write.
	''' </summary>
	Private Class MyFields
		Public Property NumOca_oap() As Field
			Get
				Return _NumOca_oap
			End Get
			Set
				_NumOca_oap = Value
			End Set
		End Property
		Private _NumOca_oap As Field
		Public Property TipoPar_oap() As Field
			Get
				Return _TipoPar_oap
			End Get
			Set
				_TipoPar_oap = Value
			End Set
		End Property
		Private _TipoPar_oap As Field
	End Class

	Private fields As MyFields = New MyFields()
#End Region	

    Public Sub New() 
		' The table name set here is used by every SQL string this class builds: LoadAll,
		' LoadByPrimaryKey, insert and delete.
		Me.QuerySource = "OcorrenciaAutomaticaParcela"
	End Sub
	
    Public Overrides Sub AddNew()
        MyBase.AddNew()
		
	End Sub
		
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
		

    
		' Passes no parameters, so the whole table is loaded as a plain text command.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal NumOca_oap As Integer, ByVal TipoPar_oap As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim _WhereString As String = ""
		' The two key values are added in key order. The same pair is passed to LoadFromSql with
		' the finished text.
		parameters.Add(_OcorrenciaAutomaticaParcela.Parameters.NumOca_oap, NumOca_oap)
		parameters.Add(_OcorrenciaAutomaticaParcela.Parameters.TipoPar_oap, TipoPar_oap)
		Dim _SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

    
		' _WhereString is still empty at this point, so this line only contributes the SELECT and
		' the WHERE keyword. The key condition is concatenated at the return.
		_SQL = _SQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString
    
		_WhereString = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(_SQL + _WhereString, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

#Region "Column Names COM"
    Private ccolumnNames As OcorrenciaAutomaticaParcelaColumnNames
    ''' <summary>
    ''' Lazily creates the COM-visible wrapper that exposes the same column-name constants as
    ''' properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As OcorrenciaAutomaticaParcelaColumnNames
        If (ccolumnNames Is Nothing) Then ccolumnNames = New OcorrenciaAutomaticaParcelaColumnNames()
        Return ccolumnNames

    End Function
#End Region

#Region "Properties"
	Public Overridable Property NumOca_oap As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumOca_oap, ColumnNames.NumOca_oap))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumOca_oap, ColumnNames.NumOca_oap), Value)
		End Set
	End Property
	
	Public Overridable Property TipoPar_oap As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoPar_oap, ColumnNames.TipoPar_oap))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.TipoPar_oap, ColumnNames.TipoPar_oap), Value)
		End Set
	End Property
	

    Public Overridable Property s_NumOca_oap As String
        Get
            ' A null column reads as an empty string instead of going through GetIntegerAsString.
            If Me.IsColumnNull(ColumnNames.NumOca_oap) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOca_oap, ColumnNames.NumOca_oap))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to an empty string, so both "" and
            ' Nothing set the column to null. Any other text is converted by SetIntegerAsString
            ' and stored through NumOca_oap.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumOca_oap)
            Else
                Me.NumOca_oap = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_TipoPar_oap As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoPar_oap) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPar_oap, ColumnNames.TipoPar_oap))
            End If
        End Get
        Set(ByVal Value As String)
            ' As with s_NumOca_oap, both "" and Nothing set the column to null. Other text is
            ' stored through TipoPar_oap.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoPar_oap)
            Else
                Me.TipoPar_oap = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
	
#End Region  

#Region "Column Names"
	<ComVisible(False)>
    Public class ColumnNames
		
		Public Const NumOca_oap As String = "NumOca_oap"
		Public Const TipoPar_oap As String = "TipoPar_oap"

	End Class

    ''' <summary>
    ''' This class records column names for OcorrenciaAutomaticaParcela
    ''' </summary>

    <ComClass()>
    Public Class OcorrenciaAutomaticaParcelaColumnNames

        Public Readonly Property NumOca_oap As String
            Get
                Return ColumnNames.NumOca_oap
            End Get
        End Property
		
        Public Readonly Property TipoPar_oap As String
            Get
                Return ColumnNames.TipoPar_oap
            End Get
        End Property
		
    End Class

#End Region	

#Region "Parameters"
	<ComVisible(False)>
    Public class Parameters
		
		Public Shared ReadOnly Property NumOca_oap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOca_oap", SqlDbType.int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoPar_oap As UAUADODB.Parameter
			Get
				' TipoPar_oap is declared as VarChar with size 3, which matches a short type code.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_oap", SqlDbType.VarChar, 3)
			End Get
		End Property

	End Class
#End Region	

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = new UAUADODB.Command
		Dim sb_Parameters as StringBuilder = new StringBuilder()
		Dim sb_Values as StringBuilder = new StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Always appends the two parameters, so both builders below hold at least one entry. That
		' keeps the Length - 1 trims that drop the trailing comma valid.
		Me.CreateParameters(cmd)

		For Each obj As Parameter In cmd.Parameters
			sb_Parameters.Append("[")
			' Column names come from the parameter names with "@" removed, so each parameter name
			' must match its column.
			sb_Parameters.Append(obj.Name.Replace("@", ""))
			sb_Parameters.Append("],")
			sb_Values.Append("?,")
		Next

		' With the two parameters this produces INSERT INTO [OcorrenciaAutomaticaParcela]
		' ([NumOca_oap],[TipoPar_oap]) VALUES (?,?). The ? placeholders are filled positionally in
		' parameter order.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource, sb_Parameters.ToString(0,sb_Parameters.Length - 1), sb_Values.ToString(0,sb_Values.Length - 1))
		Return cmd

	End Function	
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = new UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
    	
		' The UPDATE text comes entirely from the base, built over the same two parameters that
		' CreateParameters appends.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function	
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Only the two key parameters are appended, in key order, because a delete needs nothing
		' but the key.
		cmd.Parameters.Append(Parameters.NumOca_oap)

		cmd.Parameters.Append(Parameters.TipoPar_oap)
		' The text returned for the appended parameters is placed in front of the DELETE, the same
		' way LoadByPrimaryKey prefixes its SELECT.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd

	End Function	

    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.NumOca_oap)
		cmd.Parameters.Append(Parameters.TipoPar_oap)
    End Sub		


    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' Lists the two key columns in the same order as CreateParameters and GetDeleteCommand
        ' append their parameters.
        Return New String() {"NumOca_oap", "TipoPar_oap"}

    End Function

    ''' <summary>
    ''' Positions are zero-based: Index 2 rewinds and calls MoveNext twice, landing on the third
    ''' row. A negative Index is treated as 0. An Index at or past RowCount moves to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' When RowCount is 5 and Index is 9, the loop runs for i = 0 to 3: four MoveNext calls
        ' from the first row, ending on the fifth. When RowCount is 0, any Index of 0 or more
        ' enters this branch and the loop does not run.
        If (Index >= MyBase.RowCount) Then
            Me.Rewind()
            For i as Integer = 0 To (MyBase.RowCount - 2)
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' When Index is 3, i runs from 0 to 2: three moves, ending on the fourth row.
            For i as Integer = 0 To (Index - 1)
                Me.MoveNext()
            Next
        End If
        
    End Sub 
	
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy

        Get
            ' The proxy is registered with the query only once, when it is created. Later reads
            ' return that same instance, so joins added through it stay attached to the query.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private Sub ValidaDados(ByVal objOcorrenciaAutomaticaParcelaInfo As OcorrenciaAutomaticaParcelaInfo)
        Try
            ' The catch in this method and in the methods below only rethrows with Throw, which
            ' keeps the original stack trace.
            ValidaDadosNotNull(objOcorrenciaAutomaticaParcelaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumOca_oap As Integer, ByVal TipoPar_oap As String)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objOcorrenciaAutomaticaParcelaInfo As OcorrenciaAutomaticaParcelaInfo)
        Dim campos As String = ""
        Try
            ' Only TipoPar_oap is checked for Nothing. NumOca_oap is an Integer, so it can never
            ' be Nothing.
            If objOcorrenciaAutomaticaParcelaInfo.TipoPar_oap Is Nothing Then
                campos += "TipoPar_oap,"
            End If
            If campos <> "" Then
                ' campos ends with a comma, for example "TipoPar_oap,", and is passed as the
                ' second argument.
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub AddNew(ByVal objOcorrenciaAutomaticaParcelaInfo As OcorrenciaAutomaticaParcelaInfo)
        Try
            ValidaDados(objOcorrenciaAutomaticaParcelaInfo)
            ' When rows are loaded, the key is searched first. If a matching row is found, the
            ' assignments below overwrite it in place, so the same key is never added twice to the
            ' local set.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objOcorrenciaAutomaticaParcelaInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The values are written to whichever row is current, either the found row or the new
            ' one.
            NumOca_oap = objOcorrenciaAutomaticaParcelaInfo.NumOca_oap
            TipoPar_oap = objOcorrenciaAutomaticaParcelaInfo.TipoPar_oap
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Insert(ByVal objOcorrenciaAutomaticaParcelaInfo As OcorrenciaAutomaticaParcelaInfo)
        Try
            ValidaDados(objOcorrenciaAutomaticaParcelaInfo)
            ' Validation runs before the base insert, so an Info whose TipoPar_oap is Nothing
            ' never reaches the base Insert.
            MyBase.Insert(objOcorrenciaAutomaticaParcelaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(ByVal objOcorrenciaAutomaticaParcelaInfo As OcorrenciaAutomaticaParcelaInfo)
        Try
            ValidaDados(objOcorrenciaAutomaticaParcelaInfo)
            MyBase.Alter(objOcorrenciaAutomaticaParcelaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal NumOca_oap As Integer, ByVal TipoPar_oap As String)
        Try
            ValidaDELETE(NumOca_oap, TipoPar_oap)
            ' Wraps the key pair in an Info and goes through the Info overload, so both delete
            ' paths follow the same steps.
            Dim objInfo As New OcorrenciaAutomaticaParcelaInfo()
            objInfo.NumOca_oap = NumOca_oap
            objInfo.TipoPar_oap = TipoPar_oap
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objOcorrenciaAutomaticaParcelaInfo As OcorrenciaAutomaticaParcelaInfo)
        Dim objOcorrenciaAutomaticaParcela As New OcorrenciaAutomaticaParcela()
        Try
            ValidaDELETE(objOcorrenciaAutomaticaParcelaInfo.NumOca_oap, objOcorrenciaAutomaticaParcelaInfo.TipoPar_oap)
            ' The row is removed through the base first. The local copy, if any rows are loaded,
            ' is handled below.
            MyBase.Delete(objOcorrenciaAutomaticaParcelaInfo)
            If MyBase.RowCount <> 0 Then
                ' The current position and filter are saved before FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As New OcorrenciaAutomaticaParcelaInfo()
                objInfo.NumOca_oap = objOcorrenciaAutomaticaParcelaInfo.NumOca_oap
                objInfo.TipoPar_oap = objOcorrenciaAutomaticaParcelaInfo.TipoPar_oap
                MyBase.FindByPrimaryKey(objInfo)
                If Not Me.DefaultView.EOF Then
                    ' After the matching loaded row is deleted, the change is accepted for that
                    ' row only, so the local delete is not left pending.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As OcorrenciaAutomaticaParcelaInfo
        Dim objInfo As New OcorrenciaAutomaticaParcelaInfo()
        ' Values are copied only when the view is at neither BOF nor EOF, that is, when there
        ' is a current row. Otherwise a new Info with default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfo.NumOca_oap = NumOca_oap
            objInfo.TipoPar_oap = TipoPar_oap
        End If
        Return objInfo
    End Function
	
#Region "JoinsProxy"

	<ComVisible(False)>
    Public class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not present. Each read wraps the stored
        ''' JoinParameter in a new JoinClause, so the cached fields of a JoinClause do not carry
        ''' over between indexer reads.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return (New JoinClause(MyBase.Item(JoinedAlias)))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

#Region "JoinClause"
    <ComVisible(False)>
    Public class JoinClause

#Region "TearOff's"
		<ComVisible(False)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumOca_oap() As JoinCondition
				Get
					' Looks up the key "NumOca_oap" in the join parameter's conditions before
					' creating one. This lets reads through different JoinClause wrappers share a
					' single condition.
					If Me._clause.JoinConditions.ContainsKey("NumOca_oap") Then 
						Return Me._clause.JoinConditions("NumOca_oap")
			  	    Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.NumOca_oap, Parameters.NumOca_oap, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaAutomaticaParcela")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property TipoPar_oap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TipoPar_oap") Then 
						Return Me._clause.JoinConditions("TipoPar_oap")
			  	    Else
						' The condition is tied to the "OcorrenciaAutomaticaParcela" table with
						' the Equal operand.
						Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoPar_oap, Parameters.TipoPar_oap, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaAutomaticaParcela")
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
        ''' Clears the stored conditions and the cached ones together. A later property read then
        ''' creates a new condition rather than returning one that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumOca_oap_J = Nothing
            Me._TipoPar_oap_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim columnName As String

            If FromJoinClause Is Nothing Then
                ' With no source clause the bare column name is used, for example "NumOca_oap".
                ' With a source clause it is qualified by that clause's alias, for example
                ' "[p].[NumOca_oap]" when the alias is p.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim joincondition As JoinCondition
            ' Operand is used only when a new condition is created. A second call for the same
            ' column returns the existing condition with its original operand.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                joincondition = Me._joinparameter.JoinConditions(columnName)
            Else
                joincondition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincondition)
            End If

            Return joincondition
        End Function

        Public ReadOnly Property NumOca_oap() As JoinCondition
            Get
                ' The first read goes through TearOff, which reuses any condition already stored
                ' under "NumOca_oap". The result is then cached on this JoinClause.
                If _NumOca_oap_J Is Nothing Then
                    _NumOca_oap_J = TearOff.NumOca_oap
                End If
                Return _NumOca_oap_J
            End Get
        End Property

        Public ReadOnly Property TipoPar_oap() As JoinCondition
            Get
                If _TipoPar_oap_J Is Nothing Then
                    _TipoPar_oap_J = TearOff.TipoPar_oap
                End If
                Return _TipoPar_oap_J
            End Get
        End Property


		Private _NumOca_oap_J As JoinCondition = Nothing
		Private _TipoPar_oap_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

#End Region

End Class


#If Not NOME_NAMESPACE Then 
#End If
