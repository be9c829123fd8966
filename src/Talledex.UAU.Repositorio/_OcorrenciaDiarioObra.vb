' Maps the OcorrenciaDiarioObra table onto an in-memory row set built on SqlClientEntity. Rows are
' keyed by the pair NumOco_odo and NumDiario_odo and carry an optional Motivo_odo text column.
' Typed and string properties read and write the current row. The Where, Aggregate and Joins
' builders register filter, aggregate and join parameters on the shared Query object before a load
' runs. The Parameters class supplies the ADO parameters that LoadByPrimaryKey and the insert,
' update and delete builders bind, while the Info-based AddNew, Insert, Alter and Delete overloads
' validate and then pass the work to the base class, keeping the loaded rows in step with deletes.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so rows are handled through a derived class such as the
''' OcorrenciaDiarioObra that the Info Delete overload creates.
''' </summary>
Public MustInherit Class _OcorrenciaDiarioObra
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource names the table that LoadAll, LoadByPrimaryKey and the insert and delete
		' builders splice into their SQL, so it is set here before any of them can run.
		Me.QuerySource = "OcorrenciaDiarioObra"
	End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Filter builder tied to one entity. Each column property registers at most one WhereParameter
    ''' per reset, while TearOff registers a new one on every access.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each property here creates and registers a new WhereParameter on every read, so two
        ''' reads add two conditions on the same column, for example a lower and an upper bound.
        ''' </summary>
        <ComVisible(False)> Public class TearOffWhereParameter

            Public Sub New(ByVal clause as WhereClause)
                Me._clause = clause
            End Sub
        
	
		Public ReadOnly Property NumOco_odo() As WhereParameter
			Get
				' ColumnNames supplies the column text and Parameters a typed ADO parameter for
				' the value; the new parameter goes straight into the entity's Query through the
				' clause's back reference.
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumOco_odo, Parameters.NumOco_odo)
				Me._clause._entity.Query.AddWhereParemeter(whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property NumDiario_odo() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumDiario_odo, Parameters.NumDiario_odo)
				Me._clause._entity.Query.AddWhereParemeter(whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property Motivo_odo() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Motivo_odo, Parameters.Motivo_odo)
				Me._clause._entity.Query.AddWhereParemeter(whereParam)
				Return whereParam
			End Get
		End Property


			Private _clause as WhereClause
        End Class
#End Region

		''' <summary>
		''' Created lazily and then reused, holding a back reference to this clause so its
		''' properties can reach the entity's Query.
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
		''' The first read registers a parameter through TearOff and caches it. Later reads return
		''' that same object, so setting its value again changes the existing condition instead of
		''' adding another.
		''' </summary>
		Public ReadOnly Property NumOco_odo() As WhereParameter 
			Get
				If _NumOco_odo_W Is Nothing Then
					_NumOco_odo_W = TearOff.NumOco_odo
				End If
				Return _NumOco_odo_W
			End Get
		End Property

		Public ReadOnly Property NumDiario_odo() As WhereParameter 
			Get
				If _NumDiario_odo_W Is Nothing Then
					_NumDiario_odo_W = TearOff.NumDiario_odo
				End If
				Return _NumDiario_odo_W
			End Get
		End Property

		Public ReadOnly Property Motivo_odo() As WhereParameter 
			Get
				If _Motivo_odo_W Is Nothing Then
					_Motivo_odo_W = TearOff.Motivo_odo
				End If
				Return _Motivo_odo_W
			End Get
		End Property

		Private _NumOco_odo_W As WhereParameter = Nothing
		Private _NumDiario_odo_W As WhereParameter = Nothing
		Private _Motivo_odo_W As WhereParameter = Nothing

		''' <summary>
		''' Drops the cached parameters and flushes the query's where list together. Clearing only
		''' one side would leave cached objects that are no longer in the query, or the query
		''' holding conditions the properties can no longer reach.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumOco_odo_W = Nothing
		_NumDiario_odo_W = Nothing
		_Motivo_odo_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Public sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Column Names"
	''' <summary>
	''' Represents the columns in the OcorrenciaDiarioObra table.
	''' </summary>
	<ComClass()> _
	Public class OcorrenciaDiarioObraColumnNames

			
		''' <summary>
		''' Returns the same text as ColumnNames.NumOco_odo, so the two classes must change
		''' together.
		''' </summary>
		Public ReadOnly Property NumOco_odo() As String
			Get
				Return "NumOco_odo"
			End Get
		End Property

		Public ReadOnly Property NumDiario_odo() As String
			Get
				Return "NumDiario_odo"
			End Get
		End Property

		Public ReadOnly Property Motivo_odo() As String
			Get
				Return "Motivo_odo"
			End Get
		End Property

	End Class


    ''' <summary>
    ''' Constants give code inside the assembly the column names at compile time, while
    ''' OcorrenciaDiarioObraColumnNames exposes the same strings as properties for COM callers.
    ''' </summary>
    <ComVisible(false)> Public class ColumnNames
		
		Public Const NumOco_odo As String = "NumOco_odo"
		Public Const NumDiario_odo As String = "NumDiario_odo"
		Public Const Motivo_odo As String = "Motivo_odo"
		
	End Class
#End Region

#Region "Aggregate Clause Class"
	''' <summary>
	''' Builds the where clause for the Aggregate subclause.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

#Region "TearOff's"
        ''' <summary>
        ''' Same pattern as the where tear-off, but it builds AggregateParameter objects and
        ''' registers them with AddAggregateParameter, adding another on every read.
        ''' </summary>
        <ComVisible(False)> Public class TearOffAggregateParameter

            Public Sub New(ByVal clause as AggregateClause)
                Me._clause = clause
            End Sub
        
	
		Public ReadOnly Property NumOco_odo() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumOco_odo, Parameters.NumOco_odo)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property NumDiario_odo() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumDiario_odo, Parameters.NumDiario_odo)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Motivo_odo() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Motivo_odo, Parameters.Motivo_odo)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property


			Private _clause as AggregateClause
        End Class
#End Region

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Cached once per reset, like the WhereClause properties, so repeated reads return the one
		''' registered aggregate.
		''' </summary>
		Public ReadOnly Property NumOco_odo() As AggregateParameter 
			Get
				If _NumOco_odo_W Is Nothing Then
					_NumOco_odo_W = TearOff.NumOco_odo
				End If
				Return _NumOco_odo_W
			End Get
		End Property

		Public ReadOnly Property NumDiario_odo() As AggregateParameter 
			Get
				If _NumDiario_odo_W Is Nothing Then
					_NumDiario_odo_W = TearOff.NumDiario_odo
				End If
				Return _NumDiario_odo_W
			End Get
		End Property

		Public ReadOnly Property Motivo_odo() As AggregateParameter 
			Get
				If _Motivo_odo_W Is Nothing Then
					_Motivo_odo_W = TearOff.Motivo_odo
				End If
				Return _Motivo_odo_W
			End Get
		End Property

		Private _NumOco_odo_W As AggregateParameter = Nothing
		Private _NumDiario_odo_W As AggregateParameter = Nothing
		Private _Motivo_odo_W As AggregateParameter = Nothing

		''' <summary>
		''' Mirrors WhereClauseReset for aggregates: the caches and the query's aggregate list are
		''' cleared together so they stay consistent.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumOco_odo_W = Nothing
		_NumDiario_odo_W = Nothing
		_Motivo_odo_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Public sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list. The conditions live in that
    ''' JoinParameter, and this wrapper only caches references to them.
    ''' </summary>
    <ComVisible(False)> Public class JoinClause

			''' <summary>
			''' Result columns are stored on the wrapped JoinParameter, not on this wrapper, so they
			''' persist after the wrapper is discarded.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName as String)
				_JoinParameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
			Public Sub ClearResultColumn()
				_JoinParameter.ClearResultColumnFromJoinedTable()
			End Sub
			
			''' <summary>
			''' Clears both the stored conditions and the cached references. The next column
			''' property read then builds a fresh condition instead of returning one that is no
			''' longer in the list.
			''' </summary>
			Protected sub ClearJoinConditions()
				_JoinParameter.JoinConditions.Clear()
				_NumOco_odo_J = Nothing
				_NumDiario_odo_J = Nothing
				_Motivo_odo_J = Nothing
			End Sub
			
			Public function AddJoinCondition(ByVal FromJoinClause as JoinClause,ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as  Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			
				Dim strColumn as String = "[" & FromJoinClause._JoinParameter.JoinedAlias & "].[" & (ColumnParameter.Name.Replace("@","")) & "]"
				dim joinCond as  JoinCondition
				if _JoinParameter.JoinConditions.ContainsKey(strColumn) then
					joinCond = _JoinParameter.JoinConditions(strColumn)
				else
					joinCond  = New JoinCondition(strColumn,ColumnParameter,"",Operand , false,Nothing,nothing)
					_JoinParameter.AddJoinCondition(joinCond)
				End if
				
				return joinCond 
			End function 

    #Region "TearOff's"
        ''' <summary>
        ''' Conditions here are keyed by the bare column name, for example NumOco_odo, not by the
        ''' bracketed alias form AddJoinCondition uses, so the two ways of adding never find each
        ''' other's entries.
        ''' </summary>
        <ComVisible(False)> Public class TearOffJoinParameter

            Public Sub New(ByVal clause as JoinParameter)
                Me._clause = clause
            End Sub
        
			''' <summary>
			''' Looks up an existing condition first, so reads through different wrappers of the
			''' same JoinParameter return the same JoinCondition. A new condition defaults to Equal.
			''' </summary>
			Public ReadOnly Property NumOco_odo() As JoinCondition
				Get
					Dim joinCond as JoinCondition 
					if _clause.JoinConditions.ContainsKey("NumOco_odo") then
						joinCond = _clause.JoinConditions("NumOco_odo")
					else
						joinCond = New JoinCondition("NumOco_odo",Parameters.NumOco_odo,"",WhereParameter.Operand.Equal, false ,Nothing , nothing)
						_clause.AddJoinCondition(joinCond)
					End if
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property NumDiario_odo() As JoinCondition
				Get
					Dim joinCond as JoinCondition 
					if _clause.JoinConditions.ContainsKey("NumDiario_odo") then
						joinCond = _clause.JoinConditions("NumDiario_odo")
					else
						joinCond = New JoinCondition("NumDiario_odo",Parameters.NumDiario_odo,"",WhereParameter.Operand.Equal, false ,Nothing , nothing)
						_clause.AddJoinCondition(joinCond)
					End if
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Motivo_odo() As JoinCondition
				Get
					Dim joinCond as JoinCondition 
					if _clause.JoinConditions.ContainsKey("Motivo_odo") then
						joinCond = _clause.JoinConditions("Motivo_odo")
					else
						joinCond = New JoinCondition("Motivo_odo",Parameters.Motivo_odo,"",WhereParameter.Operand.Equal, false ,Nothing , nothing)
						_clause.AddJoinCondition(joinCond)
					End if
					Return joinCond
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' The tear-off is built over the wrapped JoinParameter rather than this wrapper, which is
		''' why its lookups survive across wrappers.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_JoinParameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cached per wrapper instance. Because JoinsProxy.Item returns a new wrapper on each call,
		''' this cache lasts only while the caller keeps the wrapper, but the tear-off lookup still
		''' finds the stored condition.
		''' </summary>
		Public ReadOnly Property NumOco_odo() As JoinCondition 
			Get
				If _NumOco_odo_J Is Nothing Then
					_NumOco_odo_J = TearOff.NumOco_odo
				End If
				Return _NumOco_odo_J
			End Get
		End Property

		Public ReadOnly Property NumDiario_odo() As JoinCondition 
			Get
				If _NumDiario_odo_J Is Nothing Then
					_NumDiario_odo_J = TearOff.NumDiario_odo
				End If
				Return _NumDiario_odo_J
			End Get
		End Property

		Public ReadOnly Property Motivo_odo() As JoinCondition 
			Get
				If _Motivo_odo_J Is Nothing Then
					_Motivo_odo_J = TearOff.Motivo_odo
				End If
				Return _Motivo_odo_J
			End Get
		End Property

		Private _NumOco_odo_J As JoinCondition = Nothing
		Private _NumDiario_odo_J As JoinCondition = Nothing
		Private _Motivo_odo_J As JoinCondition = Nothing


		Public sub New(ByVal JParameter as JoinParameter)
            Me._JoinParameter = JParameter
		End Sub
		
		Private _JoinParameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class

	<ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

#Region "JoinsWithJoinClause"
    ''' <summary>
    ''' Returns Nothing for an alias not in the list. Otherwise it returns a new JoinClause around
    ''' the stored JoinParameter on every call.
    ''' </summary>
    Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
        Get
            If Me.Contains(JoinedAlias) Then
                Return New JoinClause(MyBase.Item(JoinedAlias))
            Else
                Return Nothing
            End If
        End Get
    End Property
    
#End Region
	
	End Class
#End Region	

#Region "MyFields Class"
	''' <summary>
	''' Holds one Field slot per column, which the typed and string properties pass to GetField
	''' together with the column name.
	''' </summary>
	Private class MyFields

		Public Property NumOco_odo() As Field
			Get
				Return _NumOco_odo
			End Get
			Set
				_NumOco_odo = Value
			End Set
		End Property	
		Private _NumOco_odo As Field 

		Public Property NumDiario_odo() As Field
			Get
				Return _NumDiario_odo
			End Get
			Set
				_NumDiario_odo = Value
			End Set
		End Property	
		Private _NumDiario_odo As Field 

		Public Property Motivo_odo() As Field
			Get
				Return _Motivo_odo
			End Get
			Set
				_Motivo_odo = Value
			End Set
		End Property	
		Private _Motivo_odo As Field 

	End Class
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access instead of keeping a shared
    ''' instance. The integer keys pass size 0, while Motivo_odo is a VarChar of size 100.
    ''' </summary>
    <ComVisible(false)> Public class Parameters
		
		Public Shared ReadOnly Property NumOco_odo As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumOco_odo", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumDiario_odo As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumDiario_odo", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Motivo_odo As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Motivo_odo", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property


	End Class
#End Region	

#Region "SqlClientEntity Methods"	

	''' <summary>
	''' Only forwards to the base class; the Info overload further down is the one that copies
	''' values into the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
    ''' <summary>
    ''' Loads every row of the table and returns the result of LoadFromSql; conditions built through
    ''' Where are not part of this text.
    ''' </summary>
    Public Function LoadAll() As Boolean
    

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function
	
			
	''' <returns>Returns true on success, false if not found.</returns>
	Public Overridable Function LoadByPrimaryKey(ByVal NumOco_odo As Integer, ByVal NumDiario_odo As Integer) As Boolean
		' Key values are bound in the same order as GetPrimaryKeyFields lists the key columns.
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim SqlWhere As String = ""
        listParameters.Add(_OcorrenciaDiarioObra.Parameters.NumOco_odo, NumOco_odo)
		listParameters.Add(_OcorrenciaDiarioObra.Parameters.NumDiario_odo, NumDiario_odo)


		Dim sql as String
		' The parameter declaration text from CriaDeclaracaoParametros comes first, and the SELECT
		' follows it in the same batch.
		sql = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' SqlWhere is still empty here, so this line ends with " WHERE "; the key predicate from
		' GetWherePrimaryKey is appended at the LoadFromSql call.
		sql += "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE " + SqlWhere
		SqlWhere = MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sql + SqlWhere, listParameters)
	End Function

			
#End Region	

	''' <summary>
	''' Lazily builds one column-name object per entity and returns it on every call, for COM
	''' clients that read names through properties.
	''' </summary>
	Public Function ColumnNamesCOM() As _OcorrenciaDiarioObra.OcorrenciaDiarioObraColumnNames 
		If agc Is Nothing then
			agc = new _OcorrenciaDiarioObra.OcorrenciaDiarioObraColumnNames
		End If
		Return agc
	End Function
    <System.Runtime.CompilerServices.SpecialName> Dim agc As _OcorrenciaDiarioObra.OcorrenciaDiarioObraColumnNames 

#Region "Properties"
	''' <summary>
	''' Reads and writes go through the current row. GetField receives the cached Field slot from
	''' fields along with the column name.
	''' </summary>
	Public Overridable Property NumOco_odo() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumOco_odo, ColumnNames.NumOco_odo))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumOco_odo, ColumnNames.NumOco_odo), Value)
		End Set
	End Property

	Public Overridable Property NumDiario_odo() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumDiario_odo, ColumnNames.NumDiario_odo))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumDiario_odo, ColumnNames.NumDiario_odo), Value)
		End Set
	End Property

	Public Overridable Property Motivo_odo() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Motivo_odo, ColumnNames.Motivo_odo))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Motivo_odo, ColumnNames.Motivo_odo), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' Maps a null column to an empty string and back: reading a null gives an empty string, and
	''' assigning an empty string sets the column to null rather than parsing it.
	''' </summary>
	Public Overridable Property s_NumOco_odo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumOco_odo) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOco_odo, ColumnNames.NumOco_odo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumOco_odo)
			Else
				' Non-empty text is converted by SetIntegerAsString and then stored through the
				' typed property, so it takes the same path as a direct integer assignment.
				Me.NumOco_odo = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumDiario_odo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumDiario_odo) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumDiario_odo, ColumnNames.NumDiario_odo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumDiario_odo)
			Else
				Me.NumDiario_odo = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Motivo_odo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Motivo_odo) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Motivo_odo, ColumnNames.Motivo_odo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Motivo_odo)
			Else
				Me.Motivo_odo = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Property"
	''' <summary>
	''' Created on first use and bound to this entity, so every condition it adds goes to this
	''' entity's Query.
	''' </summary>
	Public ReadOnly Property Where As WhereClause 
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me) 
			End If
			Return _whereClause
		End Get
	End Property	
	Dim _whereClause as WhereClause = Nothing 
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Created on first use and bound to this entity, like Where, so aggregates go to the same
	''' Query.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me) 
			End If
			Return _aggregateClause
		End Get
	End Property	
	Dim _aggregateClause as AggregateClause = Nothing 
