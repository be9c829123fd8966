' Maps the table ConfigSPEDPisCofinsApuracaoLucroPresumido, which has the integer key
' NumCspc_cspca and two Double columns, onto an ADO-style entity built on SqlClientEntity. Load
' methods fill the entity's rows through the base LoadFromSql. The typed properties and the string
' properties then read and write the current row. Where, Aggregate and Joins lazily build clause
' objects that register conditions on the base Query. The Get*Command overrides build
' parameterized commands whose parameter order comes from CreateParameters. AddNew, Insert, Alter
' and Delete take an Info object, validate it and delegate to the base class. GetInfoData copies
' the current row back into an Info object.
#Region "Usings"

Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

#End Region

Public MustInherit Class _ConfigSPEDPisCofinsApuracaoLucroPresumido
	Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Created on first access to Where and kept for the life of the entity, so conditions
    ''' registered through it accumulate until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created and registered with the query on the first access to Joins only.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#Region "Constructors"

	Public Sub New() 
        ' QuerySource is the table name used by every statement this class builds.
        Me.QuerySource = "ConfigSPEDPisCofinsApuracaoLucroPresumido"
    End Sub

#End Region

	Public Overrides Sub AddNew()
        MyBase.AddNew()
		
	End Sub
	
	Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
		
        ' Loads every row and column of the table. The parameter list is Nothing because the
        ' statement has no placeholders.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

	

	''' <summary>
	''' The key travels as a parameter, not as inlined text. The declaration text from
	''' CriaDeclaracaoParametros comes first and the SELECT is appended after it.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCspc_cspca As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary
		Dim paramCriteria as String = ""		
		
		parameters.Add(_ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.NumCspc_cspca, NumCspc_cspca)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros( parameters )
        ' paramCriteria is still empty here, so sql ends in "WHERE ". The key condition is added
        ' only by the concatenation in the final LoadFromSql call, so that call must keep
        ' appending paramCriteria after sql.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & paramCriteria
		paramCriteria = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & paramCriteria, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It is Nothing until the first call.
    ''' </summary>
    Dim lb As ConfigSPEDPisCofinsApuracaoLucroPresumidoColumnNames

    ''' <summary>
    ''' Creates the COM-visible column-name wrapper on the first call and returns that same instance
    ''' on every later call for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigSPEDPisCofinsApuracaoLucroPresumidoColumnNames
        If lb Is Nothing Then
            lb = New ConfigSPEDPisCofinsApuracaoLucroPresumidoColumnNames
        End If
        Return lb
    End Function

#Region "Parameters"
	''' <summary>
	''' Each getter calls CriaADODBAParameter on every access rather than holding a shared instance.
	''' Every command and condition therefore makes its own factory call.
	''' </summary>
	<ComVisible(False)> _
	Public class Parameters 

		
		Public Shared ReadOnly Property NumCspc_cspca() As UAUADODB.Parameter
			Get
				' The name keeps the "@" prefix. GetInsertCommand and AddJoinCondition strip it,
				' so the rest of the name must equal the column name exactly.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCspc_cspca",SqlDbType.Int, 0)
			End Get
		End Property
		    
		
		Public Shared ReadOnly Property ValorSaldoCredorIRPJ_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorSaldoCredorIRPJ_cspca",UAUADODB.DataTypeEnum.adDouble, 18, 2S)
			End Get
		End Property
		    
		
		Public Shared ReadOnly Property ValorSaldoCredorCSLL_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorSaldoCredorCSLL_cspca",UAUADODB.DataTypeEnum.adDouble, 18, 2S)
			End Get
		End Property
		    

	End Class
#End Region	

