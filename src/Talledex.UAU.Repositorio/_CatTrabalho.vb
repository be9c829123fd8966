' Maps the CatTrabalho table onto a row-cursor entity built on SqlClientEntity: typed and string
' properties read and write the four columns of the current row, and LoadAll or LoadByPrimaryKey
' fill the rows through LoadFromSql. The nested WhereClause, AggregateClause and JoinClause types
' register filter, aggregate and join parameters on the entity's shared Query object. Each of them
' keeps one cached parameter per column until its reset or clear method drops it. Insert, update
' and delete commands are built from the ADODB parameters in Parameters, whose append order fixes
' both the column order and the placeholder order. The Info-based AddNew and Delete validate or
' look up a CatTrabalhoInfo and keep the loaded rows in step, while GetInfoData copies the current
' row back out.
#Region "Includes"
Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.Exceptions
Imports UAUADODB
Imports System.Runtime.InteropServices

#End Region

''' <summary>
''' Repositorio para CatTrabalho
''' </summary>

Public MustInherit Class _CatTrabalho
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Constructors"
    ''' <summary>
    ''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete commands
    ''' and every where parameter use, so it has to be set before any of them runs.
    ''' </summary>
    Public Sub New() 
		Me.QuerySource = "CatTrabalho"
	End Sub

#End Region

#Region "AddNew Method"

    Public overrides Sub AddNew()
        MyBase.AddNew()

	End Sub

#End Region

#Region "LoadAll Method"

	''' <summary>
	''' Reads every row of the table with no filter, which is why the parameter list passed to
	''' LoadFromSql is Nothing rather than an empty dictionary.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing 
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
		
	End Function

#End Region

#Region "LoadByPrimaryKey Method"

	''' <summary>
	''' Loads the row or rows whose key matches Codigo_Ctrab. The key goes into a ListDictionary
	''' under the shared Codigo_Ctrab parameter, declared as VarChar 2. A declaration prefix built
	''' from that list is put in front of the SELECT, and the primary-key condition from
	''' GetWherePrimaryKey is appended last.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Byval Codigo_Ctrab As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim filter As String = ""
		parameters.Add(_CatTrabalho.Parameters.Codigo_Ctrab , Codigo_Ctrab )
		
		Dim sqlDeclare As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' filter is still the empty string at this point, so this line ends with "WHERE "; the
		' condition text only arrives when filter is reassigned below and appended in the
		' LoadFromSql call.
		sqlDeclare &= "SELECT * FROM [" + Me.QuerySource  + "] WHERE " & filter
			filter = GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlDeclare & filter, parameters)		

	End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Carries the same four column names as ColumnNames, but as instance properties on a ComClass,
    ''' so COM clients can read them where the Const members are hidden.
    ''' </summary>
    <ComClass()>
    Public Class CatTrabalhoColumnNames
        Public ReadOnly Property Codigo_Ctrab() As String
            Get
                Return "Codigo_Ctrab"
            End Get
        End Property
        Public ReadOnly Property Descricao_Ctrab() As String
            Get
                Return "Descricao_Ctrab"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Ctrab() As String
            Get
                Return "UsrAlt_Ctrab"
            End Get
        End Property
        Public ReadOnly Property DataAlt_Ctrab() As String
            Get
                Return "DataAlt_Ctrab"
            End Get
        End Property
    End Class
    Private hc As CatTrabalhoColumnNames
    ''' <summary>
    ''' Builds the COM column-name object on first use and returns that same instance on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As CatTrabalhoColumnNames
        If hc Is Nothing Then
            hc = new CatTrabalhoColumnNames()
        End If
        Return hc
    End Function

    ''' <summary>
    ''' Compile-time column names, hidden from COM; the where, aggregate and join helpers below pass
    ''' these as the column part of each parameter.
    ''' </summary>
    <ComVisible(false)>
	Public Class ColumnNames

		Public Const Codigo_Ctrab As String = "Codigo_Ctrab"
		Public Const Descricao_Ctrab As String = "Descricao_Ctrab"
		Public Const UsrAlt_Ctrab As String = "UsrAlt_Ctrab"
		Public Const DataAlt_Ctrab As String = "DataAlt_Ctrab"

	End Class

	''' <summary>
	''' One auto-property per column, typed as UAUADODB.Field and never exposed outside the entity.
	''' </summary>
	Private Class MyFields
		Public Property Codigo_Ctrab() As UAUADODB.Field
		Public Property Descricao_Ctrab() As UAUADODB.Field
		Public Property UsrAlt_Ctrab() As UAUADODB.Field
		Public Property DataAlt_Ctrab() As UAUADODB.Field
	End Class

	''' <summary>
	''' Typed accessors read and write the current row only, so the cursor must already be on a row
	''' (after a load, AddNew or Item). The string columns go through GetString/SetString, and
	''' DataAlt_Ctrab uses the DateTime pair.
	''' </summary>
	Public Overridable Property Codigo_Ctrab() As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.Codigo_Ctrab, "Codigo_Ctrab"))
        End Get
        Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Codigo_Ctrab, "Codigo_Ctrab"), value)
        End Set
    End Property
    Public Overridable Property Descricao_Ctrab() As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_Ctrab, "Descricao_Ctrab"))
        End Get
        Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_Ctrab, "Descricao_Ctrab"), value)
        End Set
    End Property
    Public Overridable Property UsrAlt_Ctrab() As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Ctrab, "UsrAlt_Ctrab"))
        End Get
        Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Ctrab, "UsrAlt_Ctrab"), value)
        End Set
    End Property
    ''' <summary>
    ''' The only non-string column; GetDateTime and SetDateTime carry the value as a DateTime,
    ''' matching the SqlDbType.DateTime parameter of the same column.
    ''' </summary>
    Public Overridable Property DataAlt_Ctrab() As DateTime
        Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Ctrab, "DataAlt_Ctrab"))
        End Get
        Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Ctrab, "DataAlt_Ctrab"), value)
        End Set
    End Property