#End Region	

#Region "MyFields"
    ''' <summary>
    ''' One set of Field slots per entity, shared by all the column properties.
    ''' </summary>
    Dim fields As MyFields = New MyFields()
#End Region	

#Region "IDataBound Interface"
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Dim strParameterList As StringBuilder = New StringBuilder()
		Dim strValueList As StringBuilder = New StringBuilder()
		CreateParameters(cmd)
		' For each parameter appends a bracketed column name with the @ removed and one ?
		' placeholder. The placeholders are positional, so values bind in the order the parameters
		' were appended.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			strParameterList.Append("[")
			strParameterList.Append(param.Name.Replace("@",""))
			strParameterList.Append("],")
			strValueList.Append( "?," )
		Next
		
		' Drops the trailing comma from both lists. With the three parameters from
		' CreateParameters this gives INSERT INTO [OcorrenciaDiarioObra]
		' ([NumOco_odo],[NumDiario_odo],[Motivo_odo]) VALUES (?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strParameterList.ToString(0, strParameterList.Length - 1),strValueList.ToString(0, strValueList.Length - 1))
		
		Return cmd
		
	End Function	
		
	''' <summary>
	''' The base class builds the UPDATE text from the same three parameters that the insert uses.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)
		cmd.CommandText  = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function	
	
	''' <summary>
	''' Only the two key parameters are appended, so Motivo_odo plays no part in choosing the row to
	''' delete.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	  Dim strBuffer as StringBuilder = new StringBuilder()
        
	  Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_OcorrenciaDiarioObra.Parameters.NumOco_odo)
		cmd.Parameters.Append(_OcorrenciaDiarioObra.Parameters.NumDiario_odo)

		' The parameter declarations come first, then the DELETE with the key predicate from
		' GetWherePrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function	

	''' <summary>
	''' This order fixes the column order of the generated INSERT and of the parameters that the
	''' update text is built from.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(_OcorrenciaDiarioObra.Parameters.NumOco_odo)
		cmd.Parameters.Append(_OcorrenciaDiarioObra.Parameters.NumDiario_odo)
		cmd.Parameters.Append(_OcorrenciaDiarioObra.Parameters.Motivo_odo)

	End Sub
	
	''' <summary>
	''' Lists the composite key in the same order that the key parameters are appended in
	''' LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim PKColumns As String() = { _
			ColumnNames.NumOco_odo, ColumnNames.NumDiario_odo}
		Return PKColumns
	End Function
	
