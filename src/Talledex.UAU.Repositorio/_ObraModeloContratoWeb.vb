' Gives typed access to the rows of the ObraModeloContratoWeb source, which has five columns and a
' three-column key made of Empresa_omcw, Obra_omcw and NumMcw_omcw. Loading, field access and the
' SQL for insert, update and delete are delegated to the SqlClientEntity base, which calls back
' into the command builders here. The nested Where, Aggregate and Join clause classes let callers
' add column conditions to the entity's Query before a load. ColumnNames and Parameters are the
' single source of column names and parameter definitions, and every builder uses them. The
' Info-based methods check required values first, then change both the database and the rows
' already loaded in memory.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _ObraModeloContratoWeb
	Inherits SqlClientEntity

Public Sub New()
	' Every statement built in this class and every where-parameter registration reads
	' QuerySource, so it must be set before any load or save.
	Me.QuerySource = "ObraModeloContratoWeb"
End Sub

Public Overrides Sub AddNew()
	MyBase.AddNew()
End Sub

Public Function LoadAll() As Boolean
	Dim parms As ListDictionary = Nothing
	' Loads every row with no parameters; parms is Nothing because the statement has no
	' placeholders.
	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
End Function

Public Overridable Function LoadByPrimaryKey(ByVal Empresa_omcw As Int16, ByVal NumMcw_omcw As Int32, ByVal Obra_omcw As String) As Boolean
	' The three key values are passed as named parameters, so they are never spliced into the SQL
	' text.
	Dim parms As New ListDictionary
	Dim sqlWhere As String = ""

	parms.Add(Parameters.Empresa_omcw, Empresa_omcw)
	parms.Add(Parameters.Obra_omcw, Obra_omcw)
	parms.Add(Parameters.NumMcw_omcw, NumMcw_omcw)

	' The statement begins with the text CriaDeclaracaoParametros builds from the parameter list,
	' and the SELECT is appended after it.
	Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
	sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
	sqlWhere = MyBase.GetWherePrimaryKey()

	' The WHERE condition that filters on the key comes from GetWherePrimaryKey in the base class
	' and is appended just before running the query.
	Return MyBase.LoadFromSql(sql + sqlWhere, parms, UAUADODB.CommandTypeEnum.adCmdText)
End Function

#Region "Aggregate Clause"
   ''' <summary>
   ''' Collects aggregate parameters for the owning entity's Query, one per column, on the same
   ''' pattern as WhereClause.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class AggregateClause

#Region "AggregateParameter TearOff's class"
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class TearOffAggregateParameter

           Public Sub New(ByVal clause As AggregateClause)
               Me._clause = clause
           End Sub


           Public ReadOnly Property Empresa_omcw() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_omcw, Parameters.Empresa_omcw)
                   ' The clause reaches the entity through the parent's private _entity field,
                   ' which nested classes can read.
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property Obra_omcw() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_omcw, Parameters.Obra_omcw)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumMcw_omcw() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMcw_omcw, Parameters.NumMcw_omcw)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property UsrCad_omcw() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_omcw, Parameters.UsrCad_omcw)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataCad_omcw() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_omcw, Parameters.DataCad_omcw)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property


           Private _clause as AggregateClause
       End Class
#End Region	


       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
       ''' <summary>
       ''' Built lazily, and only once for each AggregateClause.
       ''' </summary>
       Public ReadOnly Property TearOff As TearOffAggregateParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = New TearOffAggregateParameter(Me)
               End If

               Return _tearOff
           End Get
       End Property

       #Region "AggregateParameter TearOff's"
       ''' <summary>
       ''' The cached form of the tear-off: the first read builds and registers the parameter, and
       ''' later reads return that same object without registering it again.
       ''' </summary>
       Public ReadOnly Property Empresa_omcw() As AggregateParameter

           Get
               If _Empresa_omcw_W Is Nothing Then
                   _Empresa_omcw_W = TearOff.Empresa_omcw
               End If
               Return _Empresa_omcw_W
           End Get

       End Property

       Public ReadOnly Property Obra_omcw() As AggregateParameter

           Get
               If _Obra_omcw_W Is Nothing Then
                   _Obra_omcw_W = TearOff.Obra_omcw
               End If
               Return _Obra_omcw_W
           End Get

       End Property

       Public ReadOnly Property NumMcw_omcw() As AggregateParameter

           Get
               If _NumMcw_omcw_W Is Nothing Then
                   _NumMcw_omcw_W = TearOff.NumMcw_omcw
               End If
               Return _NumMcw_omcw_W
           End Get

       End Property

       Public ReadOnly Property UsrCad_omcw() As AggregateParameter

           Get
               If _UsrCad_omcw_W Is Nothing Then
                   _UsrCad_omcw_W = TearOff.UsrCad_omcw
               End If
               Return _UsrCad_omcw_W
           End Get

       End Property

       Public ReadOnly Property DataCad_omcw() As AggregateParameter

           Get
               If _DataCad_omcw_W Is Nothing Then
                   _DataCad_omcw_W = TearOff.DataCad_omcw
               End If
               Return _DataCad_omcw_W
           End Get

       End Property

       #End Region

