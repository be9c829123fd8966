' Maps the TipoVacinas table onto an in-memory record set built on SqlClientEntity, with typed and
' string accessors for its four columns. Nested Where, Aggregate and Joins builders register
' conditions on the entity's Query, and each column-named property on them caches the parameter
' that its TearOff counterpart adds to that query. Insert, update and delete commands are built
' from the shared Parameters definitions, and the key-only delete uses GetWherePrimaryKey. The
' TipoVacinasInfo-based AddNew, Insert, Alter and Delete methods run the not-null validation
' before handing off to the base class, and Delete also removes the matching local row.
' GetInfoData copies the current row back out into a TipoVacinasInfo.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Must be inherited; the concrete TipoVacinas type is what Delete instantiates, and this base
''' supplies all column plumbing for it.
''' </summary>
Public MustInherit Class _TipoVacinas
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' QuerySource is the table name that every SELECT, INSERT and DELETE built below interpolates,
	''' so it must be set before any of them run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "TipoVacinas"
	End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the four columns; it is created lazily through Where and holds
    ''' the entity whose Query collects the parameters.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "Where Parameters"
        ''' <summary>
        ''' Reading this property more than once adds only one condition, because the first TearOff
        ''' result is cached in the backing field until WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Num_TVac() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Num_TVac_W Is Nothing Then
                    _Num_TVac_W = TearOff.Num_TVac
                End If
                Return _Num_TVac_W
            End Get
        End Property
        Private _Num_TVac_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property Descricao_TVac() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Descricao_TVac_W Is Nothing Then
                    _Descricao_TVac_W = TearOff.Descricao_TVac
                End If
                Return _Descricao_TVac_W
            End Get
        End Property
        Private _Descricao_TVac_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property UsrCad_TVac() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrCad_TVac_W Is Nothing Then
                    _UsrCad_TVac_W = TearOff.UsrCad_TVac
                End If
                Return _UsrCad_TVac_W
            End Get
        End Property
        Private _UsrCad_TVac_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property DataCad_TVac() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataCad_TVac_W Is Nothing Then
                    _DataCad_TVac_W = TearOff.DataCad_TVac
                End If
                Return _DataCad_TVac_W
            End Get
        End Property
        Private _DataCad_TVac_W As Talledex.UAU.DAL.WhereParameter = Nothing
#End Region

        ''' <summary>
        ''' Both steps are needed together: clearing only the query would leave cached parameters
        ''' that no longer belong to it, and clearing only the caches would leave the old conditions
        ''' in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

#Region "Reseta Parametros"
            _Num_TVac_W = Nothing
            _Descricao_TVac_W = Nothing
            _UsrCad_TVac_W = Nothing
            _DataCad_TVac_W = Nothing
            Me._entity.Query.FlushWhereParameters()
#End Region

        End Sub

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and reused, so all cached parameters come from the same tear-off
        ''' bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the cached properties above, every property read here creates a new
        ''' WhereParameter and appends it to the query, so reading one twice yields two conditions
        ''' on the same column.
        ''' </summary>
        <ComVisible(false)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_TVac() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The condition is keyed by column name, takes its type and size from the
                    ' matching Parameters entry, and always uses the Equal operand; callers change
                    ' the operand or value on the returned object.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_TVac, Parameters.Num_TVac, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_TVac() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descricao_TVac, Parameters.Descricao_TVac, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_TVac() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_TVac, Parameters.UsrCad_TVac, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_TVac() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_TVac, Parameters.DataCad_TVac, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class


    ''' <summary>
    ''' Lazily creates one WhereClause per entity, so conditions added through it accumulate on this
    ''' entity's Query until reset.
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
    ''' Mirrors WhereClause for aggregate columns: cached properties add at most one aggregate per
    ''' column until AggregateClauseReset runs.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

