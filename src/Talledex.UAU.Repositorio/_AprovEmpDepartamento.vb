' Maps the AprovEmpDepartamento table onto an ADO-recordset-backed entity. Typed and string
' properties read and write the current row's three columns, and the insert, update and delete
' commands are built from the shared Parameters factories. The Where, Aggregate and Joins
' properties lazily create helper objects that register filter, aggregate and join parameters on
' the entity's Query the first time one of their column properties is read. Their reset methods
' clear those cached parameters. The methods that take an AprovEmpDepartamentoInfo validate it and
' copy its values into the current row or pass it to the base class. The key is CodDep_ApEmpDep
' plus Num_ApEmpDep, and Sequencia_ApEmpDep is an ordinary column.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized

Partial Public MustInherit Class _AprovEmpDepartamento
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the owning entity's Query. Each column property caches its
    ''' WhereParameter after the first read, so reading it again returns the same object and adds
    ''' nothing more to the Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. Its properties, unlike the clause's own, add a fresh
        ''' WhereParameter to the Query on every read, so it is the route for putting two filters on
        ''' the same column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
	        Public ReadOnly Property CodDep_ApEmpDep() As WhereParameter
                Get
                    ' Every tear-off getter pairs the column name with that column's typed ADO
                    ' parameter and the EQUAL operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_ApEmpDep, Parameters.CodDep_ApEmpDep, WhereParameter.Operand.EQUAL)
                    ' Registered under QuerySource, the table name set in the entity constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

	        Public ReadOnly Property Sequencia_ApEmpDep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_ApEmpDep, Parameters.Sequencia_ApEmpDep, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

	        Public ReadOnly Property Num_ApEmpDep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ApEmpDep, Parameters.Num_ApEmpDep, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used only to reach the entity and its Query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

		''' <summary>
		''' The first read registers the parameter through TearOff; later reads return the cached
		''' object without registering again.
		''' </summary>
		Public ReadOnly Property CodDep_ApEmpDep() As WhereParameter 
            Get
                If _CodDep_ApEmpDep_W Is Nothing Then
                    _CodDep_ApEmpDep_W = TearOff.CodDep_ApEmpDep
                End If
                Return _CodDep_ApEmpDep_W
            End Get
        End Property

		Public ReadOnly Property Sequencia_ApEmpDep() As WhereParameter 
            Get
                If _Sequencia_ApEmpDep_W Is Nothing Then
                    _Sequencia_ApEmpDep_W = TearOff.Sequencia_ApEmpDep
                End If
                Return _Sequencia_ApEmpDep_W
            End Get
        End Property

		Public ReadOnly Property Num_ApEmpDep() As WhereParameter 
            Get
                If _Num_ApEmpDep_W Is Nothing Then
                    _Num_ApEmpDep_W = TearOff.Num_ApEmpDep
                End If
                Return _Num_ApEmpDep_W
            End Get
        End Property

        Private _CodDep_ApEmpDep_W As WhereParameter = Nothing
        Private _Sequencia_ApEmpDep_W As WhereParameter = Nothing
        Private _Num_ApEmpDep_W As WhereParameter = Nothing

        ''' <summary>
        ''' Nulling the cached fields is required because the clause properties register a parameter
        ''' only while their field is Nothing. Without it, reads after the flush would hand back
        ''' objects that are never added to the Query again.
        ''' </summary>
        Public Sub WhereClauseReset()

		_CodDep_ApEmpDep_W = Nothing
		_Sequencia_ApEmpDep_W = Nothing
		_Num_ApEmpDep_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same caching pattern as WhereClause, but it feeds AddAggregateParameter, which is given no
    ''' query source.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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
			<System.Runtime.InteropServices.ComVisible(False)> _
			Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
	    Public ReadOnly Property CodDep_ApEmpDep() As AggregateParameter
                Get
                    ' Aggregate parameters carry only the column name and its typed parameter,
                    ' with no operand.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_ApEmpDep, Parameters.CodDep_ApEmpDep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

		    Public ReadOnly Property Sequencia_ApEmpDep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_ApEmpDep, Parameters.Sequencia_ApEmpDep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

		    Public ReadOnly Property Num_ApEmpDep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ApEmpDep, Parameters.Num_ApEmpDep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
		#End Region	

		Public ReadOnly Property CodDep_ApEmpDep() As AggregateParameter 
            Get
                If _CodDep_ApEmpDep_W Is Nothing Then
                    _CodDep_ApEmpDep_W = TearOff.CodDep_ApEmpDep
                End If
                Return _CodDep_ApEmpDep_W
            End Get
        End Property

		Public ReadOnly Property Sequencia_ApEmpDep() As AggregateParameter 
            Get
                If _Sequencia_ApEmpDep_W Is Nothing Then
                    _Sequencia_ApEmpDep_W = TearOff.Sequencia_ApEmpDep
                End If
                Return _Sequencia_ApEmpDep_W
            End Get
        End Property

		Public ReadOnly Property Num_ApEmpDep() As AggregateParameter 
            Get
                If _Num_ApEmpDep_W Is Nothing Then
                    _Num_ApEmpDep_W = TearOff.Num_ApEmpDep
                End If
                Return _Num_ApEmpDep_W
            End Get
        End Property

        Private _CodDep_ApEmpDep_W As AggregateParameter = Nothing
        Private _Sequencia_ApEmpDep_W As AggregateParameter = Nothing
        Private _Num_ApEmpDep_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache for the same reason as WhereClauseReset, then flushes the aggregate
        ''' list on the Query.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_CodDep_ApEmpDep_W = Nothing
		_Sequencia_ApEmpDep_W = Nothing
		_Num_ApEmpDep_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

    End Class	
#End Region

#Region "Verbo JOIN condições"
    ''' <summary>
    ''' Wraps one JoinParameter obtained from JoinsProxy. All conditions live in that parameter's
    ''' JoinConditions dictionary, keyed by column text, so separate JoinClause wrappers over the
    ''' same JoinParameter see the same conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    public class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, this one is handed the JoinParameter itself
        ''' rather than the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the dictionary and the three cached fields together. Clearing only the dictionary
        ''' would leave the properties returning conditions that are no longer in it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodDep_ApEmpDep_J = Nothing
            _Sequencia_ApEmpDep_J = Nothing
            _Num_ApEmpDep_J = Nothing
        End Sub
        ''' <summary>
        ''' Returns the condition stored under the computed key, creating and registering one if
        ''' absent. When the key already exists, the Operand argument is ignored and the existing
        ''' condition comes back unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause,Byval ColumnParameter as Parameter,Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.EQUAL ) as JoinCondition
            Dim Condition as JoinCondition
            Dim ColumnName as String

            ' With no FromJoinClause the key is the bare column name, e.g. parameter
            ' "@Num_ApEmpDep" gives "Num_ApEmpDep". That is the same key the TearOff properties
            ' use, so both routes share one condition.
            If FromJoinClause is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is "D", parameter "@Num_ApEmpDep" gives the key
                ' "[D].[Num_ApEmpDep]".
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias  & "]." & _
                              "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Condition = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                ' Unlike the TearOff conditions, which pass "AprovEmpDepartamento" as the last
                ' argument, conditions made here pass Nothing there.
                Condition = new JoinCondition(ColumnName,ColumnParameter,"",Operand,false,nothing,nothing)
                _joinparameter.AddJoinCondition(Condition)
            End If


            return Condition
        End Function
        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on each lookup, so
        ''' this cache does not carry across lookups, though the dictionary does.
        ''' </summary>
        Public ReadOnly Property CodDep_ApEmpDep() As JoinCondition 
            Get
                If _CodDep_ApEmpDep_J Is Nothing Then
                    _CodDep_ApEmpDep_J = TearOff.CodDep_ApEmpDep
                End If
                Return _CodDep_ApEmpDep_J
            End Get
        End Property

		Public ReadOnly Property Sequencia_ApEmpDep() As JoinCondition 
            Get
                If _Sequencia_ApEmpDep_J Is Nothing Then
                    _Sequencia_ApEmpDep_J = TearOff.Sequencia_ApEmpDep
                End If
                Return _Sequencia_ApEmpDep_J
            End Get
        End Property

		Public ReadOnly Property Num_ApEmpDep() As JoinCondition 
            Get
                If _Num_ApEmpDep_J Is Nothing Then
                    _Num_ApEmpDep_J = TearOff.Num_ApEmpDep
                End If
                Return _Num_ApEmpDep_J
            End Get
        End Property

        Private _CodDep_ApEmpDep_J As JoinCondition = Nothing
        Private _Sequencia_ApEmpDep_J As JoinCondition = Nothing
        Private _Num_ApEmpDep_J As JoinCondition = Nothing

        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Looks each condition up by its bare column name before creating it, so repeated reads
        ''' return the same condition rather than adding duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
            Public class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
	        Public ReadOnly Property CodDep_ApEmpDep()As JoinCondition
                Get
                    Dim where As JoinCondition
                    if Me._clause.JoinConditions.ContainsKey("CodDep_ApEmpDep") then
                        where = Me._clause.JoinConditions.Item("CodDep_ApEmpDep")
                    else
                        ' The dictionary key equals the unbracketed column name. A condition
                        ' created here is therefore found again both by this getter and by
                        ' AddJoinCondition with no source clause.
                        where = New JoinCondition("CodDep_ApEmpDep",Parameters.CodDep_ApEmpDep,"",WhereParameter.Operand.EQUAL,false,nothing,"AprovEmpDepartamento")
                    Me._clause.AddJoinCondition(where)
                    end if
                    Return where
                End Get
            End Property
	        Public ReadOnly Property Sequencia_ApEmpDep()As JoinCondition
                Get
                    Dim where As JoinCondition
                    if Me._clause.JoinConditions.ContainsKey("Sequencia_ApEmpDep") then
                        where = Me._clause.JoinConditions.Item("Sequencia_ApEmpDep")
                    else
                        where = New JoinCondition("Sequencia_ApEmpDep",Parameters.Sequencia_ApEmpDep,"",WhereParameter.Operand.EQUAL,false,nothing,"AprovEmpDepartamento")
                    Me._clause.AddJoinCondition(where)
                    end if
                    Return where
                End Get
            End Property
	        Public ReadOnly Property Num_ApEmpDep()As JoinCondition
                Get
                    Dim where As JoinCondition
                    if Me._clause.JoinConditions.ContainsKey("Num_ApEmpDep") then
                        where = Me._clause.JoinConditions.Item("Num_ApEmpDep")
                    else
                        where = New JoinCondition("Num_ApEmpDep",Parameters.Num_ApEmpDep,"",WhereParameter.Operand.EQUAL,false,nothing,"AprovEmpDepartamento")
                    Me._clause.AddJoinCondition(where)
                    end if
                    Return where
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    End Class
#End Region