''' <summary>
''' The cached fields must be cleared together with the flush, so that the next property read builds
''' and registers a new parameter instead of returning one the Query no longer holds.
''' </summary>
Public sub AggregateClauseReset()

_Empresa_omcw_W = Nothing
_Obra_omcw_W = Nothing
_NumMcw_omcw_W = Nothing
_UsrCad_omcw_W = Nothing
_DataCad_omcw_W = Nothing
	Me._entity.Query.FlushAggregateParameters()

End Sub

Private _Empresa_omcw_W As AggregateParameter = Nothing
Private _Obra_omcw_W As AggregateParameter = Nothing
Private _NumMcw_omcw_W As AggregateParameter = Nothing
Private _UsrCad_omcw_W As AggregateParameter = Nothing
Private _DataCad_omcw_W As AggregateParameter = Nothing

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
   End Class	

''' <summary>
''' One AggregateClause per entity, created on first use, so its cached parameters last for the
''' entity's lifetime until AggregateClauseReset.
''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
	Get
		If _aggregateClause Is Nothing Then
			_aggregateClause	= new AggregateClause(Me)
		End If
		
		Return _aggregateClause
	End Get
End Property

Private _aggregateClause	as AggregateClause = nothing	
#End Region	

#Region "Fields Property"
   ''' <summary>
   ''' One holder per entity; each typed property passes its slot here to GetField together with the
   ''' column name.
   ''' </summary>
   Private fields As New MyFields()    

   ''' <summary>
   ''' Holds one UAUADODB.Field slot per column. The slots are not filled here; they are only handed
   ''' to the base class's GetField.
   ''' </summary>
   Private Class MyFields
       Private _Empresa_omcw As UAUADODB.Field
       Private _Obra_omcw As UAUADODB.Field
       Private _NumMcw_omcw As UAUADODB.Field
       Private _UsrCad_omcw As UAUADODB.Field
       Private _DataCad_omcw As UAUADODB.Field

       Public Property Empresa_omcw() As UAUADODB.Field
           Get
               Return _Empresa_omcw
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _Empresa_omcw = Value
           End Set
       End Property

       Public Property Obra_omcw() As UAUADODB.Field
           Get
               Return _Obra_omcw
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _Obra_omcw = Value
           End Set
       End Property

       Public Property NumMcw_omcw() As UAUADODB.Field
           Get
               Return _NumMcw_omcw
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _NumMcw_omcw = Value
           End Set
       End Property

       Public Property UsrCad_omcw() As UAUADODB.Field
           Get
               Return _UsrCad_omcw
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _UsrCad_omcw = Value
           End Set
       End Property

       Public Property DataCad_omcw() As UAUADODB.Field
           Get
               Return _DataCad_omcw
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _DataCad_omcw = Value
           End Set
       End Property
   End Class
#End Region

#Region "Where Clause"
   ''' <summary>
   ''' Builds equality conditions on single columns for the owning entity's Query; each condition is
   ''' registered under the entity's QuerySource.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class WhereClause

#Region "TearOff's class"

       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class TearOffWhereParameter

           Public Sub New(ByVal clause As WhereClause)
               Me._clause = clause
           End Sub
       

		Public ReadOnly Property Empresa_omcw() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_omcw, Parameters.Empresa_omcw, WhereParameter.Operand.Equal)
				' Registration happens inside the getter, so merely reading the property changes
				' the query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_omcw() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_omcw, Parameters.Obra_omcw, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMcw_omcw() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMcw_omcw, Parameters.NumMcw_omcw, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_omcw() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_omcw, Parameters.UsrCad_omcw, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_omcw() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_omcw, Parameters.DataCad_omcw, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
       End Class
