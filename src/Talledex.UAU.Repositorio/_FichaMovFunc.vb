' Maps one database table, named by QuerySource, to an entity class with four key columns, and
' builds the ADODB commands and query conditions for it. Nested clause classes add WHERE,
' aggregate and join conditions to the inherited Query object, which is shared state that later
' loads read. The SQL text for inserts, updates and deletes is built from the same four-parameter
' set, so column order and placeholder order stay aligned. Info objects carry values between
' callers and the current row. Calls such as AddNew and Delete keep the base table and the loaded
' recordset in step.
#Region "Microsoft.NET Framework Using directives."
Imports System
Imports System.Text
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data
Imports System.Runtime.InteropServices
#End Region

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _FichaMovFunc
	Inherits SqlClientEntity

    ''' <summary>
    ''' Every SQL string below uses QuerySource as the table name, so it must be set before any
    ''' command or load is built.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "FichaMovFunc"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Hands out WhereParameter objects that register themselves on the entity's Query when they
    ''' are created. The clause only records conditions, and a later load decides how they are
    ''' applied.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause and keeps a back-reference to it, so it can
        ''' reach the owning entity's Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's Class"

        ''' <summary>
        ''' Unlike the cached properties on WhereClause, each read of a tear-off property builds a
        ''' new WhereParameter and adds it to the query. Reading TearOff.NumMov_FicMov twice
        ''' therefore puts two conditions on that column, which lets a caller set two different
        ''' conditions on one column.
        ''' </summary>
        <ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' The condition defaults to Equal and gets a fresh Parameter from Parameters, so its
			''' value and operand are set on the returned object after it is already registered.
			''' </summary>
			Public ReadOnly Property NumCapRH_FicMov() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_FicMov, Parameters.NumCapRH_FicMov, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFicha_FicMov() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumFicha_FicMov, Parameters.NumFicha_FicMov, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumToc_FicMov() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumToc_FicMov, Parameters.NumToc_FicMov, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMov_FicMov() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMov_FicMov, Parameters.NumMov_FicMov, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' These cached properties add a condition only on their first read, and later reads return
		''' the same object until WhereClauseReset. Reading NumCapRH_FicMov three times still yields
		''' one condition.
		''' </summary>
		Public ReadOnly Property NumCapRH_FicMov() As WhereParameter 
			Get
				If _NumCapRH_FicMov_W Is Nothing Then
					_NumCapRH_FicMov_W = TearOff.NumCapRH_FicMov
				End If
				Return _NumCapRH_FicMov_W
			End Get
		End Property

		Public ReadOnly Property NumFicha_FicMov() As WhereParameter 
			Get
				If _NumFicha_FicMov_W Is Nothing Then
					_NumFicha_FicMov_W = TearOff.NumFicha_FicMov
				End If
				Return _NumFicha_FicMov_W
			End Get
		End Property

		Public ReadOnly Property NumToc_FicMov() As WhereParameter 
			Get
				If _NumToc_FicMov_W Is Nothing Then
					_NumToc_FicMov_W = TearOff.NumToc_FicMov
				End If
				Return _NumToc_FicMov_W
			End Get
		End Property

		Public ReadOnly Property NumMov_FicMov() As WhereParameter 
			Get
				If _NumMov_FicMov_W Is Nothing Then
					_NumMov_FicMov_W = TearOff.NumMov_FicMov
				End If
				Return _NumMov_FicMov_W
			End Get
		End Property

		Private _NumCapRH_FicMov_W As WhereParameter = Nothing
		Private _NumFicha_FicMov_W As WhereParameter = Nothing
		Private _NumToc_FicMov_W As WhereParameter = Nothing
		Private _NumMov_FicMov_W As WhereParameter = Nothing

		''' <summary>
		''' The cached fields and the query's stored conditions must be cleared together. Clearing
		''' only the fields would leave old conditions in the query, and clearing only the query
		''' would leave the properties returning parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumCapRH_FicMov_W = Nothing
		_NumFicha_FicMov_W = Nothing
		_NumToc_FicMov_W = Nothing
		_NumMov_FicMov_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Creates the clause on first access and reuses it afterwards, so its cached parameters last
    ''' for the life of the entity.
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
    ''' Mirrors WhereClause for aggregate parameters. Aggregates go through AddAggregateParameter,
    ''' which takes no table source, unlike the WHERE path.
    ''' </summary>
    <ComVisible(False)> _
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
        <ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
	
		
        ''' <summary>
        ''' Each read creates and registers a new AggregateParameter, so repeated reads add repeated
        ''' aggregates on the same column.
        ''' </summary>
        Public ReadOnly Property NumCapRH_FicMov() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_FicMov, Parameters.NumCapRH_FicMov)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumFicha_FicMov() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFicha_FicMov, Parameters.NumFicha_FicMov)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumToc_FicMov() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumToc_FicMov, Parameters.NumToc_FicMov)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumMov_FicMov() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMov_FicMov, Parameters.NumMov_FicMov)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause as AggregateClause
        End Class
        #End Region	

		''' <summary>
		''' Cached the same way as the WHERE properties: one aggregate per column until
		''' AggregateClauseReset is called.
		''' </summary>
		Public ReadOnly Property NumCapRH_FicMov() As AggregateParameter 
			Get
				If _NumCapRH_FicMov_W Is Nothing Then
					_NumCapRH_FicMov_W = TearOff.NumCapRH_FicMov
				End If
				Return _NumCapRH_FicMov_W
			End Get
		End Property

		Public ReadOnly Property NumFicha_FicMov() As AggregateParameter 
			Get
				If _NumFicha_FicMov_W Is Nothing Then
					_NumFicha_FicMov_W = TearOff.NumFicha_FicMov
				End If
				Return _NumFicha_FicMov_W
			End Get
		End Property

		Public ReadOnly Property NumToc_FicMov() As AggregateParameter 
			Get
				If _NumToc_FicMov_W Is Nothing Then
					_NumToc_FicMov_W = TearOff.NumToc_FicMov
				End If
				Return _NumToc_FicMov_W
			End Get
		End Property

		Public ReadOnly Property NumMov_FicMov() As AggregateParameter 
			Get
				If _NumMov_FicMov_W Is Nothing Then
					_NumMov_FicMov_W = TearOff.NumMov_FicMov
				End If
				Return _NumMov_FicMov_W
			End Get
		End Property

		Private _NumCapRH_FicMov_W As AggregateParameter = Nothing
		Private _NumFicha_FicMov_W As AggregateParameter = Nothing
		Private _NumToc_FicMov_W As AggregateParameter = Nothing
		Private _NumMov_FicMov_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears both the cached references and the query's aggregate list, so the next property
        ''' read registers a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCapRH_FicMov_W = Nothing
            _NumFicha_FicMov_W = Nothing
            _NumToc_FicMov_W = Nothing
            _NumMov_FicMov_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

  

    ''' <summary>
    ''' Lazily created and kept for the entity's lifetime, like Where.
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

    ''' <summary>
    ''' Column names come from the parameter names with "@" removed. The placeholders are positional
    ''' "?" marks, so the parameter order set by CreateParameters also fixes which value fills which
    ''' column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim language As StringBuilder = New StringBuilder()
        Dim parameters As StringBuilder = New StringBuilder


        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
		
        ' For the four parameters this yields
        ' "[NumCapRH_FicMov],[NumFicha_FicMov],[NumToc_FicMov],[NumMov_FicMov]," and "?,?,?,?,"
        ' with one trailing comma each.
        For Each p As Parameter In cmd.Parameters
            language.Append("[")
            language.Append(p.Name.Replace("@", ""))
            language.Append("],")
			
            parameters.Append("?")
            parameters.Append(",")

        Next

        ' ToString(0, Length - 1) cuts the trailing comma, so the statement reads INSERT INTO
        ' [FichaMovFunc] ([NumCapRH_FicMov],...,[NumMov_FicMov]) VALUES (?,?,?,?). An empty
        ' parameter list would give a length of -1 here, so CreateParameters must add at least one
        ' parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " _
            , Me.QuerySource, language.ToString(0, language.Length - 1) _
            , parameters.ToString(0, parameters.Length - 1))
	

        Return cmd
	
    End Function	

    ''' <summary>
    ''' Uses the same parameter set as the insert, and the base class turns the parameter collection
    ''' into the UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function	

    ''' <summary>
    ''' Builds the four key parameters directly instead of calling CreateParameters. Because all
    ''' four columns form the key, the parameter set is the same.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As StringBuilder = New StringBuilder

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.NumCapRH_FicMov)
        cmd.Parameters.Append(Parameters.NumFicha_FicMov)
        cmd.Parameters.Append(Parameters.NumToc_FicMov)
        cmd.Parameters.Append(Parameters.NumMov_FicMov)

        ' The declaration text is placed first, so the DELETE that follows can refer to the
        ' declared parameters through the primary-key WHERE text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmd
	
    End Function	

    ''' <summary>
    ''' This is the single place that sets parameter order for insert and update. Adding a column
    ''' means adding it here and in Parameters, ColumnNames and MyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
	
		
        cmd.Parameters.Append(Parameters.NumCapRH_FicMov)
        cmd.Parameters.Append(Parameters.NumFicha_FicMov)
        cmd.Parameters.Append(Parameters.NumToc_FicMov)
        cmd.Parameters.Append(Parameters.NumMov_FicMov)

    End Sub

    ''' <summary>
    ''' Lists the four key columns in the order NumCapRH, NumFicha, NumMov, NumToc, which differs
    ''' from the parameter order used elsewhere in this class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.NumCapRH_FicMov, ColumnNames.NumFicha_FicMov, ColumnNames.NumMov_FicMov, ColumnNames.NumToc_FicMov}
    End Function