#Region "ListJoinsParameter"
    ''' <summary>
    ''' The indexer wraps the stored JoinParameter in a new JoinClause on every call and returns
    ''' Nothing for an alias that is not in the list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter
		Default Public ReadOnly Property Item(Byval JoinedAlias as String ) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Holds one Field slot per column. GetField receives the slot together with the column name on
    ''' every property access.
    ''' </summary>
    Private Class MyFields
        Public Property CodDep_ApEmpDep As Field 

        Public Property Sequencia_ApEmpDep As Field 

        Public Property Num_ApEmpDep As Field 

    End Class

    ''' <summary>
    ''' One MyFields instance per entity, shared by all column accessors.
    ''' </summary>
    Private fields As new MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource is the table name used by every SQL statement built here and by every registered
    ''' where parameter.
    ''' </summary>
    Sub New()
        Me.QuerySource = "AprovEmpDepartamento"
    End Sub

	Public Overrides Sub AddNew()
        MyBase.AddNew()		
	End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter list, since the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads by the two key columns only. Sequencia_ApEmpDep plays no part in finding the row.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( CodDep_ApEmpDep as String,  Num_ApEmpDep as Integer) As Boolean

		Dim params As ListDictionary = New ListDictionary()
			Dim Where as String = ""
            params.Add(Parameters.CodDep_ApEmpDep, CodDep_ApEmpDep)
	    params.Add(Parameters.Num_ApEmpDep, Num_ApEmpDep)

        
            ' The declaration text for the parameters is placed before the SELECT, and the base
            ' class's primary-key condition is appended after it.
            Dim SqlQuery as String = UAUADODBUtil.CriaDeclaracaoParametros(params)
            SqlQuery += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + Where
        
        Return MyBase.LoadFromSql(SqlQuery + MyBase.GetWherePrimaryKey(), params, CommandTypeEnum.adCmdText)
    End Function
		''' <summary>
		''' Lazily created and reused by ColumnNamesCOM, so every caller gets the same instance.
		''' </summary>
		Private ch as AprovEmpDepartamentoColumnNames
	Public Function ColumnNamesCOM() As AprovEmpDepartamentoColumnNames
		if ch Is Nothing then
			ch = new AprovEmpDepartamentoColumnNames()
		End If
		Return ch
	End Function

    ''' <summary>
    ''' Reads and writes the current row through the base class's typed getters and setters.
    ''' </summary>
    Public Overridable Property CodDep_ApEmpDep As String 
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodDep_ApEmpDep, ColumnNames.CodDep_ApEmpDep))
        End Get
        Set(ByVal Value as String)
            MyBase.SetString(MyBase.GetField(fields.CodDep_ApEmpDep, ColumnNames.CodDep_ApEmpDep),Value)
        End Set
    End Property
	
    ''' <summary>
    ''' A Byte holds 0 to 255, matching the TinyInt ADO parameter for this column.
    ''' </summary>
    Public Overridable Property Sequencia_ApEmpDep As Byte 
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Sequencia_ApEmpDep, ColumnNames.Sequencia_ApEmpDep))
        End Get
        Set(ByVal Value as Byte)
            MyBase.SetByte(MyBase.GetField(fields.Sequencia_ApEmpDep, ColumnNames.Sequencia_ApEmpDep),Value)
        End Set
    End Property
	
    Public Overridable Property Num_ApEmpDep As Integer 
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_ApEmpDep, ColumnNames.Num_ApEmpDep))
        End Get
        Set(ByVal Value as Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_ApEmpDep, ColumnNames.Num_ApEmpDep),Value)
        End Set
    End Property
	

	
	''' <summary>
	''' The string forms map an empty string to NULL in both directions. A NULL column reads as
	''' String.Empty, and assigning "" stores NULL, so writing an empty code reads back as NULL
	''' afterwards.
	''' </summary>
	Public Overridable Property s_CodDep_ApEmpDep As String 
        Get
            If Me.IsColumnNull(ColumnNames.CodDep_ApEmpDep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_ApEmpDep, ColumnNames.CodDep_ApEmpDep))
			End If
        End Get
        Set(ByVal Value as String)
            ' In Visual Basic string comparison Nothing equals String.Empty, so assigning Nothing
            ' also stores NULL.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodDep_ApEmpDep)
            Else
                Me.CodDep_ApEmpDep = MyBase.SetStringAsString(value)
			End If
        End Set
    End Property
	
	
	''' <summary>
	''' A non-empty string is converted by SetByteAsString and then stored through the typed
	''' Sequencia_ApEmpDep setter.
	''' </summary>
	Public Overridable Property s_Sequencia_ApEmpDep As String 
        Get
            If Me.IsColumnNull(ColumnNames.Sequencia_ApEmpDep) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Sequencia_ApEmpDep, ColumnNames.Sequencia_ApEmpDep))
			End If
        End Get
        Set(ByVal Value as String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Sequencia_ApEmpDep)
            Else
                Me.Sequencia_ApEmpDep = MyBase.SetByteAsString(value)
			End If
        End Set
    End Property
	
	
	''' <summary>
	''' Same NULL mapping as the other string forms, with conversion through SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_Num_ApEmpDep As String 
        Get
            If Me.IsColumnNull(ColumnNames.Num_ApEmpDep) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ApEmpDep, ColumnNames.Num_ApEmpDep))
			End If
        End Get
        Set(ByVal Value as String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_ApEmpDep)
            Else
                Me.Num_ApEmpDep = MyBase.SetIntegerAsString(value)
			End If
        End Set
    End Property
	

    ''' <summary>
    ''' One WhereClause per entity, so its cached filters persist across loads until
    ''' WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' One AggregateClause per entity, kept until AggregateClauseReset clears its cache.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT from whatever CreateParameters appends, with one "?" per
    ''' parameter. Column list and placeholders come from the same loop, so their order matches.
    ''' With the three parameters the text is INSERT INTO [AprovEmpDepartamento]
    ''' ([CodDep_ApEmpDep],[Sequencia_ApEmpDep],[Num_ApEmpDep]) VALUES (?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = new CommandClass()
        Dim sqlNames As  StringBuilder = new StringBuilder()
        Dim sqlValuesParam As StringBuilder = new StringBuilder()


        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            ' Column names come from the parameter names with "@" removed, so the Parameters names
            ' must match the table's columns.
            sqlNames.Append("[" & p.Name.Replace("@", "") & "],")
            sqlValuesParam.Append("?,")

        Next

        ' ToString(0, Length - 1) trims the trailing comma. CreateParameters appends three
        ' parameters, so neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlNames.ToString(0, sqlNames.Length - 1), sqlValuesParam.ToString(0, sqlValuesParam.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same full parameter list as insert and leaves the SQL text to the base class's
    ''' GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As command = new CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, matching the columns returned by
    ''' GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sqlValuesParam As new StringBuilder()
        Dim cmd As Command = new CommandClass()


        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.CodDep_ApEmpDep)
        cmd.Parameters.Append(Parameters.Num_ApEmpDep)

        ' The parameter declarations go first, then the DELETE with the base class's primary-key
        ' condition.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order here fixes both the insert column order and the positional placeholder order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

		 cmd.Parameters.Append(Parameters.CodDep_ApEmpDep)
		 cmd.Parameters.Append(Parameters.Sequencia_ApEmpDep)
		 cmd.Parameters.Append(Parameters.Num_ApEmpDep)
    End Sub
		
	''' <summary>
	''' Must list the same columns as the key parameters used by LoadByPrimaryKey and
	''' GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { ColumnNames.CodDep_ApEmpDep,  ColumnNames.Num_ApEmpDep}
	End Function
	
    ''' <summary>
    ''' Positions the cursor by zero-based index. Index 2 rewinds and calls MoveNext twice, landing
    ''' on the third row. Index 0 or below stays on the first row. Index at or above RowCount steps
    ''' to the last row: with RowCount 3, Index 5 makes two MoveNext calls.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount 0, Index 0 also takes this branch, and the loop from 0 to -2 runs no
            ' times, leaving just the Rewind. With RowCount 1 the loop likewise does nothing.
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
    ''' Created once and handed to Query.SetJoins, so the Query and this property share one list.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then

                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

	''' <summary>
	''' Runs the not-null checks. The bare Throw rethrows with the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objAprovEmpDepartamentoInfo As AprovEmpDepartamentoInfo)
		Try
			ValidaDadosNotNull( objAprovEmpDepartamentoInfo )
		Catch ex As Exception
			 Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(CodDep_ApEmpDep as String,Num_ApEmpDep as Integer)
		Try
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Collects the names of missing fields into a comma-terminated list, e.g. "CodDep_ApEmpDep,",
	''' and raises ExceptionValoresInvalidos only if the list is not empty. CodDep_ApEmpDep is the
	''' only field checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAprovEmpDepartamentoInfo As AprovEmpDepartamentoInfo)
		 Dim Erro as String = "" 
		Try
			If objAprovEmpDepartamentoInfo.CodDep_ApEmpDep Is Nothing Then
				Erro += "CodDep_ApEmpDep," 
			End If

			If Erro <> "" Then
				Throw new ExceptionValoresInvalidos("", Erro)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
    ''' <summary>
    ''' Works like an upsert on the loaded recordset. When rows are loaded, FindByPrimaryKey
    ''' positions the cursor, and a new row is appended only if no match is found (EOF). A matching
    ''' row is overwritten instead. An empty recordset always gets a new row. The three values are
    ''' then copied into whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAprovEmpDepartamentoInfo As AprovEmpDepartamentoInfo)
        Try                              
            ValidaDados(objAprovEmpDepartamentoInfo)
            
			If(Me.RowCount <> 0) Then
				MyBase.FindByPrimaryKey(objAprovEmpDepartamentoInfo)
				If (DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
			Me.CodDep_ApEmpDep = objAprovEmpDepartamentoInfo.CodDep_ApEmpDep
            Me.Sequencia_ApEmpDep = objAprovEmpDepartamentoInfo.Sequencia_ApEmpDep
            Me.Num_ApEmpDep = objAprovEmpDepartamentoInfo.Num_ApEmpDep

        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    ''' <summary>
    ''' Validates the info object and only then passes it to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objAprovEmpDepartamentoInfo As AprovEmpDepartamentoInfo)
        Try 	
			ValidaDados(objAprovEmpDepartamentoInfo)
			MyBase.Insert(objAprovEmpDepartamentoInfo)
        Catch ex As Exception
            Throw
        End Try		
	End Sub
	
    ''' <summary>
    ''' Same validation as Insert before the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objAprovEmpDepartamentoInfo As AprovEmpDepartamentoInfo)
        Try 			
			ValidaDados(objAprovEmpDepartamentoInfo)
			MyBase.Alter(objAprovEmpDepartamentoInfo)			
        Catch ex As Exception
            Throw
        End Try		
	End Sub

    ''' <summary>
    ''' Builds an info object holding only the two key fields, which is all the delete path uses.
    ''' </summary>
    Public Sub Delete(ByVal CodDep_ApEmpDep as String,ByVal Num_ApEmpDep as Integer)
        Try
			ValidaDELETE(CodDep_ApEmpDep, Num_ApEmpDep)
	
			Dim objAprovEmpDepartamentoInfo As New AprovEmpDepartamentoInfo
			objAprovEmpDepartamentoInfo.CodDep_ApEmpDep = CodDep_ApEmpDep
			objAprovEmpDepartamentoInfo.Num_ApEmpDep = Num_ApEmpDep
		
			Me.Delete(objAprovEmpDepartamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class. Then, if rows are loaded, it locates the same key in the
	''' local view and removes it there too, accepting the change for the current row only.
	''' </summary>
	Public Sub Delete(ByVal objAprovEmpDepartamentoInfo as AprovEmpDepartamentoInfo)
    Dim EmpDepOnline as New AprovEmpDepartamento
    	Try
			ValidaDELETE(objAprovEmpDepartamentoInfo.CodDep_ApEmpDep, objAprovEmpDepartamentoInfo.Num_ApEmpDep)
			MyBase.Delete(objAprovEmpDepartamentoInfo)

			If (Me.RowCount <> 0) Then
				' FindByPrimaryKey moves the cursor and filter, so the position is saved here and
				' restored once the local delete is done.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objAprovEmpDepartamento As New AprovEmpDepartamentoInfo
				objAprovEmpDepartamento.CodDep_ApEmpDep = objAprovEmpDepartamentoInfo.CodDep_ApEmpDep
				objAprovEmpDepartamento.Num_ApEmpDep = objAprovEmpDepartamentoInfo.Num_ApEmpDep
				MyBase.FindByPrimaryKey(objAprovEmpDepartamento)

				If (Not DefaultView.EOF) Then
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
    Public Function GetInfoData() As AprovEmpDepartamentoInfo
		Dim objAprovEmpDepartamentoInfo As New AprovEmpDepartamentoInfo

        ' An empty info object is returned when the view is at BOF or EOF, which ADO reports
        ' when there is no current row.
        If ((Not DefaultView.EOF) AndAlso (Not DefaultView.BOF)) Then 
		
            ' Sequencia_ApEmpDep is copied along with the two key columns.
            objAprovEmpDepartamentoInfo.CodDep_ApEmpDep = Me.CodDep_ApEmpDep
            objAprovEmpDepartamentoInfo.Sequencia_ApEmpDep = Me.Sequencia_ApEmpDep
            objAprovEmpDepartamentoInfo.Num_ApEmpDep = Me.Num_ApEmpDep
		End If
		
		Return objAprovEmpDepartamentoInfo		
    End Function
	
	''' <summary>
	''' Factories for the ADO parameters. Their names carry an "@" that insert and join code strip
	''' to get column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
    Public class Parameters 
	
        Public Shared ReadOnly Property CodDep_ApEmpDep As Parameter
            Get
                ' Size 5 limits CodDep_ApEmpDep to five characters. The numeric parameters pass
                ' size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@CodDep_ApEmpDep", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Sequencia_ApEmpDep As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_ApEmpDep", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Num_ApEmpDep As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ApEmpDep", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
	End Class

	''' <summary>
	''' Exposes the same names as ColumnNames through instance properties on a ComClass, for callers
	''' that reach them through ColumnNamesCOM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class AprovEmpDepartamentoColumnNames
		 Public ReadOnly Property CodDep_ApEmpDep As String
            Get
                Return "CodDep_ApEmpDep"
            End Get
        End Property
		 Public ReadOnly Property Sequencia_ApEmpDep As String
            Get
                Return "Sequencia_ApEmpDep"
            End Get
        End Property
		 Public ReadOnly Property Num_ApEmpDep As String
            Get
                Return "Num_ApEmpDep"
            End Get
        End Property
	End Class

	''' <summary>
	''' These constants are the names the column accessors and where, aggregate and join parameters
	''' use. They must equal the Parameters names without "@", because inserts take column names
	''' from the parameters instead.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
    Public class ColumnNames 
	    Public Const CodDep_ApEmpDep as String = "CodDep_ApEmpDep" 
	    Public Const Sequencia_ApEmpDep as String = "Sequencia_ApEmpDep" 
	    Public Const Num_ApEmpDep as String = "Num_ApEmpDep" 
	

	End Class	


End Class