#End Region	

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

	#Region "TearOff's"
	''' <summary>
	''' Cached access: reading Where.Empresa_omcw twice returns the same parameter and registers
	''' only one condition, so a caller setting its value twice overwrites it rather than adding a
	''' second filter.
	''' </summary>
	Public ReadOnly Property Empresa_omcw() As WhereParameter 

		Get 
			If _Empresa_omcw_W Is Nothing Then
				_Empresa_omcw_W = TearOff.Empresa_omcw
			End If
			Return _Empresa_omcw_W
		End Get

	End Property

	Public ReadOnly Property Obra_omcw() As WhereParameter 

		Get 
			If _Obra_omcw_W Is Nothing Then
				_Obra_omcw_W = TearOff.Obra_omcw
			End If
			Return _Obra_omcw_W
		End Get

	End Property

	Public ReadOnly Property NumMcw_omcw() As WhereParameter 

		Get 
			If _NumMcw_omcw_W Is Nothing Then
				_NumMcw_omcw_W = TearOff.NumMcw_omcw
			End If
			Return _NumMcw_omcw_W
		End Get

	End Property

	Public ReadOnly Property UsrCad_omcw() As WhereParameter 

		Get 
			If _UsrCad_omcw_W Is Nothing Then
				_UsrCad_omcw_W = TearOff.UsrCad_omcw
			End If
			Return _UsrCad_omcw_W
		End Get

	End Property

	Public ReadOnly Property DataCad_omcw() As WhereParameter 

		Get 
			If _DataCad_omcw_W Is Nothing Then
				_DataCad_omcw_W = TearOff.DataCad_omcw
			End If
			Return _DataCad_omcw_W
		End Get

	End Property

	#End Region	

	''' <summary>
	''' Clears the five cached parameters and the Query's where list together; clearing only one of
	''' the two would leave cached objects and the query out of step.
	''' </summary>
	Public Sub WhereClauseReset()

	_Empresa_omcw_W = Nothing
	_Obra_omcw_W = Nothing
	_NumMcw_omcw_W = Nothing
	_UsrCad_omcw_W = Nothing
	_DataCad_omcw_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _Empresa_omcw_W As WhereParameter = Nothing
	Private _Obra_omcw_W As WhereParameter = Nothing
	Private _NumMcw_omcw_W As WhereParameter = Nothing
	Private _UsrCad_omcw_W As WhereParameter = Nothing
	Private _DataCad_omcw_W As WhereParameter = Nothing

	Private _entity	 As BusinessEntity
	Private _tearOff As TearOffWhereParameter
End Class	

''' <summary>
''' Created lazily, once per entity, so the cached where parameters last until WhereClauseReset.
''' </summary>
Public ReadOnly Property Where() As WhereClause
	Get
		If _whereClause Is Nothing Then
			_whereClause = new WhereClause(Me)
		End If

		Return _whereClause
	End Get
End Property	
Private _whereClause As WhereClause = Nothing
#End Region

#Region "Join Clause"
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class JoinClause

#Region "JoinParameter TearOff's class"

       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class TearOffJoinParameter        

           Public Sub New(ByVal clause As JoinParameter)
               Me._clause = clause
           End Sub
       		
	Public ReadOnly Property Empresa_omcw() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			' Unlike the where tear-off, the condition is created only when the column name is not
			' yet a key, so repeated reads return the same stored JoinCondition and no duplicate
			' is added.
			If Not _clause.JoinConditions.ContainsKey("Empresa_omcw") Then
				' Besides the column name, the parameter definition and Operand.Equal, the
				' condition is given the literal source name "ObraModeloContratoWeb"; the other
				' arguments are passed empty, False or Nothing.
				where = New JoinCondition("Empresa_omcw", Parameters.Empresa_omcw, "", WhereParameter.Operand.Equal, False, _
                                       Nothing, "ObraModeloContratoWeb")
				_clause.AddJoinCondition(Where)
			Else
				where = _clause.JoinConditions("Empresa_omcw")
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_omcw() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			If Not _clause.JoinConditions.ContainsKey("Obra_omcw") Then
				where = New JoinCondition("Obra_omcw", Parameters.Obra_omcw, "", WhereParameter.Operand.Equal, False, _
                                       Nothing, "ObraModeloContratoWeb")
				_clause.AddJoinCondition(Where)
			Else
				where = _clause.JoinConditions("Obra_omcw")
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NumMcw_omcw() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			If Not _clause.JoinConditions.ContainsKey("NumMcw_omcw") Then
				where = New JoinCondition("NumMcw_omcw", Parameters.NumMcw_omcw, "", WhereParameter.Operand.Equal, False, _
                                       Nothing, "ObraModeloContratoWeb")
				_clause.AddJoinCondition(Where)
			Else
				where = _clause.JoinConditions("NumMcw_omcw")
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_omcw() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			If Not _clause.JoinConditions.ContainsKey("UsrCad_omcw") Then
				where = New JoinCondition("UsrCad_omcw", Parameters.UsrCad_omcw, "", WhereParameter.Operand.Equal, False, _
                                       Nothing, "ObraModeloContratoWeb")
				_clause.AddJoinCondition(Where)
			Else
				where = _clause.JoinConditions("UsrCad_omcw")
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_omcw() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			If Not _clause.JoinConditions.ContainsKey("DataCad_omcw") Then
				where = New JoinCondition("DataCad_omcw", Parameters.DataCad_omcw, "", WhereParameter.Operand.Equal, False, _
                                       Nothing, "ObraModeloContratoWeb")
				_clause.AddJoinCondition(Where)
			Else
				where = _clause.JoinConditions("DataCad_omcw")
			End If
			Return where
		End Get
	End Property


		Private _clause as JoinParameter
       End Class