#Region "Select"
  
#Region "LoadAll"

    ''' <summary>
    ''' Loads every row with no WHERE text and no parameters, and returns whatever LoadFromSql
    ''' reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
	
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	
    End Function	

#End Region

#Region "LoadByPrimaryKey"

    ''' <summary>
    ''' Arguments arrive in primary-key order, but the dictionary below is filled in the order used
    ''' by Parameters and CreateParameters.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_FicMov As Integer, ByVal NumFicha_FicMov As Short, ByVal NumMov_FicMov As Integer, ByVal NumToc_FicMov As Byte) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""

        ' Each key is a fresh Parameter object paired with its value. Because ListDictionary keys
        ' are compared by reference, the four entries cannot collide.
        parametros.Add(Parameters.NumCapRH_FicMov, NumCapRH_FicMov)
        parametros.Add(Parameters.NumFicha_FicMov, NumFicha_FicMov)
        parametros.Add(Parameters.NumToc_FicMov, NumToc_FicMov)
        parametros.Add(Parameters.NumMov_FicMov, NumMov_FicMov)

        ' The declaration text comes first and the SELECT follows it. whereSql is still empty when
        ' concatenated here, and the primary-key condition is appended at the LoadFromSql call.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        whereSql = MyBase.GetWherePrimaryKey()

        ' The final text is the declarations, then SELECT * FROM [FichaMovFunc] WHERE, then the
        ' base class's key condition, run as adCmdText with the dictionary's values.
        Return MyBase.LoadFromSql(sql & whereSql, parametros, CommandTypeEnum.adCmdText)

    End Function

