' Maps the CtrMnu table, keyed by the pair CodMnu_ctrmnu and NumMod_ctrmnu, onto a SqlClientEntity
' base that holds the loaded rows and a current-row cursor. Loads build text SQL and pass it, with
' a ListDictionary of ADODB parameters, to LoadFromSql. The typed properties then read and write
' the current row through the base's GetField accessors. Where, Aggregate and Joins are lazily
' created helpers that register parameters on the entity's shared Query, so reading one of their
' properties can add a filter, aggregate or join condition as a side effect. Insert, update and
' delete commands are built from the same two parameters, and the CtrMnuInfo overloads validate a
' record before handing it to the base's Insert, Alter or Delete.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' MustInherit, so callers use a derived type. The table name set in the constructor feeds every
''' SQL string and Where helper below.
''' </summary>
Public MustInherit Class _CtrMnu
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one ADODB Field slot per column. Each slot is passed with its column name to GetField
    ''' on every typed property access.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first ColumnNamesCOM call and reused after that.
    ''' </summary>
    Private _columnNamesCOM As CtrMnuColumnNames

    Public Sub New()
        Me.QuerySource = "CtrMnu"
    End Sub

    Public Overrides Sub AddNew()

        MyBase.AddNew()

    End Sub


    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

	''' <summary>
	''' Declares both key parameters at the start of the command text, then appends a SELECT whose
	''' WHERE text comes from GetWherePrimaryKey. Parameters are added NumMod_ctrmnu first, then
	''' CodMnu_ctrmnu, the same order that CreateParameters and GetDeleteCommand use.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( _
	    CodMnu_ctrmnu As String, _
	    NumMod_ctrmnu As Byte) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim var_InicioWhere As String = ""        

		parms.Add(_CtrMnu.Parameters.NumMod_ctrmnu, NumMod_ctrmnu)
		parms.Add(_CtrMnu.Parameters.CodMnu_ctrmnu, CodMnu_ctrmnu)	

        ' SqlStr starts with the declaration text built from the dictionary, and the SELECT is
        ' appended after it, so both reach LoadFromSql as one command text.
        Dim SqlStr As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' var_InicioWhere is empty, so WHERE is followed directly by the base's primary-key
        ' condition.
        SqlStr &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + var_InicioWhere
        SqlStr &= MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql(SqlStr, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Returns one lazily created instance per entity, so repeated calls give the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As CtrMnuColumnNames

        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New _CtrMnu.CtrMnuColumnNames
        End If

        Return _columnNamesCOM
    End Function

	#Region "Parameters"
    #Region "Inner_class_Parameters"

    ''' <summary>
    ''' Each read calls CriaADODBAParameter afresh. The @ prefix in each name is stripped by
    ''' GetInsertCommand and AddJoinCondition to recover the column name.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class Parameters

		Public Shared ReadOnly Property NumMod_ctrmnu() As Parameter
            Get
                ' TinyInt with size 0 pairs with the Byte type of the NumMod_ctrmnu property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMod_ctrmnu",SqlDbType.TinyInt,0)
            End Get
        End Property

		Public Shared ReadOnly Property CodMnu_ctrmnu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodMnu_ctrmnu",SqlDbType.VarChar,100)
            End Get
        End Property


    End Class
	#End Region	

    #End Region	

    #Region "ColumnNames"
        ''' <summary>
        ''' These constants serve as column keys for IsColumnNull, WhereParameter,
        ''' AggregateParameter and JoinConditions lookups.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class ColumnNames
            Public Const NumMod_ctrmnu As String = "NumMod_ctrmnu"
            Public Const CodMnu_ctrmnu As String = "CodMnu_ctrmnu"
        End Class

        ''' <summary>
        ''' Exposes the same constants as instance properties on a ComClass type, because COM
        ''' clients reach instance members rather than shared constants.
        ''' </summary>
        <ComClass()> _
        Public Class CtrMnuColumnNames
            Public ReadOnly Property NumMod_ctrmnu() As String
                Get
                        Return ColumnNames.NumMod_ctrmnu
                End Get
            End Property

            Public ReadOnly Property CodMnu_ctrmnu() As String
                Get
                        Return ColumnNames.CodMnu_ctrmnu
                End Get
            End Property

        End Class
    #End Region	

    Private Class MyFields
        Private _NumMod_ctrmnu As UAUADODB.Field
        Private _CodMnu_ctrmnu As UAUADODB.Field

        Public Property NumMod_ctrmnu() As UAUADODB.Field
            Get
                Return _NumMod_ctrmnu
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumMod_ctrmnu = value
            End Set
        End Property

        Public Property CodMnu_ctrmnu() As UAUADODB.Field
            Get
                Return _CodMnu_ctrmnu
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodMnu_ctrmnu = value
            End Set
        End Property
    End Class

#Region "Properties" 
	Public Overridable Property NumMod_ctrmnu As Byte
		Get
			With fields
				Return MyBase.GetByte(MyBase.GetField(.NumMod_ctrmnu,"NumMod_ctrmnu"))
			End With
		End Get
		Set
			With fields
				MyBase.SetByte( MyBase.GetField(.NumMod_ctrmnu,"NumMod_ctrmnu"), Value)
			End With
		End Set
	End Property

	Public Overridable Property CodMnu_ctrmnu As String
		Get
			With fields
				Return MyBase.GetString(MyBase.GetField(.CodMnu_ctrmnu,"CodMnu_ctrmnu"))
			End With
		End Get
		Set
			With fields
				MyBase.SetString( MyBase.GetField(.CodMnu_ctrmnu,"CodMnu_ctrmnu"), Value)
			End With
		End Set
	End Property


	''' <summary>
	''' Nullable string view of the column. A database NULL reads as an empty string, and assigning
	''' an empty string writes NULL instead of converting. Any other string is passed through
	''' SetByteAsString, and the result is stored through the Byte setter.
	''' </summary>
	Public Overridable Property s_NumMod_ctrmnu As String
		Get
			If MyBase.IsColumnNull("NumMod_ctrmnu") Then
				Return String.Empty
			Else
				With fields
					Return MyBase.GetByteAsString(MyBase.GetField(.NumMod_ctrmnu,"NumMod_ctrmnu"))
				End With
			End If
		End Get
		Set
			' In VB string comparison Nothing equals String.Empty, so assigning Nothing also sets
			' the column to NULL.
			If String.Empty = value Then 
				MyBase.SetColumnNull("NumMod_ctrmnu")	
			Else
				Me.NumMod_ctrmnu = MyBase.SetByteAsString( Value)
			End If	
		End Set
	End Property

	''' <summary>
	''' Same NULL-to-empty mapping as s_NumMod_ctrmnu, but for the string key column, via
	''' GetStringAsString and SetStringAsString.
	''' </summary>
	Public Overridable Property s_CodMnu_ctrmnu As String
		Get
			If MyBase.IsColumnNull("CodMnu_ctrmnu") Then
				Return String.Empty
			Else
				With fields
					Return MyBase.GetStringAsString(MyBase.GetField(.CodMnu_ctrmnu,"CodMnu_ctrmnu"))
				End With
			End If
		End Get
		Set
			If String.Empty = value Then 
				MyBase.SetColumnNull("CodMnu_ctrmnu")	
			Else
				Me.CodMnu_ctrmnu = MyBase.SetStringAsString( Value)
			End If	
		End Set
	End Property


	#End Region  

    #Region "Where Clause"
    ''' <summary>
    ''' Each TearOff getter creates a WhereParameter and adds it to the entity's Query, so two reads
    ''' add two filters. The outer cached properties store the first one, so repeated reads reuse it
    ''' until WhereClauseReset.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class WhereClause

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

		<ComVisibleAttribute(False)> _
		Public Class TearOffWhereParameter


			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read adds another equality filter on NumMod_ctrmnu under this entity's
			''' QuerySource and returns it for the caller to fill in.
			''' </summary>
			Public ReadOnly Property NumMod_ctrmnu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMod_ctrmnu, Parameters.NumMod_ctrmnu, WhereParameter.Operand.Equal)					
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMnu_ctrmnu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMnu_ctrmnu, Parameters.CodMnu_ctrmnu, WhereParameter.Operand.Equal)					
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#Region "WhereParameter TearOff's"
		#End Region

		''' <summary>
		''' The first read registers the filter through TearOff. Later reads return the same object
		''' without adding another to the query.
		''' </summary>
		Public ReadOnly Property NumMod_ctrmnu() As WhereParameter 
			Get
				If _NumMod_ctrmnu_W Is Nothing Then
					_NumMod_ctrmnu_W = TearOff.NumMod_ctrmnu
				End If
				Return _NumMod_ctrmnu_W
			End Get
		End Property

		Public ReadOnly Property CodMnu_ctrmnu() As WhereParameter 
			Get
				If _CodMnu_ctrmnu_W Is Nothing Then
					_CodMnu_ctrmnu_W = TearOff.CodMnu_ctrmnu
				End If
				Return _CodMnu_ctrmnu_W
			End Get
		End Property

		Private _NumMod_ctrmnu_W As WhereParameter = Nothing
		Private _CodMnu_ctrmnu_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both the cached filters and the query's where parameters together. Clearing only
		''' the cache would leave the old filters in the query, and clearing only the query would
		''' leave cached objects that the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumMod_ctrmnu_W = Nothing
		_CodMnu_ctrmnu_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Lazily creates one WhereClause per entity, bound to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is nothing Then
                _whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property

		Private _whereClause As WhereClause = nothing
    #End Region	

    #Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates, but AddAggregateParameter receives no table name.
    ''' </summary>
    <ComVisibleAttribute(False)> _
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

		<ComVisibleAttribute(False)> _
		Public Class TearOffAggregateParameter


			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read appends another aggregate on this column to the query.
		''' </summary>
		Public ReadOnly Property NumMod_ctrmnu() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMod_ctrmnu, Parameters.NumMod_ctrmnu)				
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodMnu_ctrmnu() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMnu_ctrmnu, Parameters.CodMnu_ctrmnu)				
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#Region "AggregateParameter TearOff's"
		#End Region

		''' <summary>
		''' Cached after the first read, so reading it again does not append a second aggregate.
		''' </summary>
		Public ReadOnly Property NumMod_ctrmnu() As AggregateParameter 
			Get
				If _NumMod_ctrmnu_W Is Nothing Then
					_NumMod_ctrmnu_W = TearOff.NumMod_ctrmnu
				End If
				Return _NumMod_ctrmnu_W
			End Get
		End Property

		Public ReadOnly Property CodMnu_ctrmnu() As AggregateParameter 
			Get
				If _CodMnu_ctrmnu_W Is Nothing Then
					_CodMnu_ctrmnu_W = TearOff.CodMnu_ctrmnu
				End If
				Return _CodMnu_ctrmnu_W
			End Get
		End Property

		Private _NumMod_ctrmnu_W As AggregateParameter = Nothing
		Private _CodMnu_ctrmnu_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and flushes them from the query in one step, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumMod_ctrmnu_W = Nothing
		_CodMnu_ctrmnu_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property

		Private _aggregateClause As AggregateClause = nothing
    #End Region	

	''' <summary>
	''' Builds the column list and the ? placeholders from the parameters CreateParameters appended,
	''' in the same order, so each position matches. With QuerySource CtrMnu the text becomes INSERT
	''' INTO [CtrMnu] ([NumMod_ctrmnu],[CodMnu_ctrmnu]) VALUES (?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = New Command()
		Dim list As StringBuilder = New StringBuilder()
		Dim listParam As StringBuilder = New StringBuilder()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

		Dim param As Parameter
		For Each param In cmd.Parameters
			list.Append("[")
			list.Append(param.Name.Replace("@", ""))
			list.Append("],") 

			listParam.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list, which relies on
		' CreateParameters appending at least one parameter.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, list.ToString(0, list.Length - 1) , listParam.ToString(0, listParam.Length - 1) )

		Return cmd

	End Function

	''' <summary>
	''' Shares the parameter set with insert, and the base's GetSQLUpdate builds the SQL text from
	''' that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd	
	End Function

	''' <summary>
	''' Appends only the two key parameters and declares them at the start of the text, then adds
	''' DELETE with the base's primary-key condition, the same shape LoadByPrimaryKey uses for its
	''' SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmdTextFiltro As StringBuilder = New StringBuilder() 
		Dim cmd As Command = New Command()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(_CtrMnu.Parameters.NumMod_ctrmnu)
		cmd.Parameters.Append(_CtrMnu.Parameters.CodMnu_ctrmnu)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE "
		cmd.CommandText &= MyBase.GetWherePrimaryKey() 	

		Return cmd
		
	End Function

	''' <summary>
	''' Used by both insert and update, so both list the columns in one order: NumMod_ctrmnu, then
	''' CodMnu_ctrmnu.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
			
		cmd.Parameters.Append(_CtrMnu.Parameters.NumMod_ctrmnu)
		cmd.Parameters.Append(_CtrMnu.Parameters.CodMnu_ctrmnu)
	End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Upper bound 1 gives two slots. The key names are listed CodMnu_ctrmnu first, the reverse
        ' of the parameter append order.
        Dim ColumnsPrimaryKey(1) As String
        ColumnsPrimaryKey(0) = "CodMnu_ctrmnu"
        ColumnsPrimaryKey(1) = "NumMod_ctrmnu"
        Return ColumnsPrimaryKey


    End Function

	''' <summary>
	''' Moves the cursor to the row at zero-based Index by rewinding and stepping forward. Index 2
	''' takes two MoveNext calls and lands on the third row. Index 0 or below stays on the first
	''' row. Index equal to or above RowCount steps to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' With 5 rows and Index 9, i runs from 0 to 3, and four MoveNext calls from the first row
		' reach the fifth. With RowCount 0 the loop runs from 0 to -2, so it never executes and
		' only Rewind happens.
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim i As Integer
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

		ElseIf Index <= 0 Then
			Me.Rewind()       ' Reset to start

		Else
			Me.Rewind()     ' Reset to start
			Dim i As Integer
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

	End Sub

	#Region "JoinsClause"
	
    ''' <summary>
    ''' The first read creates the proxy and registers it with the query through SetJoins, so join
    ''' parameters kept in the list reach the query. Later reads return the same proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
    End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy. Its conditions are kept in JoinConditions,
	''' keyed by column name.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class JoinClause

		Public Sub New(JParameter As JoinParameter)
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

		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the parameter's conditions and the cached ones together, so later property reads
		''' create new conditions instead of returning ones that are no longer in the list.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumMod_ctrmnu_J = Nothing
			Me._CodMnu_ctrmnu_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As _CtrMnu.JoinClause, ColumnParameter As Parameter, _ 
						Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim JC As JoinCondition
			Dim columnName As string

			If FromJoinClause Is Nothing Then
				 columnName = ColumnParameter.Name.Replace("@","")
			Else
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" &  ColumnParameter.Name.Replace("@","") & "]"
			End If
				
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				JC = Me._joinparameter.JoinConditions.Item(columnName)
			Else
				JC = new JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(JC)
			End If

			Return JC

		End Function

		''' <summary>
		''' Cached per JoinClause instance. Because JoinsProxy returns a new JoinClause on each
		''' lookup, this cache lasts only as long as the wrapper.
		''' </summary>
		Public ReadOnly Property NumMod_ctrmnu() As JoinCondition
			Get
				If _NumMod_ctrmnu_J Is Nothing Then
					_NumMod_ctrmnu_J = TearOff.NumMod_ctrmnu
				End If
				Return _NumMod_ctrmnu_J
			End Get
		End Property

		Public ReadOnly Property CodMnu_ctrmnu() As JoinCondition
			Get
				If _CodMnu_ctrmnu_J Is Nothing Then
					_CodMnu_ctrmnu_J = TearOff.CodMnu_ctrmnu
				End If
				Return _CodMnu_ctrmnu_J
			End Get
		End Property

		Private _NumMod_ctrmnu_J As JoinCondition = Nothing
		Private _CodMnu_ctrmnu_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter


		''' <summary>
		''' Unlike the where and aggregate tear-offs, these getters first look up an existing
		''' condition by column name, so repeated reads do not add duplicates. New conditions pass
		''' the literal CtrMnu as the last argument rather than QuerySource.
		''' </summary>
		<ComVisibleAttribute(False)> _
		Public Class TearOffJoinParameter

			Public Sub New (clause As JoinParameter)
				Me._clause = clause
			End Sub

		Public ReadOnly Property NumMod_ctrmnu() As JoinCondition
			Get
				
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey(_CtrMnu.ColumnNames.NumMod_ctrmnu) Then
					where = Me._clause.JoinConditions.Item(_CtrMnu.ColumnNames.NumMod_ctrmnu)
				Else
					where = New JoinCondition(_CtrMnu.ColumnNames.NumMod_ctrmnu, _CtrMnu.Parameters.NumMod_ctrmnu, "", WhereParameter.Operand.Equal, False, Nothing, "CtrMnu")
					Me._clause.AddJoinCondition(where)
				End If

				Return where

			End Get
		End Property

		Public ReadOnly Property CodMnu_ctrmnu() As JoinCondition
			Get
				
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey(_CtrMnu.ColumnNames.CodMnu_ctrmnu) Then
					where = Me._clause.JoinConditions.Item(_CtrMnu.ColumnNames.CodMnu_ctrmnu)
				Else
					where = New JoinCondition(_CtrMnu.ColumnNames.CodMnu_ctrmnu, _CtrMnu.Parameters.CodMnu_ctrmnu, "", WhereParameter.Operand.Equal, False, Nothing, "CtrMnu")
					Me._clause.AddJoinCondition(where)
				End If

				Return where

			End Get
		End Property


			Private _clause As JoinParameter
		End Class

	End Class

	''' <summary>
	''' The indexer wraps the stored JoinParameter in a new JoinClause on every read, and returns
	''' Nothing for an unknown alias. Conditions persist in the JoinParameter, not in the wrapper.
	''' </summary>
	<ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) = True Then
                    Return new JoinClause(CType(MyBase.Item(JoinedAlias), JoinParameter))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
    #End Region	

	#Region "Custom Validation and Insert/Alter/Delete"
	
    ''' <summary>
    ''' Only the not-null check runs. The bare Throw rethrows the same exception and keeps its
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objCtrMnuInfo AS CtrMnuInfo)
		Try
			ValidaDadosNotNull(objCtrMnuInfo)
			
		Catch Ex As Exception
            Throw
        End Try
	End Sub

    Private Sub ValidaDELETE(CodMnu_ctrmnu AS String, NumMod_ctrmnu as Byte)
		Try
			
		Catch Ex As Exception
            Throw
        End Try
	End Sub

    ''' <summary>
    ''' Collects the names of missing required fields into a comma-terminated list and throws
    ''' ExceptionValoresInvalidos with it. Only CodMnu_ctrmnu being Nothing is caught here, so an
    ''' empty string passes this check.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCtrMnuInfo AS CtrMnuInfo)
		Dim param AS String = ""
        Try
			
			If objCtrMnuInfo.CodMnu_ctrmnu Is Nothing Then
				param &= "CodMnu_ctrmnu,"
			End If
			
			If param <> "" Then
				Throw new ExceptionValoresInvalidos( "", param)
			End If

        Catch Ex As Exception
            Throw
        End Try
	End Sub

	''' <summary>
	''' Adds a row only when no loaded row has the same key. With rows loaded, it searches by key
	''' and adds only when the view ends at EOF; with no rows, it adds directly. Both key values are
	''' then written to the current row, which is either the new row or the existing match.
	''' </summary>
	Public Overloads Sub AddNew( objCtrMnuInfo AS CtrMnuInfo )	
		Try
			ValidaDados(objCtrMnuInfo)																							

			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objCtrMnuInfo) 
		
				If Me.DefaultView.EOF Then	
					MyBase.AddNew()	

				End If
			Else
				MyBase.AddNew()
			End If		
																										
			Me.NumMod_ctrmnu = objCtrMnuInfo.NumMod_ctrmnu  																																																																	
			Me.CodMnu_ctrmnu = objCtrMnuInfo.CodMnu_ctrmnu  																																																																		

		Catch Ex As Exception
            Throw
        End Try
	End Sub

	''' <summary>
	''' Validation runs before the base Insert, so a record missing CodMnu_ctrmnu throws before
	''' reaching the database layer.
	''' </summary>
	Public Sub Insert( objCtrMnuInfo AS CtrMnuInfo )	
		Try							
			ValidaDados(objCtrMnuInfo)			
			MyBase.Insert(objCtrMnuInfo)

		Catch Ex As Exception
            Throw
        End Try
	End Sub

	''' <summary>
	''' Same validation as Insert before the base Alter runs.
	''' </summary>
	Public Sub Alter( objCtrMnuInfo AS CtrMnuInfo )
		Try
			ValidaDados(objCtrMnuInfo)
			MyBase.Alter(objCtrMnuInfo)

		Catch Ex As Exception
            Throw
        End Try
	End Sub

	''' <summary>
	''' Packs the two key values into a new CtrMnuInfo and routes them through the object overload.
	''' </summary>
	Public Sub Delete(  CodMnu_ctrmnu AS String, NumMod_ctrmnu AS Byte)
        Try
			ValidaDELETE(CodMnu_ctrmnu, NumMod_ctrmnu)
			Dim objCtrMnuInfo AS CtrMnuInfo = new CtrMnuInfo()
			objCtrMnuInfo.NumMod_ctrmnu = NumMod_ctrmnu
			objCtrMnuInfo.CodMnu_ctrmnu = CodMnu_ctrmnu
			Delete(objCtrMnuInfo)

		Catch Ex As Exception
            Throw
        End Try
	End Sub

	''' <summary>
	''' Deletes through the base first. Then, if rows are loaded, it also removes the matching row
	''' from the local recordset: the row is found by key, deleted and accepted for the current row
	''' only. The lookup uses a fresh CtrMnuInfo that holds only the key values.
	''' </summary>
	Public Sub Delete( objCtrMnuInfo AS CtrMnuInfo )

		dim objCtrMnu AS CtrMnu = new CtrMnu
	
		Try
			ValidaDELETE(objCtrMnuInfo.CodMnu_ctrmnu, objCtrMnuInfo.NumMod_ctrmnu)
			MyBase.Delete(objCtrMnuInfo)

			If MyBase.RowCount <> 0 Then

				' FindByPrimaryKey moves the cursor, so the caller's position and filter are saved
				' here and put back by RestaurarPosicaoFiltro after the local delete.
				MyBase.ArmazenarPosicaoEFiltro()
				
				Dim _objCtrMnuInfo AS CtrMnuInfo = new CtrMnuInfo()
				_objCtrMnuInfo.NumMod_ctrmnu = objCtrMnuInfo.NumMod_ctrmnu
				_objCtrMnuInfo.CodMnu_ctrmnu = objCtrMnuInfo.CodMnu_ctrmnu
				MyBase.FindByPrimaryKey(_objCtrMnuInfo)
				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

				End If

				MyBase.RestaurarPosicaoFiltro()

			End If		
			
		Catch Ex As Exception
            Throw
        End Try
	End Sub

    ''' <summary>
    ''' Copies the current row's key values into a new CtrMnuInfo for callers that work with the
    ''' info object rather than the entity.
    ''' </summary>
    Public Function GetInfoData() As CtrMnuInfo

        Dim cmi As CtrMnuInfo = New CtrMnuInfo()

        ' EOF or BOF is true when there is no current row. In that case the returned object keeps
        ' its defaults: NumMod_ctrmnu 0 and CodMnu_ctrmnu Nothing.
        If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then
			cmi.NumMod_ctrmnu = Me.NumMod_ctrmnu
			cmi.CodMnu_ctrmnu = Me.CodMnu_ctrmnu
        End If
        
		Return cmi
    End Function


#End Region	

End Class