#End Region
	
#Region "String Properties"

	''' <summary>
	''' The s_ properties treat a database null and an empty string as the same thing. A null column
	''' reads as String.Empty, and writing String.Empty stores null instead of an empty value. Any
	''' other text is converted by SetStringAsString and assigned through the typed property.
	''' </summary>
	Public Overridable Property s_Codigo_Ctrab() As String
		Get
			If Me.IsColumnNull(ColumnNames.Codigo_Ctrab) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_Ctrab, "Codigo_Ctrab"))
		End Get
		Set
			' Comparing against String.Empty puts both "" and Nothing on the null path, because VB
			' string equality treats Nothing as equal to the empty string.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Codigo_Ctrab)

			Else
				Me.Codigo_Ctrab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Descricao_Ctrab() As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_Ctrab) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Ctrab, "Descricao_Ctrab"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Descricao_Ctrab)

			Else
				Me.Descricao_Ctrab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrAlt_Ctrab() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_Ctrab) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Ctrab, "UsrAlt_Ctrab"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_Ctrab)

			Else
				Me.UsrAlt_Ctrab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null/empty mapping as the other s_ properties. The text is converted through
	''' GetDateTimeAsString and SetDateTimeAsString, so a non-empty value that cannot be turned into
	''' a date fails in the setter instead of being stored.
	''' </summary>
	Public Overridable Property s_DataAlt_Ctrab() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_Ctrab) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Ctrab, "DataAlt_Ctrab"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataAlt_Ctrab)

			Else
				Me.DataAlt_Ctrab = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions on the owning entity's Query. The column properties return one
    ''' cached WhereParameter per column, while TearOff hands out a fresh one on every read, for
    ''' example to put two conditions on the same column.
    ''' </summary>
    <ComVisible(false)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Lazily created once per WhereClause and reused afterwards; it holds only a back
		''' reference to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(false)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read creates a new equality WhereParameter for the column and adds it to the
			''' query under QuerySource. Reading this property twice therefore adds two separate
			''' conditions.
			''' </summary>
			Public ReadOnly Property Codigo_Ctrab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_Ctrab, Parameters.Codigo_Ctrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Ctrab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Ctrab, Parameters.Descricao_Ctrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Ctrab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Ctrab, Parameters.UsrAlt_Ctrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Ctrab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Ctrab, Parameters.DataAlt_Ctrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

        ''' <summary>
        ''' The first read delegates to TearOff and caches the result, so repeated reads return, and
        ''' register, a single condition for the column.
        ''' </summary>
        Public ReadOnly Property Codigo_Ctrab() As WhereParameter 
            Get
                If _Codigo_Ctrab_W Is Nothing Then
                    _Codigo_Ctrab_W = TearOff.Codigo_Ctrab
                End If
                Return _Codigo_Ctrab_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Ctrab() As WhereParameter 
            Get
                If _Descricao_Ctrab_W Is Nothing Then
                    _Descricao_Ctrab_W = TearOff.Descricao_Ctrab
                End If
                Return _Descricao_Ctrab_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Ctrab() As WhereParameter 
            Get
                If _UsrAlt_Ctrab_W Is Nothing Then
                    _UsrAlt_Ctrab_W = TearOff.UsrAlt_Ctrab
                End If
                Return _UsrAlt_Ctrab_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Ctrab() As WhereParameter 
            Get
                If _DataAlt_Ctrab_W Is Nothing Then
                    _DataAlt_Ctrab_W = TearOff.DataAlt_Ctrab
                End If
                Return _DataAlt_Ctrab_W
            End Get
        End Property

		Private _Codigo_Ctrab_W As WhereParameter = Nothing
		Private _Descricao_Ctrab_W As WhereParameter = Nothing
		Private _UsrAlt_Ctrab_W As WhereParameter = Nothing
		Private _DataAlt_Ctrab_W As WhereParameter = Nothing

		''' <summary>
		''' Both the cached fields and the query's where list are cleared. Clearing only the cache
		''' would leave old conditions in the query, and clearing only the query would leave the
		''' properties returning parameters the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Codigo_Ctrab_W = Nothing
		_Descricao_Ctrab_W = Nothing
		_UsrAlt_Ctrab_W = Nothing
		_DataAlt_Ctrab_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime, so the cached parameters inside
    ''' it survive between reads until WhereClauseReset is called.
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
    ''' Mirrors WhereClause for aggregate parameters: cached per-column properties on top of a
    ''' TearOff that creates and registers a new AggregateParameter on each read.
    ''' </summary>
    <ComVisible(false)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(false)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Creates an AggregateParameter from the column name and its ADODB parameter and appends
		''' it to the query's aggregate list; there is no cache at this level.
		''' </summary>
		Public ReadOnly Property Codigo_Ctrab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_Ctrab, Parameters.Codigo_Ctrab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_Ctrab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Ctrab, Parameters.Descricao_Ctrab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Ctrab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Ctrab, Parameters.UsrAlt_Ctrab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_Ctrab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Ctrab, Parameters.DataAlt_Ctrab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

        ''' <summary>
        ''' The cached accessor registers the column's aggregate at most once until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Codigo_Ctrab() As AggregateParameter 
            Get
                If _Codigo_Ctrab_W Is Nothing Then
                    _Codigo_Ctrab_W = TearOff.Codigo_Ctrab
                End If
                Return _Codigo_Ctrab_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Ctrab() As AggregateParameter 
            Get
                If _Descricao_Ctrab_W Is Nothing Then
                    _Descricao_Ctrab_W = TearOff.Descricao_Ctrab
                End If
                Return _Descricao_Ctrab_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Ctrab() As AggregateParameter 
            Get
                If _UsrAlt_Ctrab_W Is Nothing Then
                    _UsrAlt_Ctrab_W = TearOff.UsrAlt_Ctrab
                End If
                Return _UsrAlt_Ctrab_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Ctrab() As AggregateParameter 
            Get
                If _DataAlt_Ctrab_W Is Nothing Then
                    _DataAlt_Ctrab_W = TearOff.DataAlt_Ctrab
                End If
                Return _DataAlt_Ctrab_W
            End Get
        End Property

		Private _Codigo_Ctrab_W As AggregateParameter = Nothing
		Private _Descricao_Ctrab_W As AggregateParameter = Nothing
		Private _UsrAlt_Ctrab_W As AggregateParameter = Nothing
		Private _DataAlt_Ctrab_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the four cached aggregates and flushes the query's aggregate list together, for
		''' the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_Ctrab_W = Nothing
		_Descricao_Ctrab_W = Nothing
		_UsrAlt_Ctrab_W = Nothing
		_DataAlt_Ctrab_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily created, one per entity, with the entity passed in so its aggregates land on this
    ''' entity's Query.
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

#Region "Nested Classes"
    ''' <summary>
    ''' Parameter factories named after the columns with an "@" prefix. Each read calls
    ''' CriaADODBAParameter again with the column's SQL type and size.
    ''' </summary>
    <ComVisible(false)>
    Public Class Parameters 
		
		Public Shared ReadOnly Property Codigo_Ctrab() As UAUADODB.Parameter
			Get
				' Size 2 is the VarChar length used for the key, both when loading by key and in
				' every command that binds the key.
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_Ctrab", SqlDbType.VarChar, 2)
			End Get
		End Property
    	
		Public Shared ReadOnly Property Descricao_Ctrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Ctrab", SqlDbType.VarChar, 500)
			End Get
		End Property
    	
		Public Shared ReadOnly Property UsrAlt_Ctrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Ctrab", SqlDbType.VarChar, 8)
			End Get
		End Property
    	
		Public Shared ReadOnly Property DataAlt_Ctrab() As UAUADODB.Parameter
			Get
				' Size 0 is passed for the DateTime parameter, where the type itself fixes the
				' width.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Ctrab", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region	


#Region "Command Insert, Update, Delete Methods"

    ''' <summary>
    ''' The column list and the placeholder list are derived from the same parameter collection, in
    ''' one loop, so the nth column always lines up with the nth "?" and the nth bound value.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() as UAUADODB.Command
		Dim cmd As Command = New Command()
            Dim StrCampos As New StringBuilder
            Dim StrValores As New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

		For Each p as UAUADODB.Parameter In cmd.Parameters        
            StrCampos.Append("[")
                ' The column name is the parameter name without "@": "@Codigo_Ctrab" becomes
                ' "Codigo_Ctrab" and is wrapped in brackets.
                StrCampos.Append( p.Name.Replace("@", "")  )
            StrCampos.Append( "],"  )              
            StrValores.Append( "?,"  )  
		Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. With the four
        ' parameters this gives INSERT INTO [CatTrabalho]
        ' ([Codigo_Ctrab],[Descricao_Ctrab],[UsrAlt_Ctrab],[DataAlt_Ctrab]) VALUES (?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, StrCampos.ToString(0,StrCampos.Length - 1), StrValores.ToString(0, StrValores.Length - 1))
		Return cmd
    
	End Function