#Region "Aggregate Parameters"
        Public ReadOnly Property Num_TVac() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Num_TVac_W Is Nothing Then
                    _Num_TVac_W = TearOff.Num_TVac
                End If
                Return _Num_TVac_W
            End Get
        End Property
        Private _Num_TVac_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property Descricao_TVac() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Descricao_TVac_W Is Nothing Then
                    _Descricao_TVac_W = TearOff.Descricao_TVac
                End If
                Return _Descricao_TVac_W
            End Get
        End Property
        Private _Descricao_TVac_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_TVac() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsrCad_TVac_W Is Nothing Then
                    _UsrCad_TVac_W = TearOff.UsrCad_TVac
                End If
                Return _UsrCad_TVac_W
            End Get
        End Property
        Private _UsrCad_TVac_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property DataCad_TVac() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DataCad_TVac_W Is Nothing Then
                    _DataCad_TVac_W = TearOff.DataCad_TVac
                End If
                Return _DataCad_TVac_W
            End Get
        End Property
        Private _DataCad_TVac_W As Talledex.UAU.DAL.AggregateParameter = Nothing
#End Region

        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the query, so the next property read
        ''' registers a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Num_TVac_W = Nothing
            _Descricao_TVac_W = Nothing
            _UsrCad_TVac_W = Nothing
            _DataCad_TVac_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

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
        ''' Each read builds a new AggregateParameter and appends it; unlike the where path, no
        ''' QuerySource is passed when adding it.
        ''' </summary>
        <ComVisible(false)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_TVac() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Takes the column name and the typed parameter definition; any aggregate
                    ' function is set on the returned object by the caller.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_TVac, Parameters.Num_TVac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_TVac() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descricao_TVac, Parameters.Descricao_TVac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_TVac() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_TVac, Parameters.UsrCad_TVac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_TVac() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_TVac, Parameters.DataCad_TVac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


    ''' <summary>
    ''' Single lazily created aggregate builder per entity, sharing the entity's Query with Where
    ''' and Joins.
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
	''' Builds a positional INSERT from the same parameter list that CreateParameters appends, so
	''' column order and placeholder order always match.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command
		Dim strInto As New StringBuilder()
		Dim strValues As New StringBuilder()
		Dim param As Parameter

		cmd = new Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Create the SQL
		CreateParameters(cmd)

		' For the four parameters this yields
		' "[Num_TVac],[Descricao_TVac],[UsrCad_TVac],[DataCad_TVac]," and "?,?,?,?,"; brackets are
		' added and the leading "@" stripped from each name.
		For Each param In cmd.Parameters
			strInto.Append("[")
			strInto.Append(param.Name.Replace("@",""))
			strInto.Append("],")

			strValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma; it needs at least one parameter, since
		' an empty builder would pass a length of -1 and throw ArgumentOutOfRangeException.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, strInto.ToString(0, strInto.Length - 1), strValues.ToString(0, strValues.Length - 1))

		return cmd
	End Function

	''' <summary>
	''' Uses the full four-column parameter set and leaves the SET and WHERE text to GetSQLUpdate in
	''' the base class.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command

		cmd = new Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Create the SQL
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended, so the delete is driven solely by Num_TVac.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sb As new StringBuilder()
		Dim cmd As Command

		cmd = new Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Num_TVac)

		' The parameter declaration text comes first and the DELETE is appended after it, so the
		' statement can refer to the declared key parameter.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		return cmd
	End Function

    Private Sub CreateParameters(ByVal cmd  As [UAUADODB].Command)
		cmd.Parameters.Append(Parameters.Num_TVac)
		cmd.Parameters.Append(Parameters.Descricao_TVac)
		cmd.Parameters.Append(Parameters.UsrCad_TVac)
		cmd.Parameters.Append(Parameters.DataCad_TVac)
    End Sub

	''' <summary>
	''' Num_TVac is the only key column; GetWherePrimaryKey, the delete command and LoadByPrimaryKey
	''' all rely on this single-field key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return new String() {"Num_TVac"}
	End Function

	''' <summary>
	''' Index is clamped. Zero or less rewinds to the first row, and RowCount or more moves to the
	''' last row. For example, Index 2 rewinds and calls MoveNext twice, which lands on the third
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' Out-of-range branch: for RowCount 5 the loop runs from 0 to 3, making four moves from
		' the first row to the fifth; with RowCount 0 the loop body never runs.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For IntI As Integer = 0 To Me.RowCount - 2
				Me.MoveNext	
			Next
		Else
			' Negative indexes fall here too, so they behave like zero rather than throwing.
			If Index <= 0 Then
				Me.Rewind()
			Else 
				Me.Rewind()
				For IntI As Integer = 0 To Index - 1
					Me.MoveNext	
				Next
			End If
		End If
	End Sub