#End Region	

	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	''' <summary>
	''' Built lazily, once per JoinClause instance, over the wrapped JoinParameter.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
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
	''' Empties the shared JoinConditions dictionary and the five cached conditions together, so a
	''' later property read makes a new condition instead of returning a removed one.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Empresa_omcw_J = Nothing
		_Obra_omcw_J = Nothing
		_NumMcw_omcw_J = Nothing
		_UsrCad_omcw_J = Nothing
		_DataCad_omcw_J = Nothing
	End Sub

	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
		Dim where As JoinCondition
		Dim ColumnName As String

		If FromJoinClause Is Nothing Then		
			' Removes every "@" from the parameter name to get the bare column name.
			ColumnName = ColumnParameter.Name.Replace("@","")
		Else 
			ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
		End If        

		' A key already present returns the existing condition unchanged, so a different Operand
		' passed for the same column is ignored.
		If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			where = _joinparameter.JoinConditions(ColumnName)
		Else
			where = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(Where)
		End If

		Return where
	End Function

	Private _joinparameter As JoinParameter

#Region "JoinParameter TearOff's"
       ''' <summary>
       ''' Second level of caching on top of the tear-off's dictionary lookup; JoinsProxy builds a
       ''' new JoinClause on each lookup, so this cache lasts only as long as that one JoinClause
       ''' object.
       ''' </summary>
       Public ReadOnly Property Empresa_omcw() As JoinCondition
           Get
               If _Empresa_omcw_J Is Nothing Then
                   _Empresa_omcw_J = TearOff.Empresa_omcw
               End If
               Return _Empresa_omcw_J
           End Get
       End Property

       Public ReadOnly Property Obra_omcw() As JoinCondition
           Get
               If _Obra_omcw_J Is Nothing Then
                   _Obra_omcw_J = TearOff.Obra_omcw
               End If
               Return _Obra_omcw_J
           End Get
       End Property

       Public ReadOnly Property NumMcw_omcw() As JoinCondition
           Get
               If _NumMcw_omcw_J Is Nothing Then
                   _NumMcw_omcw_J = TearOff.NumMcw_omcw
               End If
               Return _NumMcw_omcw_J
           End Get
       End Property

       Public ReadOnly Property UsrCad_omcw() As JoinCondition
           Get
               If _UsrCad_omcw_J Is Nothing Then
                   _UsrCad_omcw_J = TearOff.UsrCad_omcw
               End If
               Return _UsrCad_omcw_J
           End Get
       End Property

       Public ReadOnly Property DataCad_omcw() As JoinCondition
           Get
               If _DataCad_omcw_J Is Nothing Then
                   _DataCad_omcw_J = TearOff.DataCad_omcw
               End If
               Return _DataCad_omcw_J
           End Get
       End Property

#End Region

       Private _Empresa_omcw_J As JoinCondition = Nothing
       Private _Obra_omcw_J As JoinCondition = Nothing
       Private _NumMcw_omcw_J As JoinCondition = Nothing
       Private _UsrCad_omcw_J As JoinCondition = Nothing
       Private _DataCad_omcw_J As JoinCondition = Nothing

	Private _tearOff as TearOffJoinParameter

   End Class

   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class JoinsProxy
       Inherits ListJoinsParameter

       Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
           Get
               Dim clause As JoinClause
               ' An unknown alias gives Nothing rather than an error, so callers must check the
               ' result before using it.
               If MyBase.Contains(JoinedAlias) Then
                   ' A new JoinClause is made on every lookup; conditions persist because they
                   ' live in the JoinParameter's dictionary, not in the wrapper.
                   clause = New JoinClause(MyBase.Item(JoinedAlias))
               Else
                   clause = Nothing
               End If
               Return clause
           End Get
       End Property
   End Class

''' <summary>
''' On first access the proxy is created and handed to Query.SetJoins; later accesses return that
''' same proxy, so joins added through it stay attached to this entity's Query.
''' </summary>
Public ReadOnly Property Joins As JoinsProxy 
	Get
		If _joins is Nothing then
			_joins = new JoinsProxy
			Me.Query.SetJoins(_joins)
		End If

		Return _joins
	End Get
End Property

Private _joins As JoinsProxy = Nothing
#End Region

#Region "Create Parameters Section - Requires when dynamics parameters are used"
''' <summary>
''' Builds a positional INSERT with one "?" per parameter, in the order CreateParameters appends
''' them, so column list and value placeholders always line up.
''' </summary>
Protected Overrides function GetInsertCommand() As UAUADODB.Command
	Dim cmd As UAUADODB.Command = new UAUADODB.Command
	Dim fields As new System.Text.StringBuilder
	Dim values As new System.Text.StringBuilder
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	CreateParameters(cmd)

	' Example with the five parameters: fields becomes
	' "[Empresa_omcw],[Obra_omcw],[NumMcw_omcw],[UsrCad_omcw],[DataCad_omcw]," and values
	' "?,?,?,?,?,"; each has a trailing comma.
	For Each p As UAUADODB.Parameter in cmd.Parameters
		fields.Append("[")
		fields.Append(p.Name.Replace("@",""))
		fields.Append("],") 
		values.Append("?,")
	Next
	' ToString(0, Length-1) drops the trailing comma of each list. With zero parameters the length
	' would be 0 and the call would fail, so CreateParameters must append at least one.
	cmd.CommandText =  string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length-1), values.ToString(0, values.Length-1))
	Return cmd
End Function	

Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	Dim cmd As UAUADODB.Command = New UAUADODB.Command
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	' The update statement is built from the same five parameters; MyClass calls this class's own
	' GetSQLUpdate even if a subclass overrides it.
	CreateParameters(cmd)      

	cmd.CommandText =  MyClass.GetSQLUpdate(cmd.Parameters)		
   
	Return cmd
End Function	

''' <summary>
''' Only the three key parameters are added, matching the primary-key WHERE; UsrCad_omcw and
''' DataCad_omcw play no part in a delete.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	Dim sqlBuilder As new System.Text.StringBuilder 		
	Dim cmd As UAUADODB.Command = New UAUADODB.Command
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	cmd.Parameters.Append(Parameters.Empresa_omcw)
	cmd.Parameters.Append(Parameters.Obra_omcw)
	cmd.Parameters.Append(Parameters.NumMcw_omcw)

	' The text built from the parameters comes first, and the DELETE statement is appended after
	' it in the same command.
	cmd.CommandText  = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

	cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyClass.GetWherePrimaryKey()

	Return cmd