#End Region

#Region "Command Update"
	''' <summary>
	''' Binds all four columns in CreateParameters order and passes the collection to GetSQLUpdate,
	''' which produces the command text from it.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() as UAUADODB.Command
		
		Dim cmd As Command = New Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
       
		cmd.CommandText = GetSQLUpdate( cmd.Parameters )	
	    Return cmd

	End Function

#End Region
#Region "Command Delete"
	''' <summary>
	''' Binds only the key parameter. The command text is the declaration generated from that single
	''' parameter followed by a DELETE restricted by GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() as UAUADODB.Command
        
        Dim strAux As New StringBuilder
	          
        Dim cmd As New Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' ****** Add the Parameters of the Where ******	                   
        cmd.Parameters.Append(Parameters.Codigo_Ctrab )
		
		' The declaration is written first and the DELETE is appended to it below, so the order of
		' these two assignments matters.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		     
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
       
        Return cmd

	End Function

    ''' <summary>
    ''' The append order here defines the INSERT column order and the order of the update
    ''' parameters; adding a column means adding its parameter here and in Parameters.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)		
	
		cmd.Parameters.Append(Parameters.Codigo_Ctrab)
        cmd.Parameters.Append(Parameters.Descricao_Ctrab)
        cmd.Parameters.Append(Parameters.UsrAlt_Ctrab)
        cmd.Parameters.Append(Parameters.DataAlt_Ctrab)

	End Sub

#End Region	

#Region "GetPrimaryKeyFields"

	''' <summary>
	''' The key is the single column Codigo_Ctrab, the same column the delete command binds.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Codigo_Ctrab"}
	End Function

#End Region
#Region "Over Sobre Carregas pro eixo x e tab"
    ''' <summary>
    ''' Positions the cursor on a zero-based row. An Index of 0 or below goes to the first row. An
    ''' Index of RowCount or more steps RowCount - 1 times, to the last row. Otherwise it steps
    ''' Index times: Index 2 lands on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0 every Index lands in this branch. The loop runs 0 To -2, so it does not
        ' move at all and the cursor just rewinds. With RowCount 3 and Index 7 it moves twice,
        ' onto the last row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        End If
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If
        MyBase.Rewind()
        ' The loop runs Index times after the rewind; for example Index 1 performs one MoveNext
        ' and ends on the second row.
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub
#End Region
#Region "Joins"
    ''' <summary>
    ''' Collection of join parameters keyed by alias, attached to the query through the Joins
    ''' property.
    ''' </summary>
    <ComVisible(false)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Crio uma coleção de objetos JoinClause locados 
        ''' por "JoinedAlias".
        ''' </summary>
        ''' <value>Verifica se existe um JoinParameter na coleção de joinparameters locado
        ''' por "JoinedAlias", se existir uma retorna um novo JoinClause com o JoinParameter
        ''' encontrado, caso não exista retorna Nothing.
        ''' </value>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause is built on every lookup, so its cached condition fields start
                ' empty each time. The TearOff properties still hand back an existing condition
                ' through the JoinConditions check.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.[Item](JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

	''' <summary>
	''' Wraps one JoinParameter and exposes this table's columns as join conditions on it, plus
	''' control over which joined columns appear in the result.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinClause

		Public Sub New (ByVal JParameter As JoinParameter)

			_joinparameter = JParameter

        End Sub
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If 

				Return _tearOff
			End Get
		End Property

		<ComVisible(false)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
						
		''' <summary>
		''' Returns the condition already stored under "Codigo_Ctrab" if there is one; otherwise it
		''' creates an equality condition tagged with "CatTrabalho" and adds it. Repeated reads
		''' never add a duplicate.
		''' </summary>
		Public ReadOnly Property Codigo_Ctrab() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey("Codigo_Ctrab") Then
                    Return Me._clause.JoinConditions("Codigo_Ctrab")
                Else
                    Dim where As JoinCondition = New JoinCondition("Codigo_Ctrab", Parameters.Codigo_Ctrab, "", WhereParameter.Operand.Equal, False, Nothing, "CatTrabalho")

					Me._clause.AddJoinCondition(where)

					Return where
                End If 
			End Get
		End Property

		Public ReadOnly Property Descricao_Ctrab() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey("Descricao_Ctrab") Then
                    Return Me._clause.JoinConditions("Descricao_Ctrab")
                Else
                    Dim where As JoinCondition = New JoinCondition("Descricao_Ctrab", Parameters.Descricao_Ctrab, "", WhereParameter.Operand.Equal, False, Nothing, "CatTrabalho")

					Me._clause.AddJoinCondition(where)

					Return where
                End If 
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Ctrab() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey("UsrAlt_Ctrab") Then
                    Return Me._clause.JoinConditions("UsrAlt_Ctrab")
                Else
                    Dim where As JoinCondition = New JoinCondition("UsrAlt_Ctrab", Parameters.UsrAlt_Ctrab, "", WhereParameter.Operand.Equal, False, Nothing, "CatTrabalho")

					Me._clause.AddJoinCondition(where)

					Return where
                End If 
			End Get
		End Property

		Public ReadOnly Property DataAlt_Ctrab() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey("DataAlt_Ctrab") Then
                    Return Me._clause.JoinConditions("DataAlt_Ctrab")
                Else
                    Dim where As JoinCondition = New JoinCondition("DataAlt_Ctrab", Parameters.DataAlt_Ctrab, "", WhereParameter.Operand.Equal, False, Nothing, "CatTrabalho")

					Me._clause.AddJoinCondition(where)

					Return where
                End If 
			End Get
		End Property


			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Adds a column of the joined table to the result set through the wrapped JoinParameter;
		''' ClearResultColumn below empties that list again.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub 

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub 

		''' <summary>
		''' Empties the join parameter's condition dictionary and this clause's four cached
		''' conditions together, so the cached properties cannot return conditions that were
		''' removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Codigo_Ctrab_J = Nothing
			_Descricao_Ctrab_J = Nothing
			_UsrAlt_Ctrab_J = Nothing
			_DataAlt_Ctrab_J = Nothing
		End Sub 
	
		''' <summary>
		''' The condition is keyed by column text. With no FromJoinClause the key is the bare name,
		''' for example "Codigo_Ctrab", which is the same key the TearOff properties use. With an
		''' alias "T1" the key becomes "[T1].[Codigo_Ctrab]".
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional  ByVal Operand As WhereParameter.Operand= WhereParameter.Operand.Equal) As JoinCondition
			Dim Campos As String
			If FromJoinClause Is Nothing Then
				Campos = ColumnParameter.Name.Replace("@", "")
			Else
				Campos = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim Retorno As JoinCondition

			' An existing key returns the stored condition unchanged, so the Operand argument only
			' applies when the condition is first created.
			If Me._joinparameter.JoinConditions.ContainsKey( Campos) Then
				Retorno = Me._joinparameter.JoinConditions.Item(Campos)
			Else
				Retorno = New JoinCondition( Campos, ColumnParameter, "", Operand, False, Nothing, Nothing)
				
				Me._joinparameter.AddJoinCondition(Retorno)
			End If 
			Return Retorno
		End Function 	

        ''' <summary>
        ''' Caches the TearOff result in this JoinClause instance; ClearJoinConditions resets it.
        ''' </summary>
        Public ReadOnly Property Codigo_Ctrab() As JoinCondition
            Get
                If _Codigo_Ctrab_J Is Nothing Then
                    _Codigo_Ctrab_J = TearOff.Codigo_Ctrab
                End If
                Return _Codigo_Ctrab_J
            End Get
        End Property

        Public ReadOnly Property Descricao_Ctrab() As JoinCondition
            Get
                If _Descricao_Ctrab_J Is Nothing Then
                    _Descricao_Ctrab_J = TearOff.Descricao_Ctrab
                End If
                Return _Descricao_Ctrab_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Ctrab() As JoinCondition
            Get
                If _UsrAlt_Ctrab_J Is Nothing Then
                    _UsrAlt_Ctrab_J = TearOff.UsrAlt_Ctrab
                End If
                Return _UsrAlt_Ctrab_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Ctrab() As JoinCondition
            Get
                If _DataAlt_Ctrab_J Is Nothing Then
                    _DataAlt_Ctrab_J = TearOff.DataAlt_Ctrab
                End If
                Return _DataAlt_Ctrab_J
            End Get
        End Property

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Private _Codigo_Ctrab_J As JoinCondition = Nothing
		Private _Descricao_Ctrab_J As JoinCondition = Nothing
		Private _UsrAlt_Ctrab_J As JoinCondition = Nothing
		Private _DataAlt_Ctrab_J As JoinCondition = Nothing

	End Class	

	''' <summary>
	''' On first access the proxy is created and handed to Query.SetJoins once; later reads return
	''' the same proxy, so joins added through it reach the query.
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

