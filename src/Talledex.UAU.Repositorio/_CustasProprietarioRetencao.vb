' Maps the CustasProprietarioRetencao table, named in QuerySource, as an entity with nine columns,
' all of which GetPrimaryKeyFields lists as the key. The nested Where, Aggregate and Join clause
' classes let callers build a dynamic query. Each column property on a tear-off creates a
' parameter, or for joins looks one up, and registers it with the entity's Query. The clause
' caches the first parameter per column until a reset clears both the cache and the Query. The
' insert, update and delete builders take their ADO parameters from the shared Parameters class,
' whose names with "@" removed double as column names. MyFields holds the per-column Field slots
' that the typed accessors pass to GetField.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _CustasProprietarioRetencao
	Inherits SqlClientEntity

		''' <summary>
		''' One instance per entity, with every slot Nothing at construction. The typed accessors
		''' hand each slot together with its column name to GetField, so both must describe the same
		''' column.
		''' </summary>
		Private fields As MyFields = New MyFields()

		Public Sub New() 
			' Every statement built here uses this name: the INSERT and DELETE texts, LoadAll and
			' the primary-key SELECT. It is also the source name under which where parameters are
			' registered.
			Me.QuerySource = "CustasProprietarioRetencao"
		End Sub

		''' <summary>
		''' Only delegates to the base class. The facade adds an overload taking an Info object that
		''' also decides whether a new row is needed.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

	#Region "Where Clause"
    ''' <summary>
    ''' Holds at most one cached WhereParameter per column between resets. Reading Where.ObraCrp_cpr
    ''' twice returns the same object and registers the condition with the Query only once.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off is created on first access and kept for the clause's lifetime. Its own
		''' properties are not cached, so callers normally go through the cached properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
    ''' <summary>
    ''' Each property read builds a new equality WhereParameter and adds it to the owning entity's
    ''' Query at once. Reading the same property twice therefore registers two conditions on that
    ''' column. The outer WhereClause properties guard against this by caching.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
        Public ReadOnly Property EmpresaCpd_cpr() As WhereParameter
            Get
                ' The column name comes from ColumnNames and the typed ADO parameter from
                ' Parameters. The operand is fixed to Equal here.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaCpd_cpr, Parameters.EmpresaCpd_cpr, WhereParameter.Operand.Equal)
                ' Registration happens during the getter, under the entity's QuerySource name. The
                ' caller receives a condition that is already part of the query.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ProdCpd_cpr() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdCpd_cpr, Parameters.ProdCpd_cpr, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumPerCpd_cpr() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPerCpd_cpr, Parameters.NumPerCpd_cpr, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodPesCpd_cpr() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesCpd_cpr, Parameters.CodPesCpd_cpr, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumCpd_cpr() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCpd_cpr, Parameters.NumCpd_cpr, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EmpresaCrp_cpr() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaCrp_cpr, Parameters.EmpresaCrp_cpr, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ObraCrp_cpr() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraCrp_cpr, Parameters.ObraCrp_cpr, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumVendCrp_cpr() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVendCrp_cpr, Parameters.NumVendCrp_cpr, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumParcCrp_cpr() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcCrp_cpr, Parameters.NumParcCrp_cpr, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


			''' <summary>
			''' Back-reference used to reach the enclosing clause's private _entity. This is
			''' possible because the tear-off is nested inside WhereClause.
			''' </summary>
			Private _clause as WhereClause
		End Class
	
		Public ReadOnly Property EmpresaCpd_cpr() As WhereParameter 
			Get
				' On the first read this delegates to the tear-off, which registers the condition.
				' Later reads return the cached parameter without touching the Query, until
				' WhereClauseReset sets the slot back to Nothing.
				If _EmpresaCpd_cpr_W Is Nothing Then
					_EmpresaCpd_cpr_W = TearOff.EmpresaCpd_cpr
				End If
				Return _EmpresaCpd_cpr_W
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cpr() As WhereParameter 
			Get
				If _ProdCpd_cpr_W Is Nothing Then
					_ProdCpd_cpr_W = TearOff.ProdCpd_cpr
				End If
				Return _ProdCpd_cpr_W
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cpr() As WhereParameter 
			Get
				If _NumPerCpd_cpr_W Is Nothing Then
					_NumPerCpd_cpr_W = TearOff.NumPerCpd_cpr
				End If
				Return _NumPerCpd_cpr_W
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cpr() As WhereParameter 
			Get
				If _CodPesCpd_cpr_W Is Nothing Then
					_CodPesCpd_cpr_W = TearOff.CodPesCpd_cpr
				End If
				Return _CodPesCpd_cpr_W
			End Get
		End Property

		Public ReadOnly Property NumCpd_cpr() As WhereParameter 
			Get
				If _NumCpd_cpr_W Is Nothing Then
					_NumCpd_cpr_W = TearOff.NumCpd_cpr
				End If
				Return _NumCpd_cpr_W
			End Get
		End Property

		Public ReadOnly Property EmpresaCrp_cpr() As WhereParameter 
			Get
				If _EmpresaCrp_cpr_W Is Nothing Then
					_EmpresaCrp_cpr_W = TearOff.EmpresaCrp_cpr
				End If
				Return _EmpresaCrp_cpr_W
			End Get
		End Property

		Public ReadOnly Property ObraCrp_cpr() As WhereParameter 
			Get
				If _ObraCrp_cpr_W Is Nothing Then
					_ObraCrp_cpr_W = TearOff.ObraCrp_cpr
				End If
				Return _ObraCrp_cpr_W
			End Get
		End Property

		Public ReadOnly Property NumVendCrp_cpr() As WhereParameter 
			Get
				If _NumVendCrp_cpr_W Is Nothing Then
					_NumVendCrp_cpr_W = TearOff.NumVendCrp_cpr
				End If
				Return _NumVendCrp_cpr_W
			End Get
		End Property

		Public ReadOnly Property NumParcCrp_cpr() As WhereParameter 
			Get
				If _NumParcCrp_cpr_W Is Nothing Then
					_NumParcCrp_cpr_W = TearOff.NumParcCrp_cpr
				End If
				Return _NumParcCrp_cpr_W
			End Get
		End Property

		''' <summary>
		''' Cache slots, one per column. Nothing means the column's condition has not been requested
		''' since construction or the last reset.
		''' </summary>
		Private _EmpresaCpd_cpr_W As WhereParameter = Nothing
		Private _ProdCpd_cpr_W As WhereParameter = Nothing
		Private _NumPerCpd_cpr_W As WhereParameter = Nothing
		Private _CodPesCpd_cpr_W As WhereParameter = Nothing
		Private _NumCpd_cpr_W As WhereParameter = Nothing
		Private _EmpresaCrp_cpr_W As WhereParameter = Nothing
		Private _ObraCrp_cpr_W As WhereParameter = Nothing
		Private _NumVendCrp_cpr_W As WhereParameter = Nothing
		Private _NumParcCrp_cpr_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the Query's where parameters together. Clearing only the
		''' cache would leave old conditions in the query that no property tracks. Flushing only the
		''' Query would let a cached property return a parameter the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_EmpresaCpd_cpr_W = Nothing
		_ProdCpd_cpr_W = Nothing
		_NumPerCpd_cpr_W = Nothing
		_CodPesCpd_cpr_W = Nothing
		_NumCpd_cpr_W = Nothing
		_EmpresaCrp_cpr_W = Nothing
		_ObraCrp_cpr_W = Nothing
		_NumVendCrp_cpr_W = Nothing
		_NumParcCrp_cpr_W = Nothing
				' Only where parameters are flushed; aggregate parameters and joins on the same
				' Query are left as they are.
				Me._entity.Query.FlushWhereParameters()

		End Sub


		''' <summary>
		''' The entity whose Query receives the conditions. It is set once in the constructor and
		''' read by the tear-off through its back-reference.
		''' </summary>
		Private _entity As BusinessEntity
		End Class
	
	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Created lazily, with one WhereClause per entity, so its cache lives as long as the entity or
	''' until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
		
	#End Region	
	
	#Region "Aggregate Clause"
    ''' <summary>
    ''' Same structure as WhereClause, but for aggregate parameters. They are registered through
    ''' AddAggregateParameter without a source name, and cleared by AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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

		Private _tearOff As TearOffAggregateParameter
    ''' <summary>
    ''' Each read builds a new AggregateParameter and adds it to the Query immediately, so two reads
    ''' of one property add two aggregates.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property EmpresaCpd_cpr() As AggregateParameter
			Get
				' Aggregate parameters take only the column name and the typed ADO parameter, with
				' no operand; the local named where holds an aggregate, not a condition.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaCpd_cpr, Parameters.EmpresaCpd_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdCpd_cpr, Parameters.ProdCpd_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPerCpd_cpr, Parameters.NumPerCpd_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesCpd_cpr, Parameters.CodPesCpd_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property

		Public ReadOnly Property NumCpd_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCpd_cpr, Parameters.NumCpd_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property

		Public ReadOnly Property EmpresaCrp_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaCrp_cpr, Parameters.EmpresaCrp_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property

		Public ReadOnly Property ObraCrp_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraCrp_cpr, Parameters.ObraCrp_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property

		Public ReadOnly Property NumVendCrp_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVendCrp_cpr, Parameters.NumVendCrp_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property

		Public ReadOnly Property NumParcCrp_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcCrp_cpr, Parameters.NumParcCrp_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where			
			End Get
		End Property


			''' <summary>
			''' Back-reference through which the tear-off reaches the clause's private _entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class
	
		Public ReadOnly Property EmpresaCpd_cpr() As AggregateParameter 
			Get
				' The first read registers the aggregate through the tear-off; later reads reuse
				' the cached object.
				If _EmpresaCpd_cpr_W Is Nothing Then
					_EmpresaCpd_cpr_W = TearOff.EmpresaCpd_cpr
				End If
				Return _EmpresaCpd_cpr_W
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cpr() As AggregateParameter 
			Get
				If _ProdCpd_cpr_W Is Nothing Then
					_ProdCpd_cpr_W = TearOff.ProdCpd_cpr
				End If
				Return _ProdCpd_cpr_W
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cpr() As AggregateParameter 
			Get
				If _NumPerCpd_cpr_W Is Nothing Then
					_NumPerCpd_cpr_W = TearOff.NumPerCpd_cpr
				End If
				Return _NumPerCpd_cpr_W
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cpr() As AggregateParameter 
			Get
				If _CodPesCpd_cpr_W Is Nothing Then
					_CodPesCpd_cpr_W = TearOff.CodPesCpd_cpr
				End If
				Return _CodPesCpd_cpr_W
			End Get
		End Property

		Public ReadOnly Property NumCpd_cpr() As AggregateParameter 
			Get
				If _NumCpd_cpr_W Is Nothing Then
					_NumCpd_cpr_W = TearOff.NumCpd_cpr
				End If
				Return _NumCpd_cpr_W
			End Get
		End Property

		Public ReadOnly Property EmpresaCrp_cpr() As AggregateParameter 
			Get
				If _EmpresaCrp_cpr_W Is Nothing Then
					_EmpresaCrp_cpr_W = TearOff.EmpresaCrp_cpr
				End If
				Return _EmpresaCrp_cpr_W
			End Get
		End Property

		Public ReadOnly Property ObraCrp_cpr() As AggregateParameter 
			Get
				If _ObraCrp_cpr_W Is Nothing Then
					_ObraCrp_cpr_W = TearOff.ObraCrp_cpr
				End If
				Return _ObraCrp_cpr_W
			End Get
		End Property

		Public ReadOnly Property NumVendCrp_cpr() As AggregateParameter 
			Get
				If _NumVendCrp_cpr_W Is Nothing Then
					_NumVendCrp_cpr_W = TearOff.NumVendCrp_cpr
				End If
				Return _NumVendCrp_cpr_W
			End Get
		End Property

		Public ReadOnly Property NumParcCrp_cpr() As AggregateParameter 
			Get
				If _NumParcCrp_cpr_W Is Nothing Then
					_NumParcCrp_cpr_W = TearOff.NumParcCrp_cpr
				End If
				Return _NumParcCrp_cpr_W
			End Get
		End Property

		Private _EmpresaCpd_cpr_W As AggregateParameter = Nothing
		Private _ProdCpd_cpr_W As AggregateParameter = Nothing
		Private _NumPerCpd_cpr_W As AggregateParameter = Nothing
		Private _CodPesCpd_cpr_W As AggregateParameter = Nothing
		Private _NumCpd_cpr_W As AggregateParameter = Nothing
		Private _EmpresaCrp_cpr_W As AggregateParameter = Nothing
		Private _ObraCrp_cpr_W As AggregateParameter = Nothing
		Private _NumVendCrp_cpr_W As AggregateParameter = Nothing
		Private _NumParcCrp_cpr_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cache slots and flushes only the Query's aggregate parameters, leaving where
		''' conditions intact.
		''' </summary>
		Public Sub AggregateClauseReset()

		_EmpresaCpd_cpr_W = Nothing
		_ProdCpd_cpr_W = Nothing
		_NumPerCpd_cpr_W = Nothing
		_CodPesCpd_cpr_W = Nothing
		_NumCpd_cpr_W = Nothing
		_EmpresaCrp_cpr_W = Nothing
		_ObraCrp_cpr_W = Nothing
		_NumVendCrp_cpr_W = Nothing
		_NumParcCrp_cpr_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub


		Private _entity As BusinessEntity
		End Class
	
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Lazily created with one AggregateClause per entity, mirroring Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
		
	#End Region	

 	
	#Region "ISqlEditable Insert, Update, Delete Command Text"
	
	''' <summary>
	''' Builds a positional INSERT. The column list and the "?" placeholders come from the same
	''' parameter list, so they line up one to one. With the nine parameters the text becomes INSERT
	''' INTO [CustasProprietarioRetencao] ([EmpresaCpd_cpr],[ProdCpd_cpr],...,[NumParcCrp_cpr])
	''' VALUES (?,?,?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd as Command = new CommandClass()
		Dim colString as New System.Text.StringBuilder()
		Dim valueString as New System.Text.StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters appends the parameters in table order. That single order fixes both the
		' column list and which "?" each value binds to.
		CreateParameters(cmd)
		
			For each p as Parameter in cmd.Parameters
				colString.Append("[")
				' The column name is the parameter name with "@" removed, so "@ObraCrp_cpr"
				' becomes ObraCrp_cpr. Parameter names must therefore match the table's column
				' names exactly.
				colString.Append(p.Name.Replace("@",""))
				colString.Append("],")	
				' Each "?" is a positional marker: values bind by their place in cmd.Parameters,
				' not by name.
				valueString.Append("?,")
			Next
		
		' ToString(0, Length - 1) drops the trailing comma from both lists. This needs at least
		' one parameter, since with an empty list Length - 1 is -1 and ToString throws.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource , colString.ToString(0, colString.Length - 1) , valueString.ToString(0, valueString.Length - 1))
		
		Return cmd		
	
	End Function
	
	''' <summary>
	''' Uses the same nine parameters as the insert. The UPDATE text itself comes from the base
	''' GetSQLUpdate, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd as Command = new CommandClass()
    		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		
    		' The parameters must already be appended here, because GetSQLUpdate builds its text
    		' from cmd.Parameters.
    		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)		
		
		Return cmd				
	
	End Function
	
	''' <summary>
	''' Appends the nine key parameters, then builds one batch. The batch starts with the
	''' declaration text that CriaDeclaracaoParametros makes from the command's parameters. The
	''' DELETE follows, and its WHERE text comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
			Dim pk As New System.Text.StringBuilder()
		Dim cmd as Command = new CommandClass()
  		   		cmd.CommandType = CommandTypeEnum.adCmdText
		' Same order as CreateParameters, written out again here rather than calling it.
		cmd.Parameters.Append(Parameters.EmpresaCpd_cpr)
		cmd.Parameters.Append(Parameters.ProdCpd_cpr)
		cmd.Parameters.Append(Parameters.NumPerCpd_cpr)
		cmd.Parameters.Append(Parameters.CodPesCpd_cpr)
		cmd.Parameters.Append(Parameters.NumCpd_cpr)
		cmd.Parameters.Append(Parameters.EmpresaCrp_cpr)
		cmd.Parameters.Append(Parameters.ObraCrp_cpr)
		cmd.Parameters.Append(Parameters.NumVendCrp_cpr)
		cmd.Parameters.Append(Parameters.NumParcCrp_cpr)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
   		' "+=" keeps the declarations ahead of the DELETE in a single command text.
   		cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()


		Return cmd
	End Function
	
	''' <summary>
	''' Appends one parameter per column in table order; GetInsertCommand's column list depends on
	''' this order. Each Parameters getter calls the factory again, so every command gets the
	''' parameters returned by those fresh calls.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.EmpresaCpd_cpr)
		cmd.Parameters.Append(Parameters.ProdCpd_cpr)
		cmd.Parameters.Append(Parameters.NumPerCpd_cpr)
		cmd.Parameters.Append(Parameters.CodPesCpd_cpr)
		cmd.Parameters.Append(Parameters.NumCpd_cpr)
		cmd.Parameters.Append(Parameters.EmpresaCrp_cpr)
		cmd.Parameters.Append(Parameters.ObraCrp_cpr)
		cmd.Parameters.Append(Parameters.NumVendCrp_cpr)
		cmd.Parameters.Append(Parameters.NumParcCrp_cpr)

	End Sub

	#End Region	
	
	#Region "ISqlEditable Persistence Impl"

	
	''' <summary>
	''' All nine columns form the key, listed alphabetically rather than in table order. This is
	''' also the argument order of LoadByPrimaryKey and of both Delete overloads.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodPesCpd_cpr", "EmpresaCpd_cpr", "EmpresaCrp_cpr", "NumCpd_cpr", "NumParcCrp_cpr", "NumPerCpd_cpr", "NumVendCrp_cpr", "ObraCrp_cpr", "ProdCpd_cpr"}
	End Function
	
	#End Region	
		
	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward, clamping
	''' out-of-range indexes. With RowCount 0 and Index 0 the first branch runs: Rewind, then a loop
	''' from 0 to -2 that runs zero times.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' An index at or past RowCount calls MoveNext RowCount - 1 times from the first row, to
		' the last row.
		If  Index >= Me.RowCount Then
			Me.Rewind
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext
			Next
	
		ElseIf Index <= 0 Then
			' Zero and negative indexes both land on the first row.
			Me.Rewind
	
		Else
			Me.Rewind
			' With RowCount 5 and Index 3 the loop runs for i = 0 to 2, so three MoveNext calls go
			' from row 0 to row 3.
			For i As Integer = 0 To Index - 1
				Me.MoveNext
			Next
		End If
	
	End Sub

    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins list. Conditions live in its JoinConditions
    ''' dictionary keyed by column text, so asking again for the same key returns the existing
    ''' condition instead of adding a second one. The _J slots cache per wrapper object only.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        ''' <summary>
        ''' Created on first access and handed the wrapped JoinParameter, not this clause.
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
        ''' Columns of the joined table to return are kept on the wrapped JoinParameter, so any
        ''' wrapper for the same alias sees them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable( ColumnName )
        End Sub


        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable() 
        End Sub


        ''' <summary>
        ''' Empties JoinConditions and the cached slots together. Otherwise a cached property could
        ''' still return a condition that was removed from the parameter. It is Protected, so only
        ''' subclasses can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear() 
            _EmpresaCpd_cpr_J = Nothing
            _ProdCpd_cpr_J = Nothing
            _NumPerCpd_cpr_J = Nothing
            _CodPesCpd_cpr_J = Nothing
            _NumCpd_cpr_J = Nothing
            _EmpresaCrp_cpr_J = Nothing
            _ObraCrp_cpr_J = Nothing
            _NumVendCrp_cpr_J = Nothing
            _NumParcCrp_cpr_J = Nothing
        End Sub

        ''' <summary>
        ''' The key is ColumnParameter's name without "@". It is bare, as in ObraCrp_cpr, when
        ''' FromJoinClause is Nothing. Otherwise it is qualified with the other clause's alias:
        ''' alias P gives [P].[ObraCrp_cpr].
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As  JoinCondition
            Dim ToColumn As String
            dim ToJoinCondition As JoinCondition
            If FromJoinClause Is Nothing Then
                ToColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ToColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") +"]"
            End If

            ' Looking up before adding keeps one condition per key. A second call with a different
            ' Operand returns the first condition unchanged.
            If  _joinparameter.JoinConditions.ContainsKey(ToColumn) Then
                ToJoinCondition = _joinparameter.JoinConditions(ToColumn)
            Else
                ' Unlike the tear-off properties, this passes Nothing as the last constructor
                ' argument instead of the table name.
                ToJoinCondition = New JoinCondition(ToColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(ToJoinCondition)
            End If

            Return ToJoinCondition
        End Function

		
		Public ReadOnly Property EmpresaCpd_cpr() As JoinCondition 
			Get
				' The first read fetches or creates the condition through the tear-off; later
				' reads reuse the cached reference until ClearJoinConditions.
				If _EmpresaCpd_cpr_J Is Nothing Then
					_EmpresaCpd_cpr_J = TearOff.EmpresaCpd_cpr
				End If
				Return _EmpresaCpd_cpr_J
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cpr() As JoinCondition 
			Get
				If _ProdCpd_cpr_J Is Nothing Then
					_ProdCpd_cpr_J = TearOff.ProdCpd_cpr
				End If
				Return _ProdCpd_cpr_J
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cpr() As JoinCondition 
			Get
				If _NumPerCpd_cpr_J Is Nothing Then
					_NumPerCpd_cpr_J = TearOff.NumPerCpd_cpr
				End If
				Return _NumPerCpd_cpr_J
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cpr() As JoinCondition 
			Get
				If _CodPesCpd_cpr_J Is Nothing Then
					_CodPesCpd_cpr_J = TearOff.CodPesCpd_cpr
				End If
				Return _CodPesCpd_cpr_J
			End Get
		End Property

		Public ReadOnly Property NumCpd_cpr() As JoinCondition 
			Get
				If _NumCpd_cpr_J Is Nothing Then
					_NumCpd_cpr_J = TearOff.NumCpd_cpr
				End If
				Return _NumCpd_cpr_J
			End Get
		End Property

		Public ReadOnly Property EmpresaCrp_cpr() As JoinCondition 
			Get
				If _EmpresaCrp_cpr_J Is Nothing Then
					_EmpresaCrp_cpr_J = TearOff.EmpresaCrp_cpr
				End If
				Return _EmpresaCrp_cpr_J
			End Get
		End Property

		Public ReadOnly Property ObraCrp_cpr() As JoinCondition 
			Get
				If _ObraCrp_cpr_J Is Nothing Then
					_ObraCrp_cpr_J = TearOff.ObraCrp_cpr
				End If
				Return _ObraCrp_cpr_J
			End Get
		End Property

		Public ReadOnly Property NumVendCrp_cpr() As JoinCondition 
			Get
				If _NumVendCrp_cpr_J Is Nothing Then
					_NumVendCrp_cpr_J = TearOff.NumVendCrp_cpr
				End If
				Return _NumVendCrp_cpr_J
			End Get
		End Property

		Public ReadOnly Property NumParcCrp_cpr() As JoinCondition 
			Get
				If _NumParcCrp_cpr_J Is Nothing Then
					_NumParcCrp_cpr_J = TearOff.NumParcCrp_cpr
				End If				
				Return _NumParcCrp_cpr_J
			End Get
		End Property
	''' <summary>
	''' Cache slots for this wrapper only. A new JoinClause over the same JoinParameter starts empty
	''' but still finds the shared conditions through the tear-off lookup.
	''' </summary>
	Private _EmpresaCpd_cpr_J As JoinCondition = Nothing
	Private _ProdCpd_cpr_J As JoinCondition = Nothing
	Private _NumPerCpd_cpr_J As JoinCondition = Nothing
	Private _CodPesCpd_cpr_J As JoinCondition = Nothing
	Private _NumCpd_cpr_J As JoinCondition = Nothing
	Private _EmpresaCrp_cpr_J As JoinCondition = Nothing
	Private _ObraCrp_cpr_J As JoinCondition = Nothing
	Private _NumVendCrp_cpr_J As JoinCondition = Nothing
	Private _NumParcCrp_cpr_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped entry from the joins list. All changes go here, so several JoinClause
        ''' objects for one alias share conditions and result columns.
        ''' </summary>
        Dim _joinparameter As JoinParameter
		
		Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property looks up JoinConditions by the bare column name and adds a new Equal
        ''' condition, tagged with the table name, only when none exists. Unlike the where and
        ''' aggregate tear-offs, repeated reads here do not add duplicates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
		Public ReadOnly Property EmpresaCpd_cpr() As JoinCondition
			Get
				' The bare column name is also the key AddJoinCondition uses when FromJoinClause
				' is Nothing. For that case both paths share one entry per column.
				If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaCpd_cpr) then
					Return _clause.JoinConditions(ColumnNames.EmpresaCpd_cpr)
				Else
					Dim jt As New JoinCondition(ColumnNames.EmpresaCpd_cpr, Parameters.EmpresaCpd_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioRetencao")
					_clause.AddJoinCondition(jt)
					Return jt
				End If
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cpr() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.ProdCpd_cpr) then
					Return _clause.JoinConditions(ColumnNames.ProdCpd_cpr)
				Else
					Dim jt As New JoinCondition(ColumnNames.ProdCpd_cpr, Parameters.ProdCpd_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioRetencao")
					_clause.AddJoinCondition(jt)
					Return jt
				End If
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cpr() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumPerCpd_cpr) then
					Return _clause.JoinConditions(ColumnNames.NumPerCpd_cpr)
				Else
					Dim jt As New JoinCondition(ColumnNames.NumPerCpd_cpr, Parameters.NumPerCpd_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioRetencao")
					_clause.AddJoinCondition(jt)
					Return jt
				End If
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cpr() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesCpd_cpr) then
					Return _clause.JoinConditions(ColumnNames.CodPesCpd_cpr)
				Else
					Dim jt As New JoinCondition(ColumnNames.CodPesCpd_cpr, Parameters.CodPesCpd_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioRetencao")
					_clause.AddJoinCondition(jt)
					Return jt
				End If
			End Get
		End Property

		Public ReadOnly Property NumCpd_cpr() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumCpd_cpr) then
					Return _clause.JoinConditions(ColumnNames.NumCpd_cpr)
				Else
					Dim jt As New JoinCondition(ColumnNames.NumCpd_cpr, Parameters.NumCpd_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioRetencao")
					_clause.AddJoinCondition(jt)
					Return jt
				End If
			End Get
		End Property

		Public ReadOnly Property EmpresaCrp_cpr() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaCrp_cpr) then
					Return _clause.JoinConditions(ColumnNames.EmpresaCrp_cpr)
				Else
					Dim jt As New JoinCondition(ColumnNames.EmpresaCrp_cpr, Parameters.EmpresaCrp_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioRetencao")
					_clause.AddJoinCondition(jt)
					Return jt
				End If
			End Get
		End Property

		Public ReadOnly Property ObraCrp_cpr() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.ObraCrp_cpr) then
					Return _clause.JoinConditions(ColumnNames.ObraCrp_cpr)
				Else
					Dim jt As New JoinCondition(ColumnNames.ObraCrp_cpr, Parameters.ObraCrp_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioRetencao")
					_clause.AddJoinCondition(jt)
					Return jt
				End If
			End Get
		End Property

		Public ReadOnly Property NumVendCrp_cpr() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumVendCrp_cpr) then
					Return _clause.JoinConditions(ColumnNames.NumVendCrp_cpr)
				Else
					Dim jt As New JoinCondition(ColumnNames.NumVendCrp_cpr, Parameters.NumVendCrp_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioRetencao")
					_clause.AddJoinCondition(jt)
					Return jt
				End If
			End Get
		End Property

		Public ReadOnly Property NumParcCrp_cpr() As JoinCondition
			Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcCrp_cpr) Then
                    Return _clause.JoinConditions(ColumnNames.NumParcCrp_cpr)
                Else
                    Dim jt As New JoinCondition(ColumnNames.NumParcCrp_cpr, Parameters.NumParcCrp_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioRetencao")
                    _clause.AddJoinCondition(jt)
                    Return jt
                End If
			End Get
		End Property
			Private _clause as JoinParameter
		End Class
	End Class


#Region "Parameters"
''' <summary>
''' Factory properties: each read calls CriaADODBAParameter again with the "@" name, SQL type and
''' size. The two Empresa columns are SmallInt, matching their Short accessors. ObraCrp_cpr is
''' VarChar 5 and the rest are Int.
''' </summary>
<ComVisible(False)> Public Class Parameters 
	
	Public Shared ReadOnly Property EmpresaCpd_cpr As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@EmpresaCpd_cpr", System.Data.SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property ProdCpd_cpr As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@ProdCpd_cpr", System.Data.SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumPerCpd_cpr As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumPerCpd_cpr", System.Data.SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property CodPesCpd_cpr As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CodPesCpd_cpr", System.Data.SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumCpd_cpr As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumCpd_cpr", System.Data.SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property EmpresaCrp_cpr As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@EmpresaCrp_cpr", System.Data.SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property ObraCrp_cpr As UAUADODB.Parameter
		Get
			' The only sized parameter; the others pass 0 as their size.
			Return UAUADODBUtil.CriaADODBAParameter("@ObraCrp_cpr", System.Data.SqlDbType.VarChar, 5)
		End Get
	End Property

	Public Shared ReadOnly Property NumVendCrp_cpr As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumVendCrp_cpr", System.Data.SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumParcCrp_cpr As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumParcCrp_cpr", System.Data.SqlDbType.Int, 0)
		End Get
	End Property


End Class
#End Region	

	''' <summary>
	''' Plain holder with one Field slot per column and no logic in its setters. Each slot is
	''' Nothing until something assigns it.
	''' </summary>
	Private Class MyFields

		Private _EmpresaCpd_cpr As Field
		Private _ProdCpd_cpr As Field
		Private _NumPerCpd_cpr As Field
		Private _CodPesCpd_cpr As Field
		Private _NumCpd_cpr As Field
		Private _EmpresaCrp_cpr As Field
		Private _ObraCrp_cpr As Field
		Private _NumVendCrp_cpr As Field
		Private _NumParcCrp_cpr As Field

		Public Property EmpresaCpd_cpr As Field
			Get
				Return _EmpresaCpd_cpr
			End Get
			Set(ByVal value As Field)
				_EmpresaCpd_cpr = value
			End Set
		End Property

		Public Property ProdCpd_cpr As Field
			Get
				Return _ProdCpd_cpr
			End Get
			Set(ByVal value As Field)
				_ProdCpd_cpr = value
			End Set
		End Property

		Public Property NumPerCpd_cpr As Field
			Get
				Return _NumPerCpd_cpr
			End Get
			Set(ByVal value As Field)
				_NumPerCpd_cpr = value
			End Set
		End Property

		Public Property CodPesCpd_cpr As Field
			Get
				Return _CodPesCpd_cpr
			End Get
			Set(ByVal value As Field)
				_CodPesCpd_cpr = value
			End Set
		End Property

		Public Property NumCpd_cpr As Field
			Get
				Return _NumCpd_cpr
			End Get
			Set(ByVal value As Field)
				_NumCpd_cpr = value
			End Set
		End Property

		Public Property EmpresaCrp_cpr As Field
			Get
				Return _EmpresaCrp_cpr
			End Get
			Set(ByVal value As Field)
				_EmpresaCrp_cpr = value
			End Set
		End Property

		Public Property ObraCrp_cpr As Field
			Get
				Return _ObraCrp_cpr
			End Get
			Set(ByVal value As Field)
				_ObraCrp_cpr = value
			End Set
		End Property

		Public Property NumVendCrp_cpr As Field
			Get
				Return _NumVendCrp_cpr
			End Get
			Set(ByVal value As Field)
				_NumVendCrp_cpr = value
			End Set
		End Property

		Public Property NumParcCrp_cpr As Field
			Get
				Return _NumParcCrp_cpr
			End Get
			Set(ByVal value As Field)
				_NumParcCrp_cpr = value
			End Set
		End Property

	End Class

End Class