End Function

   ''' <summary>
   ''' The append order here sets the order of the INSERT columns and "?" placeholders, so adding a
   ''' column means adding it here and in Parameters.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
       cmd.Parameters.Append(Parameters.Empresa_omcw)
       cmd.Parameters.Append(Parameters.Obra_omcw)
       cmd.Parameters.Append(Parameters.NumMcw_omcw)
       cmd.Parameters.Append(Parameters.UsrCad_omcw)
       cmd.Parameters.Append(Parameters.DataCad_omcw)


   End Sub	
#End Region

#Region "Columns Enum"

   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class ColumnNames
	Public Const Empresa_omcw As String = "Empresa_omcw"
	Public Const Obra_omcw As String = "Obra_omcw"
	Public Const NumMcw_omcw As String = "NumMcw_omcw"
	Public Const UsrCad_omcw As String = "UsrCad_omcw"
	Public Const DataCad_omcw As String = "DataCad_omcw"
   End Class  

   ''' <summary>
   ''' A COM-exposed copy of ColumnNames; its properties return the same constants.
   ''' </summary>
   <ComClass()> _
   Public Class ObraModeloContratoWebColumnNames
	Public ReadOnly property Empresa_omcw() As String
	get
		Return ColumnNames.Empresa_omcw
	end get
	End Property
	Public ReadOnly property Obra_omcw() As String
	get
		Return ColumnNames.Obra_omcw
	end get
	End Property
	Public ReadOnly property NumMcw_omcw() As String
	get
		Return ColumnNames.NumMcw_omcw
	end get
	End Property
	Public ReadOnly property UsrCad_omcw() As String
	get
		Return ColumnNames.UsrCad_omcw
	end get
	End Property
	Public ReadOnly property DataCad_omcw() As String
	get
		Return ColumnNames.DataCad_omcw
	end get
	End Property


   End Class  

   ''' <summary>
   ''' Creates the COM column-name object on first call and returns that same instance after.
   ''' </summary>
   Public Function ColumnNamesCOM() As _ObraModeloContratoWeb.ObraModeloContratoWebColumnNames
       If _ColumnNames Is Nothing Then _ColumnNames = New _ObraModeloContratoWeb.ObraModeloContratoWebColumnNames
       Return _ColumnNames
   End Function

   Private _ColumnNames As _ObraModeloContratoWeb.ObraModeloContratoWebColumnNames

   ''' <summary>
   ''' Each shared property calls CriaADODBAParameter again on every access instead of keeping one
   ''' result. The size argument gives the declared width for the VarChar columns (5 for Obra_omcw,
   ''' 8 for UsrCad_omcw) and 0 for the fixed-size types.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public class Parameters
	Public Shared ReadOnly property Empresa_omcw() As UAUADODB.Parameter
	get
		Return UAUADODBUtil.CriaADODBAParameter("@Empresa_omcw", SqlDbType.SmallInt, 0)
	end get
	End Property
	Public Shared ReadOnly property Obra_omcw() As UAUADODB.Parameter
	get
		Return UAUADODBUtil.CriaADODBAParameter("@Obra_omcw", SqlDbType.VarChar, 5)
	end get
	End Property
	Public Shared ReadOnly property NumMcw_omcw() As UAUADODB.Parameter
	get
		Return UAUADODBUtil.CriaADODBAParameter("@NumMcw_omcw", SqlDbType.Int, 0)
	end get
	End Property
	Public Shared ReadOnly property UsrCad_omcw() As UAUADODB.Parameter
	get
		Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_omcw", SqlDbType.VarChar, 8)
	end get
	End Property
	Public Shared ReadOnly property DataCad_omcw() As UAUADODB.Parameter
	get
		Return UAUADODBUtil.CriaADODBAParameter("@DataCad_omcw", SqlDbType.DateTime, 0)
	end get
	End Property

   End Class  
#End Region	

#Region "Properties' Section "
''' <summary>
''' Each typed property reads or writes the current row's column through GetField, passing this
''' column's MyFields slot and its ColumnNames constant.
''' </summary>
Public Overridable Property Empresa_omcw As Int16
	Get
		return Me.GetShort(Me.GetField(fields.Empresa_omcw, ColumnNames.Empresa_omcw))
	End Get
	
	Set(ByVal Value As Int16 )						
		Me.SetShort(Me.GetField(fields.Empresa_omcw, ColumnNames.Empresa_omcw), Value)
	End Set
End Property		

Public Overridable Property Obra_omcw As String
	Get
		return Me.GetString(Me.GetField(fields.Obra_omcw, ColumnNames.Obra_omcw))
	End Get
	
	Set(ByVal Value As String )						
		Me.SetString(Me.GetField(fields.Obra_omcw, ColumnNames.Obra_omcw), Value)
	End Set
End Property		

Public Overridable Property NumMcw_omcw As Int32
	Get
		return Me.GetInteger(Me.GetField(fields.NumMcw_omcw, ColumnNames.NumMcw_omcw))
	End Get
	
	Set(ByVal Value As Int32 )						
		Me.SetInteger(Me.GetField(fields.NumMcw_omcw, ColumnNames.NumMcw_omcw), Value)
	End Set
End Property		

Public Overridable Property UsrCad_omcw As String
	Get
		return Me.GetString(Me.GetField(fields.UsrCad_omcw, ColumnNames.UsrCad_omcw))
	End Get
	
	Set(ByVal Value As String )						
		Me.SetString(Me.GetField(fields.UsrCad_omcw, ColumnNames.UsrCad_omcw), Value)
	End Set
End Property		

Public Overridable Property DataCad_omcw As Date
	Get
		return Me.GetDateTime(Me.GetField(fields.DataCad_omcw, ColumnNames.DataCad_omcw))
	End Get
	
	Set(ByVal Value As Date )						
		Me.SetDateTime(Me.GetField(fields.DataCad_omcw, ColumnNames.DataCad_omcw), Value)
	End Set
End Property		


#End Region 

#Region "String Properties' Section "
''' <summary>
''' Null-aware string forms: a NULL column reads as String.Empty, and assigning String.Empty sets
''' the column to NULL.
''' </summary>
Public Overridable Property s_Empresa_omcw As String
	Get 
		If Me.IsColumnNull(ColumnNames.Empresa_omcw) Then 
			return String.Empty
		Else
			return Me.GetShortAsString(Me.GetField(fields.Empresa_omcw, ColumnNames.Empresa_omcw))
		End If	
	End Get

	Set(ByVal Value As String)			
		' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing also
		' sets the column to NULL.
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Empresa_omcw)
		Else
			' Other text is converted by SetShortAsString and stored through the typed property,
			' so a value the conversion rejects fails before the column changes.
			Empresa_omcw= MyClass.SetShortAsString(value)				
		End If
	End Set
End Property		

Public Overridable Property s_Obra_omcw As String
	Get 
		If Me.IsColumnNull(ColumnNames.Obra_omcw) Then 
			return String.Empty
		Else
			return Me.GetStringAsString(Me.GetField(fields.Obra_omcw, ColumnNames.Obra_omcw))
		End If	
	End Get

	Set(ByVal Value As String)			
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Obra_omcw)
		Else
			Obra_omcw= MyClass.SetStringAsString(value)				
		End If
	End Set
End Property		

Public Overridable Property s_NumMcw_omcw As String
	Get 
		If Me.IsColumnNull(ColumnNames.NumMcw_omcw) Then 
			return String.Empty
		Else
			return Me.GetIntegerAsString(Me.GetField(fields.NumMcw_omcw, ColumnNames.NumMcw_omcw))
		End If	
	End Get

	Set(ByVal Value As String)			
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.NumMcw_omcw)
		Else
			NumMcw_omcw= MyClass.SetIntegerAsString(value)				
		End If
	End Set
End Property		

Public Overridable Property s_UsrCad_omcw As String
	Get 
		If Me.IsColumnNull(ColumnNames.UsrCad_omcw) Then 
			return String.Empty
		Else
			return Me.GetStringAsString(Me.GetField(fields.UsrCad_omcw, ColumnNames.UsrCad_omcw))
		End If	
	End Get

	Set(ByVal Value As String)			
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.UsrCad_omcw)
		Else
			UsrCad_omcw= MyClass.SetStringAsString(value)				
		End If
	End Set
End Property		

Public Overridable Property s_DataCad_omcw As String
	Get 
		If Me.IsColumnNull(ColumnNames.DataCad_omcw) Then 
			return String.Empty
		Else
			return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_omcw, ColumnNames.DataCad_omcw))
		End If	
	End Get

	Set(ByVal Value As String)			
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.DataCad_omcw)
		Else
			DataCad_omcw= MyClass.SetDateTimeAsString(value)				
		End If
	End Set
End Property		


#End Region


   ''' <summary>
   ''' Lists the three key columns for the base class; Empresa_omcw, NumMcw_omcw and Obra_omcw must
   ''' stay in step with the key parameters used by LoadByPrimaryKey and GetDeleteCommand.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String()
           Return New String() {ColumnNames.Empresa_omcw, _
                               ColumnNames.NumMcw_omcw, _
                               ColumnNames.Obra_omcw}
   End Function



   #Region "Used by DataGrid control"
   ''' <summary>
   ''' Positions the cursor by row index, clamping to the first or last row. Example with RowCount
   ''' 5: Index 7 rewinds and moves 4 times, ending on the fifth row; Index 2 moves twice, ending on
   ''' the third; Index -1 stays on the first.
   ''' </summary>
   Public Sub Item(ByVal Index As Integer)
       Dim i As Integer

       ' Move to last record.
       If (Index >= Me.RowCount) Then
           Me.Rewind()
           ' Rewind lands on row 1, so RowCount-1 moves reach the last row; the loop runs from 0
           ' to RowCount-2 for that count. With RowCount 0 or 1 it does not run at all.
           For i = 0 To (Me.RowCount - 2)
               Me.MoveNext()
           Next

           Return
       End If

       ' Move to first record.
       If (Index <= 0) Then
           Me.Rewind()
           Return
       End If

       ' Move to specified row.
       Me.Rewind()
       For i = 0 To (Index - 1)
           Me.MoveNext()
       Next
   End Sub

    #End Region


   ''' <summary>
   ''' The only check run before Insert, Alter and AddNew; Throw rethrows the same exception with
   ''' its stack trace intact.
   ''' </summary>
   Private Sub ValidaDados(ByVal objObraModeloContratoWebInfo As ObraModeloContratoWebInfo)
       Try
           ValidaDadosNotNull(objObraModeloContratoWebInfo)
       Catch ex As Exception            
           Throw
       End Try
   End Sub

   Private Sub ValidaDELETE(ByVal Empresa_omcw As Int16, ByVal NumMcw_omcw As Int32, ByVal Obra_omcw As String)
   End Sub

   ''' <summary>
   ''' Collects the name of every required field that is missing, then raises one
   ''' ExceptionValoresInvalidos listing them. Empresa_omcw and NumMcw_omcw are value types and
   ''' cannot be Nothing, so they are not checked.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objObraModeloContratoWebInfo As ObraModeloContratoWebInfo)
       Dim DadosNotNull As String = ""

       'Checagem de campos Not Null
       Try
           If objObraModeloContratoWebInfo.Obra_omcw Is Nothing Then
               ' Each name gets a trailing comma. Example: both string fields Nothing gives
               ' "Obra_omcw,UsrCad_omcw,".
               DadosNotNull += "Obra_omcw,"
           End If
           If objObraModeloContratoWebInfo.UsrCad_omcw Is Nothing Then
               DadosNotNull += "UsrCad_omcw,"
           End If
           ' A date equal to the value CDate produces from this literal counts as not supplied.
           If objObraModeloContratoWebInfo.DataCad_omcw = CDate("#12:00:00 AM#") Then
               DadosNotNull += "DataCad_omcw,"
           End If


           ' The check runs only after all three tests, so a single exception names every missing
           ' field rather than only the first.
           If DadosNotNull <> "" Then
               Throw New ExceptionValoresInvalidos("", DadosNotNull)
           End If
       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Adds or overwrites a row in memory. When rows are loaded, a row with the same key is searched
   ''' for first; if one is found it stays current and its values are overwritten, otherwise a new
   ''' row is added.
   ''' </summary>
   Public Overloads Sub AddNew(ByVal objObraModeloContratoWebInfo As ObraModeloContratoWebInfo)
       Try
           ValidaDados(objObraModeloContratoWebInfo)
           ' With no rows loaded there is nothing to search, so a new row is added directly.
           If Me.RowCount <> 0 Then
               FindByPrimaryKey(objObraModeloContratoWebInfo)
               If Me.DefaultView.EOF Then
                   MyBase.AddNew()
               End If
           Else

               MyBase.AddNew()
           End If
           ' All five columns are then written to whichever row is current, new or found.
           Me.Empresa_omcw = objObraModeloContratoWebInfo.Empresa_omcw
           Me.Obra_omcw = objObraModeloContratoWebInfo.Obra_omcw
           Me.NumMcw_omcw = objObraModeloContratoWebInfo.NumMcw_omcw
           Me.UsrCad_omcw = objObraModeloContratoWebInfo.UsrCad_omcw
           Me.DataCad_omcw = objObraModeloContratoWebInfo.DataCad_omcw

       Catch ex As Exception
           Throw
       End Try

   End Sub

   ''' <summary>
   ''' Validation runs before the base Insert, so a missing required field stops the call before
   ''' anything is sent.
   ''' </summary>
   Public Sub Insert(ByVal objObraModeloContratoWebInfo As ObraModeloContratoWebInfo)
       Try
           ValidaDados(objObraModeloContratoWebInfo)
           MyBase.Insert(objObraModeloContratoWebInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   Public Sub Alter(ByVal objObraModeloContratoWebInfo As ObraModeloContratoWebInfo)
       Try
           ValidaDados(objObraModeloContratoWebInfo)
           MyBase.Alter(objObraModeloContratoWebInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Builds an Info object holding only the three key values and passes it to the Info overload,
   ''' which is where the delete happens.
   ''' </summary>
   Public Sub Delete(ByVal Empresa_omcw As Int16, ByVal NumMcw_omcw As Int32, ByVal Obra_omcw As String)
       Try
           ValidaDELETE(Empresa_omcw, NumMcw_omcw, Obra_omcw)
           Dim objObraModeloContratoWebInfo As New ObraModeloContratoWebInfo
           objObraModeloContratoWebInfo.Empresa_omcw = Empresa_omcw
           objObraModeloContratoWebInfo.Obra_omcw = Obra_omcw
           objObraModeloContratoWebInfo.NumMcw_omcw = NumMcw_omcw
           Delete(objObraModeloContratoWebInfo)
       Catch ex As Exception
           Throw
       End Try

   End Sub

   ''' <summary>
   ''' Deletes the row from the database through the base class, then removes the matching row from
   ''' the rows already loaded so both agree.
   ''' </summary>
   Public Sub Delete(ByVal objObraModeloContratoWebInfo As ObraModeloContratoWebInfo)
       Dim objObraModeloContratoWeb As New ObraModeloContratoWeb
       Try
           ValidaDELETE(objObraModeloContratoWebInfo.Empresa_omcw, objObraModeloContratoWebInfo.NumMcw_omcw, _
       objObraModeloContratoWebInfo.Obra_omcw)
           MyBase.Delete(objObraModeloContratoWebInfo)
           ' With no rows loaded, the in-memory cleanup is skipped entirely.
           If Me.RowCount <> 0 Then
               ' FindByPrimaryKey moves the cursor, so the caller's position and filter are saved
               ' here and restored afterwards.
               Me.ArmazenarPosicaoEFiltro()
               ' A fresh Info with only the key fields is used for the lookup.
               Dim objObraModeloContratoWebInfo2 As New ObraModeloContratoWebInfo
               objObraModeloContratoWebInfo2.Empresa_omcw = objObraModeloContratoWebInfo.Empresa_omcw
               objObraModeloContratoWebInfo2.Obra_omcw = objObraModeloContratoWebInfo.Obra_omcw
               objObraModeloContratoWebInfo2.NumMcw_omcw = objObraModeloContratoWebInfo.NumMcw_omcw
               FindByPrimaryKey(objObraModeloContratoWebInfo2)
               ' The row is deleted from the view and its change accepted at once, so the removal
               ' is not held as a pending change to send to the database again.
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

   Public Function GetInfoData() As ObraModeloContratoWebInfo
       Dim objObraModeloContratoWebInfo As New ObraModeloContratoWebInfo
       ' The fields are filled only when the view is at neither BOF nor EOF. When the view has
       ' no current row, the returned object keeps its default values.
       If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
           objObraModeloContratoWebInfo.Empresa_omcw = Me.Empresa_omcw
           objObraModeloContratoWebInfo.Obra_omcw = Me.Obra_omcw
           objObraModeloContratoWebInfo.NumMcw_omcw = Me.NumMcw_omcw
           objObraModeloContratoWebInfo.UsrCad_omcw = Me.UsrCad_omcw
           objObraModeloContratoWebInfo.DataCad_omcw = Me.DataCad_omcw
       End If

       Return objObraModeloContratoWebInfo

   End Function

End Class	