#Region "Parameters"
	''' <summary>
	''' Central type and size definitions for each column; SmallInt maps to the Short properties,
	''' and the VarChar sizes cap Descricao_TVac at 50 and UsrCad_TVac at 8 characters.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		''' <summary>
		''' Each read calls CriaADODBAParameter again rather than returning a stored object, so
		''' callers appending to different commands each get their own call's result.
		''' </summary>
		Public Shared ReadOnly Property Num_TVac As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_TVac", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_TVac As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_TVac", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_TVac As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_TVac", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_TVac As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_TVac", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region  

#Region "Utility Methods"

#Region "Parameter TipoVacinas Values"
	''' <summary>
	''' Holds one Field slot per column, which the typed and string properties hand to GetField
	''' along with the column name.
	''' </summary>
	Private Class MyFields
		Public Property Num_TVac As UAUADODB.Field
		Public Property Descricao_TVac As UAUADODB.Field
		Public Property UsrCad_TVac As UAUADODB.Field
		Public Property DataCad_TVac As UAUADODB.Field
	End Class
#End Region	

#Region "String Property Convenience Methods"
	''' <summary>
	''' String view of the column: a null column reads as an empty string, and assigning an empty
	''' string stores null instead of a value.
	''' </summary>
	Public Overridable Property s_Num_TVac() As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_TVac) Then
				Return String.Empty
			Else
				' Only reached for non-null columns, so the short conversion never sees a database
				' null.
				Return Me.GetShortAsString(Me.GetField(Me.fields.Num_TVac, ColumnNames.Num_TVac))
			End If
		End Get
		Set(value As String)
			' Empty and null are treated alike on write; any other text goes through
			' SetShortAsString and the typed Num_TVac setter, so text that is not a valid short
			' surfaces there.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_TVac)
			Else
				Me.Num_TVac = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_TVac() As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_TVac) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Descricao_TVac, ColumnNames.Descricao_TVac))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Descricao_TVac)
			Else
				Me.Descricao_TVac = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_TVac() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_TVac) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_TVac, ColumnNames.UsrCad_TVac))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_TVac)
			Else
				Me.UsrCad_TVac = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_TVac() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_TVac) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_TVac, ColumnNames.DataCad_TVac))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_TVac)
			Else
				Me.DataCad_TVac = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property


#End Region	

	''' <summary>
	''' Loads every row and column of the table into this entity with no filter.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return Me.LoadFromSql("SELECT * FROM " & Me.QuerySource)
	End Function

	''' <summary>
	''' Builds a parameterised single-row SELECT by key and returns LoadFromSql's result.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( _
		ByVal Num_TVac As Short) As Boolean

		Dim listaParametros As ListDictionary = new ListDictionary()
		Dim where As String = ""

		listaParametros.Add(Parameters.Num_TVac, Num_TVac)


		' The parameter declarations prefix the statement, the same pattern the delete command
		' uses.
		Dim sSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		' At this point the statement ends in "WHERE " because the where variable is still empty;
		' the key predicate is appended on the return line below.
		sSQL &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = Me.GetWherePrimaryKey()

		' The final text is the declarations, the SELECT ... WHERE, and the predicate from
		' GetWherePrimaryKey, run with the Num_TVac value supplied in listaParametros.
		Return Me.LoadFromSql(sSQL & where, listaParametros)

	End Function

	''' <summary>
	''' One MyFields instance per entity, shared by all typed and string column properties.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Returns one lazily created name holder per entity, for COM callers that cannot use the
	''' ColumnNames constants.
	''' </summary>
	Public Function ColumnNamesCOM() As TipoVacinasColumnNames 
		If atb Is Nothing Then
			atb = new TipoVacinasColumnNames()
		End If	
		return atb
	End Function

	''' <summary>
	''' COM-visible mirror of ColumnNames; each property returns the same text as the matching
	''' constant.
	''' </summary>
	<ComClass()> _
	Public Class TipoVacinasColumnNames

		Public ReadOnly Property Num_TVac() As string
			get
				return "Num_TVac"
			End get
		End Property 

		Public ReadOnly Property Descricao_TVac() As string
			get
				return "Descricao_TVac"
			End get
		End Property 

		Public ReadOnly Property UsrCad_TVac() As string
			get
				return "UsrCad_TVac"
			End get
		End Property 

		Public ReadOnly Property DataCad_TVac() As string
			get
				return "DataCad_TVac"
			End get
		End Property 

  End Class

  ''' <summary>
  ''' Compile-time column names used as keys by the query builders, the null checks and GetField.
  ''' </summary>
  <ComVisible(False)> _
	Public class ColumnNames
		Public Const Num_TVac as String = "Num_TVac"
		Public Const Descricao_TVac as String = "Descricao_TVac"
		Public Const UsrCad_TVac as String = "UsrCad_TVac"
		Public Const DataCad_TVac as String = "DataCad_TVac"
	End Class

	Private atb as TipoVacinasColumnNames

	''' <summary>
	''' Typed accessor for the current row's key column; the value maps to the SmallInt parameter.
	''' </summary>
	Public Overridable property Num_TVac As Short
		Get
				Return GetShort(Me.GetField(Me.fields.Num_TVac, ColumnNames.Num_TVac))
		End Get
		Set(ByVal Value As Short)
			Me.SetShort(Me.GetField(Me.fields.Num_TVac, ColumnNames.Num_TVac), Value)
		End Set
	End Property

	Public Overridable property Descricao_TVac As String
		Get
				Return GetString(Me.GetField(Me.fields.Descricao_TVac, ColumnNames.Descricao_TVac))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.Descricao_TVac, ColumnNames.Descricao_TVac), Value)
		End Set
	End Property

	Public Overridable property UsrCad_TVac As String
		Get
				Return GetString(Me.GetField(Me.fields.UsrCad_TVac, ColumnNames.UsrCad_TVac))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.UsrCad_TVac, ColumnNames.UsrCad_TVac), Value)
		End Set
	End Property

	Public Overridable property DataCad_TVac As DateTime
		Get
				Return GetDateTime(Me.GetField(Me.fields.DataCad_TVac, ColumnNames.DataCad_TVac))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(Me.fields.DataCad_TVac, ColumnNames.DataCad_TVac), Value)
		End Set
	End Property


        Private _joins As JoinsProxy = Nothing

        ''' <summary>
        ''' The first read creates the proxy and registers it on the Query through SetJoins; later
        ''' reads return the same registered proxy.
        ''' </summary>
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
    ''' Entry point for all validation before writes; it currently delegates to the not-null check
    ''' and rethrows anything raised.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTipoVacinasInfo As TipoVacinasInfo)

        Try
            ValidaDadosNotNull(objTipoVacinasInfo)

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try

    End Sub

	Private Sub ValidaDELETE(ByVal Num_TVac As Short)

	End Sub

	''' <summary>
	''' Collects the names of required columns that are Nothing and throws once with all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objTipoVacinasInfo As TipoVacinasInfo)
		Dim NomesColunas As String = ""

		Try
			' Descricao_TVac is the only column checked here; Num_TVac is a Short, and UsrCad_TVac
			' and DataCad_TVac may be null.
			If objTipoVacinasInfo.Descricao_TVac Is nothing Then
				NomesColunas &= "Descricao_TVac,"
			End If

			If NomesColunas <> "" Then
				' For a missing description the names argument is "Descricao_TVac," with a
				' trailing comma, and the message argument is empty.
				Throw New ExceptionValoresInvalidos("", NomesColunas)
			End If

		Catch ex As Exception
			Throw
		End Try

    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Works as an insert-or-overwrite on the loaded rows: if a row with the same key is present it
    ''' is updated in place, otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTipoVacinasInfo As TipoVacinasInfo)
        Try
            ValidaDados(objTipoVacinasInfo)

            ' With rows loaded, FindByPrimaryKey positions the view; EOF means no match, so only
            ' then is a new row added, and on a match the found row stays current and is
            ' overwritten below.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objTipoVacinasInfo)
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            ' The key and description are always copied, while the two optional columns keep the
            ' source's nullness rather than copying a default value.
            Me.Num_TVac = objTipoVacinasInfo.Num_TVac
            Me.Descricao_TVac = objTipoVacinasInfo.Descricao_TVac
            ' Null is checked on the source object by column name, so a null UsrCad_TVac in the
            ' Info becomes a null column here.
            If objTipoVacinasInfo.IsColumnNull(objTipoVacinasInfo.ColumnNames().UsrCad_TVac) Then
                Me.SetColumnNull(objTipoVacinasInfo.ColumnNames().UsrCad_TVac)
            Else
                Me.UsrCad_TVac = objTipoVacinasInfo.UsrCad_TVac
            End If
            If objTipoVacinasInfo.IsColumnNull(objTipoVacinasInfo.ColumnNames().DataCad_TVac) Then
                Me.SetColumnNull(objTipoVacinasInfo.ColumnNames().DataCad_TVac)
            Else
                Me.DataCad_TVac = objTipoVacinasInfo.DataCad_TVac
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Validates first so an incomplete object never reaches the base Insert.
	''' </summary>
	Public Sub Insert(ByVal objTipoVacinasInfo As TipoVacinasInfo)
		Try
			ValidaDados(objTipoVacinasInfo)
			MyBase.Insert(objTipoVacinasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validate-then-delegate order as Insert, applied to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objTipoVacinasInfo As TipoVacinasInfo)
		Try
			ValidaDados(objTipoVacinasInfo)
			MyBase.Alter(objTipoVacinasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in a TipoVacinasInfo holding only Num_TVac and hands it to the object
	''' overload, so both paths share the same delete logic.
	''' </summary>
	Public Sub Delete(ByVal Num_TVac As Short)
		Try
			ValidaDELETE(Num_TVac)
			Dim objTipoVacinas As New TipoVacinasInfo()
			objTipoVacinas.Num_TVac = Num_TVac
			Delete(objTipoVacinas)
		Catch ex As Exception
            Throw
        End Try
	End Sub

	''' <summary>
	''' Deletes through the base class and then removes the same key from the loaded rows, so the
	''' in-memory set no longer shows the deleted record.
	''' </summary>
	Public Sub Delete(ByVal objTipoVacinasInfo As TipoVacinasInfo)
		Dim objTipoVacinas As New TipoVacinas()
		Try
			ValidaDELETE(objTipoVacinasInfo.Num_TVac)
			MyBase.Delete(objTipoVacinasInfo)
			' With no rows loaded there is nothing local to remove, so the position bookkeeping is
			' skipped.
			If Me.RowCount <> 0 Then
				' Saves the current position and filter because FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro puts them back afterward.
				Me.ArmazenarPosicaoEFiltro()
				Dim cp As new TipoVacinasInfo()
				cp.Num_TVac = objTipoVacinasInfo.Num_TVac
				' Searches with a fresh Info holding only the key, so only Num_TVac takes part in
				' the match.
				Me.FindByPrimaryKey(cp)
				If Not Me.DefaultView.EOF Then
					' Removes only the current row, which is the one FindByPrimaryKey landed on.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Accepting the change right away keeps the local row from being sent again as
					' a pending deletion.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a row was found, so the caller's cursor and filter come back
				' either way.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As TipoVacinasInfo
		Dim objTipoVacinasInfo As New TipoVacinasInfo()
		' Fields are copied only when the view is at neither BOF nor EOF. When the view is at
		' either, the returned object holds only its defaults.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objTipoVacinasInfo.Num_TVac = Me.Num_TVac
			objTipoVacinasInfo.Descricao_TVac = Me.Descricao_TVac
			' Null optional columns are skipped, leaving the Info's defaults in place of a value.
			If Not Me.IsColumnNull("UsrCad_TVac") Then
				objTipoVacinasInfo.UsrCad_TVac = Me.UsrCad_TVac
			End If
			If Not Me.IsColumnNull("DataCad_TVac") Then
				objTipoVacinasInfo.DataCad_TVac = Me.DataCad_TVac
			End If
		End If
		return objTipoVacinasInfo
	End Function


#End Region

    ''' <summary>
    ''' Joins collection that wraps each stored JoinParameter in a JoinClause with this table's
    ''' typed column properties.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Each read returns a new wrapper, so the cached conditions in a JoinClause
                    ' last only as long as that wrapper; an unknown alias yields Nothing.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed view over one join: its column properties add or reuse join conditions on the wrapped
    ''' JoinParameter, and result columns are managed through it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _Num_TVac_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Descricao_TVac_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_TVac_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_TVac_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

        ''' <summary>
        ''' The tear-off is bound to the wrapped JoinParameter, not to this wrapper, so conditions
        ''' it adds live on the shared join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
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
        ''' Clears the join's conditions and the cached ones together, so the typed properties
        ''' rebuild conditions on their next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_TVac_J = Nothing
            Me._Descricao_TVac_J = Nothing
            Me._UsrCad_TVac_J = Nothing
            Me._DataCad_TVac_J = Nothing
        End Sub

        ''' <summary>
        ''' Links a column of this join to a column of another join, or to a bare column name when
        ''' FromJoinClause is Nothing.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim fromColumnName As String
            Dim objJoinCondition As Talledex.UAU.DAL.JoinCondition

            ' With no source clause the name is just the parameter name without "@"; with an alias
            ' of V and @Num_TVac it becomes "[V].[Num_TVac]".
            If FromJoinClause Is Nothing Then
                fromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                fromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' The composed column name is the key, so a second call for the same pair returns the
            ' first condition and the Operand passed on that later call is not applied.
            If Me._joinparameter.JoinConditions.ContainsKey(fromColumnName) Then
                objJoinCondition = Me._joinparameter.JoinConditions.Item(fromColumnName)
            Else
                objJoinCondition = New Talledex.UAU.DAL.JoinCondition(fromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(objJoinCondition)
            End If

            Return objJoinCondition
        End Function

        ''' <summary>
        ''' Caches the tear-off's condition for this wrapper; the tear-off itself also reuses any
        ''' condition already stored under the column name.
        ''' </summary>
        Public ReadOnly Property Num_TVac() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Num_TVac_J Is Nothing Then
                    _Num_TVac_J = TearOff.Num_TVac
                End If
                Return _Num_TVac_J
            End Get
        End Property

        Public ReadOnly Property Descricao_TVac() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Descricao_TVac_J Is Nothing Then
                    _Descricao_TVac_J = TearOff.Descricao_TVac
                End If
                Return _Descricao_TVac_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_TVac() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_TVac_J Is Nothing Then
                    _UsrCad_TVac_J = TearOff.UsrCad_TVac
                End If
                Return _UsrCad_TVac_J
            End Get
        End Property

        Public ReadOnly Property DataCad_TVac() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_TVac_J Is Nothing Then
                    _DataCad_TVac_J = TearOff.DataCad_TVac
                End If
                Return _DataCad_TVac_J
            End Get
        End Property

        ''' <summary>
        ''' Each property finds or creates the join condition for one column, keyed by the bare
        ''' column name and tagged with the TipoVacinas table.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_TVac() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' A condition already stored under this column name is returned as is, so
                    ' repeated reads never duplicate it.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_TVac) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Num_TVac)
                    Else
                        ' A new condition uses the Num_TVac parameter definition, the Equal
                        ' operand and the TipoVacinas table name, and is stored on the join before
                        ' it is returned.
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_TVac, Parameters.Num_TVac, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoVacinas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_TVac() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_TVac) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Descricao_TVac)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descricao_TVac, Parameters.Descricao_TVac, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoVacinas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_TVac() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_TVac) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_TVac)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_TVac, Parameters.UsrCad_TVac, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoVacinas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_TVac() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_TVac) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_TVac)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_TVac, Parameters.DataCad_TVac, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoVacinas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
    End Class
End Class