#Region "ColumnNames"

	''' <summary>
	''' Constant column names used by the getters, the null checks, the where, aggregate and join
	''' lookups, and GetPrimaryKeyFields. They must match the table's column names.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
        
        Public Const NumCspc_cspca As String = "NumCspc_cspca"
        Public Const ValorSaldoCredorIRPJ_cspca As String = "ValorSaldoCredorIRPJ_cspca"
        Public Const ValorSaldoCredorCSLL_cspca As String = "ValorSaldoCredorCSLL_cspca"


	End Class
#End Region	

#Region "ColumnNamesCOM"
	''' <summary>
	''' Exposes the ColumnNames constants to COM clients through instance properties, because a COM
	''' class cannot expose Const members.
	''' </summary>
	<ComClass()>  _
	Public Class ConfigSPEDPisCofinsApuracaoLucroPresumidoColumnNames

			Public ReadOnly Property NumCspc_cspca() As [String]
                Get
                    Return ColumnNames.NumCspc_cspca
                End Get
            End Property

			Public ReadOnly Property ValorSaldoCredorIRPJ_cspca() As [String]
                Get
                    Return ColumnNames.ValorSaldoCredorIRPJ_cspca
                End Get
            End Property

			Public ReadOnly Property ValorSaldoCredorCSLL_cspca() As [String]
                Get
                    Return ColumnNames.ValorSaldoCredorCSLL_cspca
                End Get
            End Property


	End Class
#End Region	

#Region "Properties" 
	''' <summary>
	''' Typed accessors act on the current row only. The row position is set by loading, Item,
	''' AddNew or FindByPrimaryKey.
	''' </summary>
	Public Overridable Property NumCspc_cspca() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCspc_cspca,"NumCspc_cspca"))
		End Get
	Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumCspc_cspca,"NumCspc_cspca"), Value)
		End Set
	End Property
	Public Overridable Property ValorSaldoCredorIRPJ_cspca() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorSaldoCredorIRPJ_cspca,"ValorSaldoCredorIRPJ_cspca"))
		End Get
	Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValorSaldoCredorIRPJ_cspca,"ValorSaldoCredorIRPJ_cspca"), Value)
		End Set
	End Property
	Public Overridable Property ValorSaldoCredorCSLL_cspca() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorSaldoCredorCSLL_cspca,"ValorSaldoCredorCSLL_cspca"))
		End Get
	Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValorSaldoCredorCSLL_cspca,"ValorSaldoCredorCSLL_cspca"), Value)
		End Set
	End Property

	
	
#End Region	

#Region "String Properties" 
	''' <summary>
	''' An empty string sets the column to null, and the getter returns an empty string for null.
	''' Null therefore round-trips as "" through the text form.
	''' </summary>
	Public Overridable Property s_NumCspc_cspca() As String
		Get
			' The null check runs before the typed getter, so GetIntegerAsString is not reached
			' for a null column from here.
			If Me.IsColumnNull("NumCspc_cspca") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCspc_cspca,"NumCspc_cspca"))
			End If		
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumCspc_cspca")
            Else
                ' Non-empty text is converted and then written through the typed property, so it
                ' is stored the same way as a direct Integer assignment.
                NumCspc_cspca = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValorSaldoCredorIRPJ_cspca() As String
		Get
			If Me.IsColumnNull("ValorSaldoCredorIRPJ_cspca") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorSaldoCredorIRPJ_cspca,"ValorSaldoCredorIRPJ_cspca"))
			End If		
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValorSaldoCredorIRPJ_cspca")
            Else
                ' Non-empty text is converted to Double and then written through the typed
                ' property.
                ValorSaldoCredorIRPJ_cspca = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValorSaldoCredorCSLL_cspca() As String
		Get
			If Me.IsColumnNull("ValorSaldoCredorCSLL_cspca") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorSaldoCredorCSLL_cspca,"ValorSaldoCredorCSLL_cspca"))
			End If		
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValorSaldoCredorCSLL_cspca")
            Else
                ValorSaldoCredorCSLL_cspca = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Lazily creates one WhereClause bound to this entity and returns the same object on later
    ''' accesses.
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
    ''' Caches one condition per column. The first access to a column property creates the condition
    ''' through TearOff and registers it on the query. Later accesses return the cached object
    ''' without adding a second one.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Private _NumCspc_cspca_W As WhereParameter = Nothing
        Private _ValorSaldoCredorIRPJ_cspca_W As WhereParameter = Nothing
        Private _ValorSaldoCredorCSLL_cspca_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' A single tear-off per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' A second read returns the cached parameter, so the query still holds only one condition
        ''' for this column.
        ''' </summary>
        Public ReadOnly Property NumCspc_cspca() As WhereParameter
        Get
            If _NumCspc_cspca_W Is Nothing Then
                _NumCspc_cspca_W = TearOff.NumCspc_cspca
            End If
            Return _NumCspc_cspca_W
        End Get
        End Property
		    
        Public ReadOnly Property ValorSaldoCredorIRPJ_cspca() As WhereParameter
        Get
            If _ValorSaldoCredorIRPJ_cspca_W Is Nothing Then
                _ValorSaldoCredorIRPJ_cspca_W = TearOff.ValorSaldoCredorIRPJ_cspca
            End If
            Return _ValorSaldoCredorIRPJ_cspca_W
        End Get
        End Property
		    
        Public ReadOnly Property ValorSaldoCredorCSLL_cspca() As WhereParameter
        Get
            If _ValorSaldoCredorCSLL_cspca_W Is Nothing Then
                _ValorSaldoCredorCSLL_cspca_W = TearOff.ValorSaldoCredorCSLL_cspca
            End If
            Return _ValorSaldoCredorCSLL_cspca_W
        End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions and flushes them from the query together. Clearing only one
        ''' side would leave a property returning a parameter no longer in the query, or would skip
        ''' re-adding one.
        ''' </summary>
        Public Sub WhereClauseReset()
            _NumCspc_cspca_W = Nothing
            _ValorSaldoCredorIRPJ_cspca_W = Nothing
            _ValorSaldoCredorCSLL_cspca_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Every access to one of these properties builds a new Equal condition and registers it on
        ''' the query. Reading the same property twice adds two conditions on the column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCspc_cspca() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCspc_cspca, _ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.NumCspc_cspca, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                ' The condition is registered under this entity's QuerySource, so it applies to
                ' this table in the generated query.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property ValorSaldoCredorIRPJ_cspca() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorSaldoCredorIRPJ_cspca, _ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.ValorSaldoCredorIRPJ_cspca, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property ValorSaldoCredorCSLL_cspca() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorSaldoCredorCSLL_cspca, _ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.ValorSaldoCredorCSLL_cspca, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

        End Class

	End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Lazily creates one AggregateClause bound to this entity and returns it on every later
    ''' access.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Works like WhereClause but registers aggregate parameters. The cached properties add one per
    ''' column, while the tear-off adds a new one on each access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Private _NumCspc_cspca_W As AggregateParameter = Nothing
        Private _ValorSaldoCredorIRPJ_cspca_W As AggregateParameter = Nothing
        Private _ValorSaldoCredorCSLL_cspca_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

			Public ReadOnly Property NumCspc_cspca() As AggregateParameter
		    Get
				If _NumCspc_cspca_W Is Nothing Then
					_NumCspc_cspca_W = TearOff.NumCspc_cspca
				End If
				Return _NumCspc_cspca_W
		    End Get
		    End Property
		    
			Public ReadOnly Property ValorSaldoCredorIRPJ_cspca() As AggregateParameter
		    Get
				If _ValorSaldoCredorIRPJ_cspca_W Is Nothing Then
					_ValorSaldoCredorIRPJ_cspca_W = TearOff.ValorSaldoCredorIRPJ_cspca
				End If
				Return _ValorSaldoCredorIRPJ_cspca_W
		    End Get
		    End Property
		    
			Public ReadOnly Property ValorSaldoCredorCSLL_cspca() As AggregateParameter
		    Get
				If _ValorSaldoCredorCSLL_cspca_W Is Nothing Then
					_ValorSaldoCredorCSLL_cspca_W = TearOff.ValorSaldoCredorCSLL_cspca
				End If
				Return _ValorSaldoCredorCSLL_cspca_W
		    End Get
		    End Property

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregates together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _NumCspc_cspca_W = Nothing
            _ValorSaldoCredorIRPJ_cspca_W = Nothing
            _ValorSaldoCredorCSLL_cspca_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCspc_cspca() As AggregateParameter
            Get
                Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumCspc_cspca, _ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.NumCspc_cspca)
                ' Each access appends a new aggregate to the query, with no check for an existing
                ' one on the same column.
                Me._clause._entity.Query.AddAggregateParameter(aggregate)
                Return aggregate
            End Get
            End Property

            Public ReadOnly Property ValorSaldoCredorIRPJ_cspca() As AggregateParameter
            Get
                Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ValorSaldoCredorIRPJ_cspca, _ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.ValorSaldoCredorIRPJ_cspca)
                Me._clause._entity.Query.AddAggregateParameter(aggregate)
                Return aggregate
            End Get
            End Property

            Public ReadOnly Property ValorSaldoCredorCSLL_cspca() As AggregateParameter
            Get
                Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ValorSaldoCredorCSLL_cspca, _ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.ValorSaldoCredorCSLL_cspca)
                Me._clause._entity.Query.AddAggregateParameter(aggregate)
                Return aggregate
            End Get
            End Property

        End Class

	End Class

#End Region

#Region "Fields"	

	''' <summary>
	''' Plain holder of Field references, one per column, private to this entity.
	''' </summary>
	Private class MyFields
        Public Property NumCspc_cspca As UAUADODB.Field
        Public Property ValorSaldoCredorIRPJ_cspca As UAUADODB.Field
        Public Property ValorSaldoCredorCSLL_cspca As UAUADODB.Field
    End Class