#Region "Exceções "
''' <summary>
''' Validation entry used by AddNew, Insert and Alter; any failure is rethrown with its original
''' stack by the bare Throw.
''' </summary>
Private Sub ValidaDados(ByVal objCatTrabalhoInfo As CatTrabalhoInfo)
        Try
            ValidaDadosNotNull(objCatTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_Ctrab As String)
    End Sub
    ''' <summary>
    ''' Gathers the name of every missing required field into one comma-separated list, for example
    ''' "Codigo_Ctrab,UsrAlt_Ctrab,", and throws once at the end. Descricao_Ctrab is not checked,
    ''' and AddNew copies it across as null.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCatTrabalhoInfo As CatTrabalhoInfo)
        Dim STRValor As String = ""
        Try
            If objCatTrabalhoInfo.Codigo_Ctrab Is Nothing Then
                STRValor = STRValor & "Codigo_Ctrab" + ","c
            End If
            If objCatTrabalhoInfo.UsrAlt_Ctrab Is Nothing Then
                STRValor = STRValor & "UsrAlt_Ctrab" + ","c
            End If
            ' DataAlt_Ctrab joins the list when it compares equal to the literal on this line.
            If objCatTrabalhoInfo.DataAlt_Ctrab = "#12:00:00 AM#" Then
                STRValor = STRValor & "DataAlt_Ctrab" + ","c
            End If
		    ' Any non-empty list means at least one field failed, and the whole list is passed to
		    ' ExceptionValoresInvalidos.
		    If Not STRValor = "" Then
               Throw New ExceptionValoresInvalidos("", STRValor)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region