#End Region

#Region "MUE"

    ''' <summary>
    ''' Positions the cursor by walking from the first row. An Index of zero or less stays on the
    ''' first row. An Index of 2 calls MoveNext twice and lands on the third row. An Index at or
    ''' past RowCount calls MoveNext RowCount - 1 times, which moves to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index as Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Propriedades dinamicas"	
	''' <summary>
	''' The first access creates the proxy and registers it on the Query with SetJoins. Later
	''' accesses return the same proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing then
				Me._joins = new JoinsProxy
				MyBase.Query.SetJoins(Me._joins)
			End If
			
			return Me._joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing		
#End Region

#Region "User Defined Methods"

        ''' <summary>
        ''' Any exception from the null check is passed up unchanged; Throw on its own keeps the
        ''' original stack trace.
        ''' </summary>
        Private Sub ValidaDados(ByVal objOcorrenciaDiarioObraInfo As OcorrenciaDiarioObraInfo)
            Try
                ValidaDadosNotNull(objOcorrenciaDiarioObraInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub


    Private Sub ValidaDELETE(ByVal NumOco_odo As Integer,ByVal NumDiario_odo As Integer)
    End Sub
    Private Sub ValidaDadosNotNull(ByVal objOcorrenciaDiarioObraInfo As OcorrenciaDiarioObraInfo)
        Dim strMensagem As String = ""
        Try
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

        ''' <summary>
        ''' When rows are loaded, FindByPrimaryKey positions on the row with the same key. If it is
        ''' found, that row becomes current and is overwritten; otherwise a new row is added. With
        ''' no rows loaded a new row is always added, and then the values are copied in.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objOcorrenciaDiarioObraInfo As OcorrenciaDiarioObraInfo)
            Try
                Call ValidaDados(objOcorrenciaDiarioObraInfo)

                If Me.RowCount <> 0 Then
                    Me.FindByPrimaryKey(objOcorrenciaDiarioObraInfo)
                    If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                    MyBase.AddNew()
            End If

            Me.NumOco_odo = objOcorrenciaDiarioObraInfo.NumOco_odo
            Me.NumDiario_odo = objOcorrenciaDiarioObraInfo.NumDiario_odo
            ' A null Motivo_odo in the info object is carried over as a null column rather than
            ' read through the typed property.
            If objOcorrenciaDiarioObraInfo.IsColumnNull(objOcorrenciaDiarioObraInfo.ColumnNames().Motivo_odo) Then
                SetColumnNull(objOcorrenciaDiarioObraInfo.ColumnNames().Motivo_odo)
            Else
                Me.Motivo_odo = objOcorrenciaDiarioObraInfo.Motivo_odo
            End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

		''' <summary>
		''' Validates first and then hands the info object to the base Insert.
		''' </summary>
		Public Overloads Sub Insert(ByVal objOcorrenciaDiarioObraInfo As OcorrenciaDiarioObraInfo)

            Try
                Call ValidaDados(objOcorrenciaDiarioObraInfo)
                MyBase.Insert(objOcorrenciaDiarioObraInfo)
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Validates first and then hands the info object to the base Alter.
        ''' </summary>
        Public Overloads Sub Alter(ByVal objOcorrenciaDiarioObraInfo As OcorrenciaDiarioObraInfo)

            Try
                Call ValidaDados(objOcorrenciaDiarioObraInfo)
                MyBase.Alter(objOcorrenciaDiarioObraInfo)
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Builds an info object holding only the two key values and passes it to the Info
        ''' overload, which does both the store delete and the local cleanup.
        ''' </summary>
        Public Overloads Sub Delete(ByVal NumOco_odo As Integer, ByVal NumDiario_odo As Integer)
            Try
                Call ValidaDELETE(NumOco_odo, NumDiario_odo)
                Dim objInfo As OcorrenciaDiarioObraInfo = New OcorrenciaDiarioObraInfo
                objInfo.NumOco_odo = NumOco_odo
                objInfo.NumDiario_odo = NumDiario_odo

                Me.Delete(objInfo)
            Catch ex As Exception
                Throw
            End Try

        End Sub

        Public Overloads Sub Delete( ByVal objOcorrenciaDiarioObraInfo As OcorrenciaDiarioObraInfo)
            Dim objOcorrenciaDiarioObra As OcorrenciaDiarioObra = New OcorrenciaDiarioObra()

            Try
                Call ValidaDELETE(objOcorrenciaDiarioObraInfo.NumOco_odo, objOcorrenciaDiarioObraInfo.NumDiario_odo)
                ' The base class removes the row from the store. The steps below only keep the
                ' rows already loaded in this entity in step with that.
                MyBase.Delete(objOcorrenciaDiarioObraInfo)

                ' When rows are loaded, the matching row is removed from the local set too. The
                ' code saves the position and filter, finds the row by key alone, deletes it from
                ' the view and accepts that change on the current row only, then restores the
                ' saved state. If the key is not among the loaded rows, only the position and
                ' filter are restored.
                If Me.RowCount <> 0 Then
                    Me.ArmazenarPosicaoEFiltro()
                    Dim obj As OcorrenciaDiarioObraInfo = New OcorrenciaDiarioObraInfo
                    obj.NumOco_odo = objOcorrenciaDiarioObraInfo.NumOco_odo
                    obj.NumDiario_odo = objOcorrenciaDiarioObraInfo.NumDiario_odo
                    Me.FindByPrimaryKey(obj)
                    If Me.DefaultView.EOF = False Then
                        Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                    End If

                    Me.RestaurarPosicaoFiltro()
                End If
            Catch ex As Exception
                Throw
            End Try

        End Sub

		Public Function GetInfoData() as OcorrenciaDiarioObraInfo
			Dim objOcorrenciaDiarioObraInfo As OcorrenciaDiarioObraInfo = New OcorrenciaDiarioObraInfo()
			' Fields are copied only when there is a current row, that is, when the cursor is at
			' neither BOF nor EOF. Otherwise an info object with no values set is returned.
			If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
				objOcorrenciaDiarioObraInfo.NumOco_odo = Me.NumOco_odo
				objOcorrenciaDiarioObraInfo.NumDiario_odo = Me.NumDiario_odo
				' A null Motivo_odo is not copied, so the info object's own Motivo_odo stays as it
				' was when the object was created.
				If Not Me.IsColumnNull(ColumnNames.Motivo_odo) Then
					objOcorrenciaDiarioObraInfo.Motivo_odo = Me.Motivo_odo
				End If
			End If
			Return objOcorrenciaDiarioObraInfo
		End Function

#End Region

End Class