#End Region	
	
#Region "SQL"
	
	''' <summary>
	''' Builds "INSERT INTO [table] (columns) VALUES (?,...)" from the same parameter collection
	''' that carries the values, so columns and placeholders line up by position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command		
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim cmdSQL1 As New System.Text.StringBuilder
		Dim cmdSQL2 As New System.Text.StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		Dim p As UAUADODB.Parameter
        ' The column list and the placeholders are built in one pass over the parameters. Their
        ' order is therefore the order set by CreateParameters.
        For Each p In cmd.Parameters
            cmdSQL1.Append("[")
            cmdSQL1.Append(p.Name.Replace("@", ""))
            cmdSQL1.Append("],")
			cmdSQL2.Append("?,")
			
        Next
        
        ' The trailing comma is cut with ToString(0, Length - 1). CreateParameters appends three
        ' parameters, so neither builder is empty. This gives
        ' "[NumCspc_cspca],[ValorSaldoCredorIRPJ_cspca],[ValorSaldoCredorCSLL_cspca]" and "?,?,?".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmdSQL1.ToString(0, cmdSQL1.Length - 1), cmdSQL2.ToString(0, cmdSQL2.Length - 1))
		Return cmd
		
	End Function
	
	''' <summary>
	''' The UPDATE text comes from the base GetSQLUpdate over the same three parameters used for the
	''' insert.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' DELETE by primary key. Only the key parameter is bound.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim sqlComando As New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim DeleteSQL As system.String
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    
        ' Only the key is appended, since the statement filters on NumCspc_cspca alone.
        cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.NumCspc_cspca)

		 


		' The parameter declaration text comes first and the DELETE is appended after it with &=,
		' so these two steps must stay in this order.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)  

		DeleteSQL = "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		cmd.CommandText &= DeleteSQL
		
		Return cmd

	End Function
	
	 ''' <summary>
	 ''' The order of these appends is the column order of the INSERT and of the placeholder
	 ''' bindings. Reordering them changes which value lands in which column.
	 ''' </summary>
	 Private Sub CreateParameters( cmd As UAUADODB.Command)
		
		
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.NumCspc_cspca)	
		
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.ValorSaldoCredorIRPJ_cspca)	
		
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.ValorSaldoCredorCSLL_cspca)	
		
	End Sub