#End Region

    ''' <summary>
    ''' The Static local is created on the first call and reused, so every call on the same entity
    ''' returns the same names object.
    ''' </summary>
    Public Function ColumnNamesCOM() As FichaMovFuncColumnNames
        Static tb As FichaMovFuncColumnNames
        If tb Is Nothing Then
            tb = New FichaMovFuncColumnNames()
        End If
        Return tb
    End Function


    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward. Index 0
    ''' or below stays on the first row, and Index at or beyond RowCount steps RowCount - 1 times,
    ''' to the last row. For example, with RowCount 3, Index 2 makes two moves to the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim row As Integer
        If Index >= Me.RowCount Then
            Me.Rewind()
            For row = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For row = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub
#End Region
	
    ''' <summary>
    ''' Exposes the ColumnNames constants as properties for COM clients, since ColumnNames itself is
    ''' marked not COM-visible and exposes only constants.
    ''' </summary>
    <ComClass()> _
    Public class FichaMovFuncColumnNames
  
        Public ReadOnly property NumCapRH_FicMov() As string
            Get
                Return ColumnNames.NumCapRH_FicMov
            End Get
        End Property

		
        Public ReadOnly property NumFicha_FicMov() As string
            Get
                Return ColumnNames.NumFicha_FicMov
            End Get
        End Property

		
        Public ReadOnly property NumToc_FicMov() As string
            Get
                Return ColumnNames.NumToc_FicMov
            End Get
        End Property

		
        Public ReadOnly property NumMov_FicMov() As string
            Get
                Return ColumnNames.NumMov_FicMov
            End Get
        End Property

		
    End Class	

    ''' <summary>
    ''' Constant column names shared by clause builders, field accessors and the primary-key list.
    ''' Renaming a column means changing the string here.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumCapRH_FicMov As String = "NumCapRH_FicMov"
        Public Const NumFicha_FicMov As String = "NumFicha_FicMov"
        Public Const NumToc_FicMov As String = "NumToc_FicMov"
        Public Const NumMov_FicMov As String = "NumMov_FicMov"

    End Class

    ''' <summary>
    ''' Holds one Field slot per column, which the typed properties pass to GetField together with
    ''' the column name.
    ''' </summary>
    Private Class MyFields

        Public Property NumCapRH_FicMov As Field
        Public Property NumFicha_FicMov As Field
        Public Property NumToc_FicMov As Field
        Public Property NumMov_FicMov As Field

    End Class

#Region "Joins"

    ''' <summary>
    ''' Wraps the base join list so that callers index by alias and get a JoinClause for this
    ''' table's columns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' A new JoinClause is built on every lookup, so its cached conditions and tear-off are not
        ''' shared between two lookups of the same alias. The conditions themselves live in the
        ''' JoinParameter and are still found by key. A missing alias returns Nothing rather than
        ''' throwing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Builds join conditions on one JoinParameter. Conditions are stored in its JoinConditions
    ''' dictionary keyed by column text, which is how repeat requests find them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