#Region "Metodos Publicos"
''' <summary>
''' Adds or updates a row in the loaded set. When rows are loaded, FindByPrimaryKey positions the
''' cursor, and a new row is added only if the key is not found (EOF). If the key is found, the
''' matching row is overwritten in place. With no rows loaded it always adds.
''' </summary>
Public Overloads Sub AddNew(ByVal objCatTrabalhoInfo As CatTrabalhoInfo)
        Try
            ValidaDados(objCatTrabalhoInfo)
            If Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objCatTrabalhoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

                    Codigo_Ctrab = objCatTrabalhoInfo.Codigo_Ctrab		
			        ' A null Descricao_Ctrab in the Info is written as a column null; assigning it
			        ' through the typed property would go through SetString instead.
			        If objCatTrabalhoInfo.IsColumnNull(objCatTrabalhoInfo.ColumnNames.Descricao_Ctrab) Then
				        Me.SetColumnNull(objCatTrabalhoInfo.ColumnNames.Descricao_Ctrab)
			        Else
				        Descricao_Ctrab = objCatTrabalhoInfo.Descricao_Ctrab		
			        End If
			        UsrAlt_Ctrab = objCatTrabalhoInfo.UsrAlt_Ctrab		
			        DataAlt_Ctrab = objCatTrabalhoInfo.DataAlt_Ctrab		
		
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an incomplete Info throws before MyBase.Insert sees it.
    ''' </summary>
    Public Sub Insert(ByVal objCatTrabalhoInfo As CatTrabalhoInfo)
        Try
            Me.ValidaDados(objCatTrabalhoInfo)

            MyBase.Insert(objCatTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same required-field checks as Insert before delegating to MyBase.Alter.
    ''' </summary>
    Public Sub Alter(ByVal objCatTrabalhoInfo As CatTrabalhoInfo)
        Try
            Me.ValidaDados(objCatTrabalhoInfo)

            MyBase.Alter(objCatTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds an Info holding only the key and delegates to the Info overload, which needs nothing
    ''' but Codigo_Ctrab.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_Ctrab As String)
        Try
            Me.ValidaDELETE(Codigo_Ctrab)
            Dim novoObjCatTrabalhoInfo As New CatTrabalhoInfo
			novoObjCatTrabalhoInfo.Codigo_Ctrab = Codigo_Ctrab
			
            Me.Delete(novoObjCatTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Calls the base Delete first. Then, if rows are loaded, it finds the row with the same key
    ''' and removes it from the view, accepting the change so the row is not treated as a pending
    ''' deletion. The saved position and filter are restored afterwards.
    ''' </summary>
    Public Sub Delete(ByVal objCatTrabalhoInfo As CatTrabalhoInfo)
        Dim RepCatTrabalho As New CatTrabalho
        Try
            Me.ValidaDELETE(objCatTrabalhoInfo.Codigo_Ctrab)
            'chama o delete do pai delete(entityInfo)
            MyBase.Delete(objCatTrabalhoInfo)
            If Not Me.RowCount = 0 Then

                ' The position and filter are stored before FindByPrimaryKey moves the cursor and
                ' are restored after the removal, so callers keep their place in the rows.
                Me.ArmazenarPosicaoEFiltro()
                Dim NovoCatTrabalhoInfo As New CatTrabalhoInfo
                With objCatTrabalhoInfo
                                NovoCatTrabalhoInfo.Codigo_Ctrab = .Codigo_Ctrab 		

				End With
                ' Only the key is copied into the lookup Info, since FindByPrimaryKey needs
                ' nothing else.
                Me.FindByPrimaryKey(NovoCatTrabalhoInfo)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Funções que não quis tocar/trancar/carregar"
 #Region "UpCast"
    '***********************************************
    '* up casting
    '*   para facilitar a conversão de um repositorio
    '* para uma lista de Infos
    '***********************************************
    Public Function GetInfoData() As CatTrabalhoInfo
        Dim novoCatTrabalhoInfo As New CatTrabalhoInfo
        ' Copies the current row only when the cursor is on a row; at BOF or EOF the returned Info
        ' is a new, unfilled object. A null Descricao_Ctrab is left unset instead of being read.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            novoCatTrabalhoInfo.Codigo_Ctrab = Me.Codigo_Ctrab 		
		        If Not Me.IsColumnNull(ColumnNames.Descricao_Ctrab) Then
				        novoCatTrabalhoInfo.Descricao_Ctrab = Me.Descricao_Ctrab		
			        End If
			        novoCatTrabalhoInfo.UsrAlt_Ctrab = Me.UsrAlt_Ctrab		
			        novoCatTrabalhoInfo.DataAlt_Ctrab = Me.DataAlt_Ctrab		
			        
        End If
        Return novoCatTrabalhoInfo
    End Function
#End Region
#End Region

End Class