#End Region	
	
	
	''' <summary>
	''' NumCspc_cspca is the only key column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumCspc_cspca"}
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward with MoveNext.
	''' </summary>
	Public Sub Item(Index As Int32)
		
		' At or past RowCount the cursor ends on the last row. With RowCount 0 any Index of zero
		' or more lands here, and the loop runs no steps after Rewind.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind
			' Runs RowCount - 1 steps. For example, RowCount 3 and Index 5 gives i = 0 and 1, so
			' two MoveNext calls leave the cursor on the third and last row.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext
			Next 
		ElseIf Index <= 0 Then
			' Index zero or below always gives the first row.
			MyBase.Rewind
        Else
            'indice real a partir de 0
            MyBase.Rewind
            ' Index steps. For example, Index 2 gives two MoveNext calls and lands on the third
            ' row.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext
            Next

		End If

	End Sub
#Region "Joins Automation"
	''' <summary>
	''' The proxy is registered with the query only on first access. Later accesses return the same
	''' list, so joins added through it stay attached to this entity's query.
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
	''' Wraps one JoinParameter and caches a JoinCondition per column. The conditions themselves
	''' live in the JoinParameter's JoinConditions collection, keyed by column name.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		
		Public Sub New( JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Created on first use and bound to the same JoinParameter as this clause.
		''' </summary>
		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
		
		Private _joinparameter As JoinParameter
		
		''' <summary>
		''' Adds a column of the joined table to the result set.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			 _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			 _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Clears the conditions on the JoinParameter and the cached fields together, so no cached
		''' property returns a condition that was removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumCspc_cspca_J = Nothing
			_ValorSaldoCredorIRPJ_cspca_J = Nothing
			_ValorSaldoCredorCSLL_cspca_J = Nothing
		End Sub
		''' <summary>
		''' Returns a condition for ColumnParameter, reusing an existing one with the same key. The
		''' operand applies only when a new condition is created. A reused condition keeps the
		''' operand it already has.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			Dim JoinC As JoinCondition
			Dim ColumnLeft as String
			' Without a source clause the bare column name is used. With one, the name is
			' qualified by that clause's alias, for example "[alias].[NumCspc_cspca]".
			if (FromJoinClause Is Nothing) then
				ColumnLeft = DirectCast(ColumnParameter, UAUADODB.Parameter).Name.Replace("@", "")
			else
				ColumnLeft = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & DirectCast(ColumnParameter, UAUADODB.Parameter).Name.Replace("@", "") & "]"
			end if
			' Because the lookup key includes the alias when there is one, the same column joined
			' from two aliases gives two separate conditions, while repeated calls for one key
			' give one.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnLeft) Then
				JoinC = DirectCast(Me._joinparameter.JoinConditions(ColumnLeft), Talledex.UAU.DAL.JoinCondition)
			Else

                ' A new condition starts with an empty value and the given operand.
                JoinC = New Talledex.UAU.DAL.JoinCondition(ColumnLeft, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(JoinC)
			End If
            Return JoinC
		End Function

        Private _NumCspc_cspca_J As JoinCondition = Nothing
        ''' <summary>
        ''' The first read fetches or creates the condition through TearOff. Later reads return the
        ''' cached object.
        ''' </summary>
        Public ReadOnly Property NumCspc_cspca() As JoinCondition
        Get
            If _NumCspc_cspca_J Is Nothing Then
                _NumCspc_cspca_J = TearOff.NumCspc_cspca
            End If
            Return _NumCspc_cspca_J
        End Get 
        End Property
		    
        Private _ValorSaldoCredorIRPJ_cspca_J As JoinCondition = Nothing
        Public ReadOnly Property ValorSaldoCredorIRPJ_cspca() As JoinCondition
        Get
            If _ValorSaldoCredorIRPJ_cspca_J Is Nothing Then
                _ValorSaldoCredorIRPJ_cspca_J = TearOff.ValorSaldoCredorIRPJ_cspca
            End If
            Return _ValorSaldoCredorIRPJ_cspca_J
        End Get 
        End Property
		    
        Private _ValorSaldoCredorCSLL_cspca_J As JoinCondition = Nothing
        Public ReadOnly Property ValorSaldoCredorCSLL_cspca() As JoinCondition
        Get
            If _ValorSaldoCredorCSLL_cspca_J Is Nothing Then
                _ValorSaldoCredorCSLL_cspca_J = TearOff.ValorSaldoCredorCSLL_cspca
            End If
            Return _ValorSaldoCredorCSLL_cspca_J
        End Get 
        End Property
		    

		''' <summary>
		''' Looks up conditions by the bare column name and creates a missing one with the Equal
		''' operand. Repeated access therefore reuses the condition instead of duplicating it.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

            Dim _clause As JoinParameter
			
			Public Sub New( clause As JoinParameter)
				Me._clause = clause
			End Sub
		

        Public ReadOnly Property NumCspc_cspca() As JoinCondition
        Get
            Dim Ret As JoinCondition
            If _clause.JoinConditions.ContainsKey(ColumnNames.NumCspc_cspca) Then
                Ret = _clause.JoinConditions(ColumnNames.NumCspc_cspca)
            Else

                ' A new condition also carries the table name as its last argument, unlike those
                ' created by AddJoinCondition, which pass Nothing there.
                Ret = New JoinCondition(ColumnNames.NumCspc_cspca, _ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.NumCspc_cspca, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroPresumido")
                _clause.AddJoinCondition(Ret)
            End If
            Return Ret
        End Get
        End Property
		    
        Public ReadOnly Property ValorSaldoCredorIRPJ_cspca() As JoinCondition
        Get
            Dim Ret As JoinCondition
            If _clause.JoinConditions.ContainsKey(ColumnNames.ValorSaldoCredorIRPJ_cspca) Then
                Ret = _clause.JoinConditions(ColumnNames.ValorSaldoCredorIRPJ_cspca)
            Else

                Ret = New JoinCondition(ColumnNames.ValorSaldoCredorIRPJ_cspca, _ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.ValorSaldoCredorIRPJ_cspca, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroPresumido")
                _clause.AddJoinCondition(Ret)
            End If
            Return Ret
        End Get
        End Property
		    
        Public ReadOnly Property ValorSaldoCredorCSLL_cspca() As JoinCondition
        Get
            Dim Ret As JoinCondition
            If _clause.JoinConditions.ContainsKey(ColumnNames.ValorSaldoCredorCSLL_cspca) Then
                Ret = _clause.JoinConditions(ColumnNames.ValorSaldoCredorCSLL_cspca)
            Else

                Ret = New JoinCondition(ColumnNames.ValorSaldoCredorCSLL_cspca, _ConfigSPEDPisCofinsApuracaoLucroPresumido.Parameters.ValorSaldoCredorCSLL_cspca, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroPresumido")
                _clause.AddJoinCondition(Ret)
            End If
            Return Ret
        End Get
        End Property
		    
		End Class

	End Class

	''' <summary>
	''' The list of joins registered on this entity's query through the Joins property.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not registered, so callers must check before use. A
		''' new JoinClause is built on every call, so its cached fields do not persist between
		''' calls. The underlying conditions do persist, because lookups reuse them by key.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If
				Return clause
			End Get
		End Property

	End Class

	
#End Region

#Region "Validate Datas"
	
	''' <summary>
	''' Validata before save data
	''' </summary>
	''' <param name="objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo">Instance for ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo</param>
	''' <remarks></remarks>
	Private Sub ValidaDados(ByVal objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo As ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)

        ' ValidaDados is called by AddNew, Insert and Alter before they touch rows or call the
        ' base, and any exception from the check propagates unchanged through the bare Throw.
        Try


            'Não permitir NULOS
            Me.ValidaDadosNotNull(objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)
		

        Catch ex As System.Exception

            Throw
        End Try
	End Sub
	
	''' <summary>
	''' Validata before delete data
	''' </summary>
    ''' <param name="NumCspc_cspca">Key field to delete a specific ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo</param>
	''' <remarks></remarks>
	Private Sub ValidaDELETE(ByVal NumCspc_cspca As Integer)


	End Sub
	
	
	''' <summary>
	''' Validates required fields from a ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo
	''' </summary>
	''' <param name="objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo">Instance for ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo</param>
	''' <remarks></remarks>
    Private Sub ValidaDadosNotNull(ByVal objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo As ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)

        Dim txtErro As String = ""

        Try
            If txtErro <> "" Then
                Throw New ExceptionValoresInvalidos("", txtErro)
            End If

        Catch ex As System.Exception
            Throw
        End Try

    End Sub
#End Region	

#Region "Insert"

	''' <summary>
	''' Insert a ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo, reusing the row with the same key when it is already loaded.
	''' </summary>
	''' <remarks></remarks>
	Public Overloads Sub AddNew(ByVal objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo As ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)
		
		' Validation runs first, so a failure leaves the loaded rows untouched.
		Try
			Me.ValidaDados(objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)
			' When rows are loaded, the key is looked up first. A new row is added only when no
			' loaded row has the key. Otherwise the matching row becomes current and is
			' overwritten in place, which keeps the loaded rows free of duplicate keys.
			If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)           ' Set pointer on current Item 
				If Me.DefaultView.EOF Then  ' If the Current is Empty
					MyBase.AddNew()
				End If 
			Else ' If Empty 
				MyBase.AddNew()
			End If
			' All three columns are assigned directly from the Info object, whether the row was
			' just added or found.
			Me.NumCspc_cspca = objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo.NumCspc_cspca
			Me.ValorSaldoCredorIRPJ_cspca = objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo.ValorSaldoCredorIRPJ_cspca
			Me.ValorSaldoCredorCSLL_cspca = objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo.ValorSaldoCredorCSLL_cspca
		
		Catch ex As System.Exception
            Throw
		End Try
		
	End Sub


    ''' <summary>
    ''' Insert a ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub Insert(ByVal objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo As ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)
		
		Try
            ' Validation runs before the base insert, so an Info object that fails it never
            ' reaches the database call.
            ValidaDados(objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)
            MyBase.Insert(objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)
		
		Catch ex As System.Exception
            Throw
		End Try
	End Sub

#End Region

#Region "Update"

	''' <summary>
	''' Alter the current ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo instance.
	''' </summary>
	''' <param name="objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo">ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo instance.</param>
    ''' <remarks></remarks>
	Public Overloads Sub Alter(ByVal objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo As ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)

        Try
            ' Validation runs before the base update, as in Insert.
            ValidaDados(objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)
            MyBase.Alter(objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)
        Catch ex As System.Exception
            Throw
		End Try
	End Sub
	
#End Region

#Region "Delete"

	''' <summary>
	''' Deletes the ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo with the given key. 
	''' </summary>
    ''' <param name="NumCspc_cspca">Primary Key Value to Delete</param>
	''' <remarks></remarks>
	Public Overloads Sub Delete(ByVal NumCspc_cspca As Integer)
	
		' Builds an Info object holding only the key and passes it to the other overload, which
		' validates again and deletes by that key.
		Try
			ValidaDELETE(NumCspc_cspca)
			Dim objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo As ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo = New ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo
			objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo.NumCspc_cspca = NumCspc_cspca
			Me.Delete(objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)
		Catch ex As System.Exception
            Throw
		End Try
	End Sub

    ''' <summary>
    ''' Deletes the ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo of the current instance. 
    ''' </summary>
    ''' <param name="objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo"></param>
	''' <remarks></remarks>
	Public Overloads Sub Delete(ByVal objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo As ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)

        Dim objCon As New ConfigSPEDPisCofinsApuracaoLucroPresumido
		Try
            Me.ValidaDELETE(objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo.NumCspc_cspca)

			' The base call removes the database row. The block below also drops the matching row
			' from the rows held in memory, so they stay in step with the table.
			MyBase.Delete(objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo)
			' With no rows loaded there is nothing to remove locally.
			If Me.RowCount <> 0 Then
				' The current position and filter are saved first and restored afterwards, so the
				' caller's cursor is left where it was.
				MyBase.ArmazenarPosicaoEFiltro
                Dim key As ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo = New ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo
                key.NumCspc_cspca = objConfigSPEDPisCofinsApuracaoLucroPresumidoInfo.NumCspc_cspca
				' Only the key is copied into the lookup object, so the match is made on
				' NumCspc_cspca alone.
				Me.FindByPrimaryKey(key)
				' If the key is not among the loaded rows, nothing is removed locally and only the
				' restore runs.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro
			End If

		Catch ex As system.Exception
            Throw
		End Try

	End Sub
#End Region


#Region "Get Data"
	''' <summary>
	''' Recupera o registro corrente de ConfigSPEDPisCofinsApuracaoLucroPresumido em um ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo
	''' </summary>
	''' <returns>Instancia do ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo com as informações encontradas.</returns>
	''' <remarks></remarks>
    Public Function GetInfoData() As ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo

        ' When the cursor is on no row, the returned object is new and none of its properties are
        ' set from the entity.
        Dim info As ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo = New ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo()
        ' Both EOF and BOF are checked, so an empty or exhausted view never reaches the typed
        ' getters here.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            info.NumCspc_cspca = Me.NumCspc_cspca
            info.ValorSaldoCredorIRPJ_cspca = Me.ValorSaldoCredorIRPJ_cspca
            info.ValorSaldoCredorCSLL_cspca = Me.ValorSaldoCredorCSLL_cspca
        End If
        Return info

    End Function
#End Region

End Class