#Region "TearOff's JoinParameter"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
		
            ''' <summary>
            ''' Unlike the WHERE tear-off, a second read returns the existing condition under this
            ''' column name instead of adding another.
            ''' </summary>
            Public ReadOnly Property NumCapRH_FicMov() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The key is the bare column name. A condition added through AddJoinCondition
                    ' with a source clause is keyed by alias-qualified text and will not match
                    ' here.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_FicMov) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumCapRH_FicMov)
                    Else
                        where = New JoinCondition(ColumnNames.NumCapRH_FicMov, _
                                    Parameters.NumCapRH_FicMov, "", WhereParameter.Operand.Equal, False, Nothing, "FichaMovFunc")

                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFicha_FicMov() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumFicha_FicMov) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumFicha_FicMov)
                    Else
                        where = New JoinCondition(ColumnNames.NumFicha_FicMov, _
                                    Parameters.NumFicha_FicMov, "", WhereParameter.Operand.Equal, False, Nothing, "FichaMovFunc")

                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumToc_FicMov() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumToc_FicMov) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumToc_FicMov)
                    Else
                        where = New JoinCondition(ColumnNames.NumToc_FicMov, _
                                    Parameters.NumToc_FicMov, "", WhereParameter.Operand.Equal, False, Nothing, "FichaMovFunc")

                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMov_FicMov() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMov_FicMov) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumMov_FicMov)
                    Else
                        where = New JoinCondition(ColumnNames.NumMov_FicMov, _
                                    Parameters.NumMov_FicMov, "", WhereParameter.Operand.Equal, False, Nothing, "FichaMovFunc")

                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
        #End Region	
        
        ''' <summary>
        ''' The JoinParameter is the only state shared with the query. Everything else in this class
        ''' is a cache over it.
        ''' </summary>
        Public Sub New(ByVal JParameter as JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Built once per JoinClause instance, and bound to the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Forwards to the JoinParameter, which owns the list of result columns taken from the
        ''' joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The cached per-column references are cleared along with the dictionary. Otherwise the
        ''' cached properties would keep returning conditions that were removed from it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCapRH_FicMov_J = Nothing
            _NumFicha_FicMov_J = Nothing
            _NumToc_FicMov_J = Nothing
            _NumMov_FicMov_J = Nothing
        End Sub

        ''' <summary>
        ''' Reuses a condition whose key already exists, so repeated calls with the same source and
        ''' column return one condition. The operand applies only when the condition is first
        ''' created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, _
            Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

            Dim condicao As JoinCondition
            Dim structCondition As string

            ' With no source clause the key is the bare column, for example "NumMov_FicMov". With
            ' a source clause whose alias is F it becomes "[F].[NumMov_FicMov]".
            If FromJoinClause Is Nothing Then
                structCondition = ColumnParameter.Name.Replace("@", "")
            Else
                structCondition = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A condition already under this key is returned as is, even when a different Operand
            ' was passed.
            If _joinparameter.JoinConditions.ContainsKey(structCondition) Then
                condicao = _joinparameter.JoinConditions(structCondition)
            Else
                condicao = New JoinCondition(structCondition, _
                    ColumnParameter, "", Operand, False, Nothing, Nothing)

                _joinparameter.AddJoinCondition(condicao)
            End If

            Return condicao

        End Function


        ''' <summary>
        ''' Cached on first read, then served from the field until ClearJoinConditions clears it.
        ''' </summary>
        Public ReadOnly Property NumCapRH_FicMov() As JoinCondition 
            Get
                If _NumCapRH_FicMov_J Is Nothing Then
                    _NumCapRH_FicMov_J = TearOff.NumCapRH_FicMov
                End If
                Return _NumCapRH_FicMov_J
            End Get
        End Property	

        Public ReadOnly Property NumFicha_FicMov() As JoinCondition 
            Get
                If _NumFicha_FicMov_J Is Nothing Then
                    _NumFicha_FicMov_J = TearOff.NumFicha_FicMov
                End If
                Return _NumFicha_FicMov_J
            End Get
        End Property	

        Public ReadOnly Property NumToc_FicMov() As JoinCondition 
            Get
                If _NumToc_FicMov_J Is Nothing Then
                    _NumToc_FicMov_J = TearOff.NumToc_FicMov
                End If
                Return _NumToc_FicMov_J
            End Get
        End Property	

        Public ReadOnly Property NumMov_FicMov() As JoinCondition 
            Get
                If _NumMov_FicMov_J Is Nothing Then
                    _NumMov_FicMov_J = TearOff.NumMov_FicMov
                End If
                Return _NumMov_FicMov_J
            End Get
        End Property	


        Private _NumCapRH_FicMov_J As JoinCondition = Nothing
        Private _NumFicha_FicMov_J As JoinCondition = Nothing
        Private _NumToc_FicMov_J As JoinCondition = Nothing
        Private _NumMov_FicMov_J As JoinCondition = Nothing	

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class
    ''' <summary>
    ''' The proxy is registered with the Query only once, on first access, so joins added through it
    ''' are visible to later loads.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                 _joins = new JoinsProxy()
                 Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region	

    ''' <summary>
    ''' Runs the field checks. The bare Throw rethrows the original exception with its stack trace,
    ''' so callers see the validation error itself.
    ''' </summary>
    Private Sub ValidaDados(ByVal objFichaMovFuncInfo As FichaMovFuncInfo)
        Try
            ValidaDadosNotNull(objFichaMovFuncInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    Private Sub ValidaDELETE(ByVal NumCapRH_FicMov As Integer, ByVal NumFicha_FicMov As Short, ByVal NumMov_FicMov As Integer, ByVal NumToc_FicMov As Byte)

        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' An ExceptionValoresInvalidos is raised only when erroDescricao is non-empty, and
    ''' erroDescricao collects the failure text.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objFichaMovFuncInfo As FichaMovFuncInfo)
        Dim erroDescricao As String = ""

        Try
            If Not (erroDescricao = "") Then
                Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", erroDescricao)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' When rows are already loaded, the row with the same key is looked up first. A new row is
    ''' added only if the lookup ends at EOF, so loading the same key twice does not create a
    ''' duplicate in the local recordset.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFichaMovFuncInfo As FichaMovFuncInfo)

        Try
            Me.ValidaDados(objFichaMovFuncInfo)
            ' With zero rows no lookup is needed, and a new row is always added.
            If Not (Me.RowCount = 0) Then
                Me.FindByPrimaryKey(objFichaMovFuncInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
			
            ' The values go to whichever row is current after the steps above: the new row, or the
            ' existing row found by key.
            Me.NumCapRH_FicMov = objFichaMovFuncInfo.NumCapRH_FicMov
            Me.NumFicha_FicMov = objFichaMovFuncInfo.NumFicha_FicMov
            Me.NumToc_FicMov = objFichaMovFuncInfo.NumToc_FicMov
            Me.NumMov_FicMov = objFichaMovFuncInfo.NumMov_FicMov
			
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
	
    ''' <summary>
    ''' Validates first, so an invalid Info never reaches the base insert.
    ''' </summary>
    Public Sub Insert(ByVal objFichaMovFuncInfo As FichaMovFuncInfo)

        Try
            Me.ValidaDados(objFichaMovFuncInfo)

            MyBase.Insert(objFichaMovFuncInfo)


        Catch ex As Exception
            Throw
        End Try
		
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate, then let the base class update from the Info.
    ''' </summary>
    Public Sub Alter(ByVal objFichaMovFuncInfo As FichaMovFuncInfo)

        Try
            Me.ValidaDados(objFichaMovFuncInfo)
            MyBase.Alter(objFichaMovFuncInfo)
			
        Catch ex As Exception
            Throw
        End Try
		
    End Sub

    ''' <summary>
    ''' Packs the four keys into an Info and uses the Info overload. Fields are assigned by name, so
    ''' the differing argument order does not matter.
    ''' </summary>
    Public Sub Delete(ByVal NumCapRH_FicMov As Integer, ByVal NumFicha_FicMov As Short, ByVal NumMov_FicMov As Integer, ByVal NumToc_FicMov As Byte)
        Try
			
			  Me.ValidaDELETE(NumCapRH_FicMov, NumFicha_FicMov, NumMov_FicMov, NumToc_FicMov)
			  Dim pObjFichaMovFuncInfo as new FichaMovFuncInfo
            pObjFichaMovFuncInfo.NumCapRH_FicMov = NumCapRH_FicMov
            pObjFichaMovFuncInfo.NumFicha_FicMov = NumFicha_FicMov
            pObjFichaMovFuncInfo.NumToc_FicMov = NumToc_FicMov
            pObjFichaMovFuncInfo.NumMov_FicMov = NumMov_FicMov
            Me.Delete(pObjFichaMovFuncInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
	
	
    ''' <summary>
    ''' Deletes through the base class and then removes the same key from the loaded recordset,
    ''' keeping the local rows in step.
    ''' </summary>
    Public Sub Delete(ByVal objFichaMovFuncInfo As FichaMovFuncInfo)

        Dim objFichaMovFunc as new FichaMovFunc
        Try

            Me.ValidaDELETE(objFichaMovFuncInfo.NumCapRH_FicMov, objFichaMovFuncInfo.NumFicha_FicMov, objFichaMovFuncInfo.NumMov_FicMov, objFichaMovFuncInfo.NumToc_FicMov)

            ' The base delete runs before the local row removal. If it throws, the recordset is
            ' left untouched.
            MyBase.Delete(objFichaMovFuncInfo)

            ' With no loaded rows there is nothing local to remove, and the cursor and filter are
            ' not touched.
            If Not (Me.RowCount = 0) Then
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh Info carrying only the four key values is used for the lookup, so only
                ' the key is matched.
                Dim infoChave As New FichaMovFuncInfo
                infoChave.NumCapRH_FicMov = objFichaMovFuncInfo.NumCapRH_FicMov
                infoChave.NumFicha_FicMov = objFichaMovFuncInfo.NumFicha_FicMov
                infoChave.NumToc_FicMov = objFichaMovFuncInfo.NumToc_FicMov
                infoChave.NumMov_FicMov = objFichaMovFuncInfo.NumMov_FicMov

                ' If no row has this key the view stays at EOF and nothing is removed locally.
                ' Otherwise only the current row is deleted and its change accepted.
                Me.FindByPrimaryKey(infoChave)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restores the position and filter saved before the lookup, so callers keep their
                ' place after the removal.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
		
    End Sub
	
    Public Function GetInfoData() As FichaMovFuncInfo
        Dim objFichaMovFuncInfo As FichaMovFuncInfo = New FichaMovFuncInfo()
        ' EOF or BOF means there is no current row, in which case the Info is returned with
        ' its fields at their defaults.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			objFichaMovFuncInfo.NumCapRH_FicMov = Me.NumCapRH_FicMov
			objFichaMovFuncInfo.NumFicha_FicMov = Me.NumFicha_FicMov
			objFichaMovFuncInfo.NumToc_FicMov = Me.NumToc_FicMov
			objFichaMovFuncInfo.NumMov_FicMov = Me.NumMov_FicMov
        End If
		
        Return objFichaMovFuncInfo
		
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Builds the ADODB parameters used by every command, clause and load. The SQL types Int,
    ''' SmallInt and TinyInt match the Integer, Short and Byte properties.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

			
        ''' <summary>
        ''' Reads call CriaADODBAParameter each time rather than caching a Parameter, so two reads
        ''' give two separate objects. This is why ListDictionary and Parameters.Append can take
        ''' them independently.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_FicMov() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_FicMov", SqlDbType.Int, 0)
            End Get
        End Property
			
        Public Shared ReadOnly Property NumFicha_FicMov() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFicha_FicMov", SqlDbType.SmallInt, 0)
            End Get
        End Property
			
        Public Shared ReadOnly Property NumToc_FicMov() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumToc_FicMov", SqlDbType.TinyInt, 0)
            End Get
        End Property
			
        Public Shared ReadOnly Property NumMov_FicMov() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMov_FicMov", SqlDbType.Int, 0)
            End Get
        End Property
			

    End Class	
#End Region	


#Region "NumCapRH_FicMov"
    ''' <summary>
    ''' Typed access to the current row's value through the cached Field slot.
    ''' </summary>
    Public Overridable Property NumCapRH_FicMov() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(_fields.NumCapRH_FicMov, ColumnNames.NumCapRH_FicMov))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(Me.GetField(_fields.NumCapRH_FicMov, ColumnNames.NumCapRH_FicMov), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps database null to an empty string and back. Setting "" makes the column null, and any
    ''' other text is parsed by SetIntegerAsString and stored through the typed setter.
    ''' </summary>
    Public Overridable Property s_NumCapRH_FicMov() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCapRH_FicMov) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(_fields.NumCapRH_FicMov, ColumnNames.NumCapRH_FicMov))
            End If
        End Get
        Set(ByVal value As String)
            ' Only an empty string is treated as null. Text such as " " still goes to the parser.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumCapRH_FicMov)
            Else
                Me.NumCapRH_FicMov = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumFicha_FicMov"
    Public Overridable Property NumFicha_FicMov() As Short
        Get
            Return MyBase.GetShort(Me.GetField(_fields.NumFicha_FicMov, ColumnNames.NumFicha_FicMov))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(Me.GetField(_fields.NumFicha_FicMov, ColumnNames.NumFicha_FicMov), value)
        End Set
    End Property

    Public Overridable Property s_NumFicha_FicMov() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumFicha_FicMov) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(Me.GetField(_fields.NumFicha_FicMov, ColumnNames.NumFicha_FicMov))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumFicha_FicMov)
            Else
                Me.NumFicha_FicMov = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumToc_FicMov"
    ''' <summary>
    ''' Byte-typed to match the TinyInt parameter. The string form s_NumToc_FicMov below follows the
    ''' same null rules as the other columns.
    ''' </summary>
    Public Overridable Property NumToc_FicMov() As Byte
        Get
            Return MyBase.GetByte(Me.GetField(_fields.NumToc_FicMov, ColumnNames.NumToc_FicMov))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(Me.GetField(_fields.NumToc_FicMov, ColumnNames.NumToc_FicMov), value)
        End Set
    End Property

    Public Overridable Property s_NumToc_FicMov() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumToc_FicMov) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(_fields.NumToc_FicMov, ColumnNames.NumToc_FicMov))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumToc_FicMov)
            Else
                Me.NumToc_FicMov = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumMov_FicMov"
    Public Overridable Property NumMov_FicMov() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(_fields.NumMov_FicMov, ColumnNames.NumMov_FicMov))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(Me.GetField(_fields.NumMov_FicMov, ColumnNames.NumMov_FicMov), value)
        End Set
    End Property

    Public Overridable Property s_NumMov_FicMov() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumMov_FicMov) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(_fields.NumMov_FicMov, ColumnNames.NumMov_FicMov))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumMov_FicMov)
            Else
                Me.NumMov_FicMov = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region


    Private _fields As MyFields = new MyFields()
	
End Class
