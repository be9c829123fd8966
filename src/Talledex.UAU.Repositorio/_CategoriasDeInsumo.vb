' Wraps the CategoriasDeInsumo table in a data entity built on SqlClientEntity. Typed properties
' read and write four columns of the current row, and the Insert, Alter, Delete and AddNew
' overloads check an info object before handing it to the base class. Where, Aggregate and Joins
' expose builder objects that are created on first use. Their per-column properties register
' parameters on the entity's shared Query, so reading one of them adds a condition as a side
' effect. INSERT, UPDATE and DELETE commands are built from the parameter list that
' CreateParameters produces, with Codigo_cger as the only key column. The s_ properties convert
' between strings and column values, and they treat an empty string as NULL.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' The class is MustInherit, so callers work with a derived type. Many members reach shared names
''' through CategoriasDeInsumo.ColumnNames and CategoriasDeInsumo.Parameters rather than the nested
''' classes here.
''' </summary>
Public MustInherit Class _CategoriasDeInsumo
	Inherits SqlClientEntity
		
	Public Sub New()
		' Every statement built below uses QuerySource as the table name, and so does every where
		' parameter. It has to be set before any load, command or where call.
		Me.QuerySource = "CategoriasDeInsumo"
	End Sub		

	
	''' <summary>
	''' Only delegates to the base class; it is kept as an override point for derived types.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()		
				
	End Sub

	
	Public Function LoadAll() As Boolean
	
		' Nothing is passed because the SELECT below has no placeholders.
		Dim parametros As ListDictionary = Nothing
		

		' Loads every row and column of the table; the Boolean result is whatever LoadFromSql
		' reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)		

		
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cger As String) As Boolean
		
		Dim parametros As ListDictionary = New ListDictionary()
		' This string is empty, so the WHERE condition comes entirely from GetWherePrimaryKey
		' below.
		Dim sqlColunaPK as String = ""
		parametros.Add(_CategoriasDeInsumo.Parameters.Codigo_cger, Codigo_cger)

		' The text CriaDeclaracaoParametros makes from the parameter list goes ahead of the SELECT
		' in the same command text, so the order of these concatenations matters.
		Dim sqlParameters as String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		
		sqlParameters += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlColunaPK
		' The condition text comes from the base class, and GetPrimaryKeyFields further down
		' reports Codigo_cger as the single key column.
		Dim sqlWhereClause as String = Me.GetWherePrimaryKey()
		sqlParameters += sqlWhereClause
		
		Return MyBase.LoadFromSql(sqlParameters, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function	

	
	''' <summary>
	''' Creates one CategoriasDeInsumoColumnNames on the first call and caches it in gr, so later
	''' calls return the same instance. That class is COM-exposed, while ColumnNames is marked
	''' ComVisible(false).
	''' </summary>
	Public Function ColumnNamesCOM() As CategoriasDeInsumoColumnNames
		If Me.gr is nothing Then
			Me.gr = New CategoriasDeInsumoColumnNames()
		End If		
		Return Me.gr		
	End Function		
	
	''' <summary>
	''' Each typed property passes both its MyFields slot and its column name to GetField, then
	''' reads or writes the value through the base typed accessor.
	''' </summary>
	Public Overridable Property Codigo_cger As String
		Get					
			 Return MyBase.GetString(MyBase.GetField(fields.Codigo_cger, "Codigo_cger"))
			
		End Get
		Set(ByVal Value As String)
		    MyBase.SetString(MyBase.GetField(fields.Codigo_cger, "Codigo_cger"), Value)
		End Set
	End Property
	
	Public Overridable Property Desc_cger As String
		Get					
			 Return MyBase.GetString(MyBase.GetField(fields.Desc_cger, "Desc_cger"))
			
		End Get
		Set(ByVal Value As String)
		    MyBase.SetString(MyBase.GetField(fields.Desc_cger, "Desc_cger"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Read and written as Byte, which matches the TinyInt parameter declared for this column in
	''' Parameters.
	''' </summary>
	Public Overridable Property Anexos_Cger As Byte
		Get					
			 Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Cger, "Anexos_Cger"))
			
		End Get
		Set(ByVal Value As Byte)
		    MyBase.SetByte(MyBase.GetField(fields.Anexos_Cger, "Anexos_Cger"), Value)
		End Set
	End Property
	
	Public Overridable Property AtInat_cger As Byte
		Get					
			 Return MyBase.GetByte(MyBase.GetField(fields.AtInat_cger, "AtInat_cger"))
			
		End Get
		Set(ByVal Value As Byte)
		    MyBase.SetByte(MyBase.GetField(fields.AtInat_cger, "AtInat_cger"), Value)
		End Set
	End Property


	'ALERTA: os Getters e Setters são utilizados pelo compilador para manipular os dados da coluna.
	'Para trabalhar com esses dados procure utilizar os Getters e Setters da DAL.
	
	Public Overridable Property s_Codigo_cger As String
		Get
			
		' A NULL column comes back as String.Empty, so a caller of the string form cannot tell
		' NULL apart from an empty value.
		If IsColumnNull(CategoriasDeInsumo.ColumnNames.Codigo_cger) Then
			Return String.Empty
		
		Else
		    Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_cger, "Codigo_cger"))	    
		End If
		
		End Get
		Set(ByVal Value As String)
		
			' Assigning "" stores NULL, never an empty string. Any other text is converted by
			' SetStringAsString and then goes through the typed Codigo_cger setter.
			If String.Empty = Value Then
		Me.SetColumnNull(CategoriasDeInsumo.ColumnNames.Codigo_cger)
		Else
			Me.Codigo_cger =  MyBase.SetStringAsString(Value)
		End If
		
		End Set
	End Property
	
	Public Overridable Property s_Desc_cger As String
		Get
			
		If IsColumnNull(CategoriasDeInsumo.ColumnNames.Desc_cger) Then
			Return String.Empty
		
		Else
		    Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_cger, "Desc_cger"))	    
		End If
		
		End Get
		Set(ByVal Value As String)
		
			' Same convention as s_Codigo_cger: an empty string sets the column to NULL.
			If String.Empty = Value Then
		Me.SetColumnNull(CategoriasDeInsumo.ColumnNames.Desc_cger)
		Else
			Me.Desc_cger =  MyBase.SetStringAsString(Value)
		End If
		
		End Set
	End Property
	
	''' <summary>
	''' String form of the tinyint column: a NULL column reads as String.Empty, and any other value
	''' is formatted by GetByteAsString.
	''' </summary>
	Public Overridable Property s_Anexos_Cger As String
		Get
			
		If IsColumnNull(CategoriasDeInsumo.ColumnNames.Anexos_Cger) Then
			Return String.Empty
		
		Else
		    Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Cger, "Anexos_Cger"))	    
		End If
		
		End Get
		Set(ByVal Value As String)
		
			' For example, "" marks Anexos_Cger NULL, while "7" is converted by SetByteAsString
			' and stored through the Byte property.
			If String.Empty = Value Then
		Me.SetColumnNull(CategoriasDeInsumo.ColumnNames.Anexos_Cger)
		Else
			Me.Anexos_Cger =  MyBase.SetByteAsString(Value)
		End If
		
		End Set
	End Property
	
	Public Overridable Property s_AtInat_cger As String
		Get
			
		If IsColumnNull(CategoriasDeInsumo.ColumnNames.AtInat_cger) Then
			Return String.Empty
		
		Else
		    Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_cger, "AtInat_cger"))	    
		End If
		
		End Get
		Set(ByVal Value As String)
		
			' An empty string sets AtInat_cger to NULL; any other text is converted to Byte before
			' it is stored.
			If String.Empty = Value Then
		Me.SetColumnNull(CategoriasDeInsumo.ColumnNames.AtInat_cger)
		Else
			Me.AtInat_cger =  MyBase.SetByteAsString(Value)
		End If
		
		End Set
	End Property


	
	#Region "Where Clause"
		''' <summary>
		''' Builds equality conditions on the owning entity's Query, one WhereParameter per column,
		''' each created the first time its property is read.
		''' </summary>
		<ComVisible(false)>Public Class WhereClause
		
		#Region "TearOff's"
		''' <summary>
		''' Each property read here makes a new WhereParameter with Operand.Equal and adds it to the
		''' Query under QuerySource. Two reads of the same property therefore add two conditions.
		''' </summary>
		<ComVisible(false)>Public class TearOffWhereParameter
			
			Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
		

			Public ReadOnly Property Codigo_cger() As WhereParameter
				Get
					' The column name and the matching parameter are paired here, so the condition
					' is tied to the @Codigo_cger parameter definition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
					Return where					
				End Get
			End Property


			Public ReadOnly Property Desc_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_cger, Parameters.Desc_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
					Return where					
				End Get
			End Property


			Public ReadOnly Property Anexos_Cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
					Return where					
				End Get
			End Property


			Public ReadOnly Property AtInat_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
					Return where					
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the parameter through TearOff. Later reads return that same
		''' object without adding another, until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As WhereParameter 
			Get
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As WhereParameter 
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As WhereParameter 
			Get
				If _Anexos_Cger_W Is Nothing Then
					_Anexos_Cger_W = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As WhereParameter 
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

			Private _Codigo_cger_W As WhereParameter = Nothing
			Private _Desc_cger_W As WhereParameter = Nothing
			Private _Anexos_Cger_W As WhereParameter = Nothing
			Private _AtInat_cger_W As WhereParameter = Nothing


			''' <summary>
			''' The caches and the Query's where list are cleared together. Otherwise the cached
			''' properties would hand back parameters that are no longer part of the query.
			''' </summary>
			Public Sub WhereClauseReset()
		
			_Codigo_cger_W = Nothing
			_Desc_cger_W = Nothing
			_Anexos_Cger_W = Nothing
			_AtInat_cger_W = Nothing
				Me._entity.Query.FlushWhereParameters()
		
			End Sub		
		
		
				
		Private _tearOff As TearOffWhereParameter
		    
		''' <summary>
		''' Created once per WhereClause and reused, so every tear-off read goes to the same entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If
			
				return _tearOff
			End Get
		End Property
		
		
		Public Sub New (ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		End Class
		
		''' <summary>
		''' One WhereClause per entity, created on the first read; the Query it feeds is shared with
		''' the rest of the entity.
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
	''' Mirrors WhereClause, but registers AggregateParameter objects through AddAggregateParameter,
	''' which takes no table name.
	''' </summary>
	<ComVisible(false)>Public Class AggregateClause
	
		#Region "AggregateParameter TearOff's"
		<ComVisible(false)>Public class TearOffAggregateParameter
		
			Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
		
		
		''' <summary>
		''' Like the where tear-offs, each read adds a new aggregate parameter, so the cached
		''' properties below are the way to avoid duplicates.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Codigo_cger() As AggregateParameter 
			Get
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As AggregateParameter 
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As AggregateParameter 
			Get
				If _Anexos_Cger_W Is Nothing Then
					_Anexos_Cger_W = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As AggregateParameter 
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

		Private _Codigo_cger_W As AggregateParameter = Nothing
		Private _Desc_cger_W As AggregateParameter = Nothing
		Private _Anexos_Cger_W As AggregateParameter = Nothing
		Private _AtInat_cger_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query in the same step,
		''' keeping the cache and the query consistent.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_cger_W = Nothing
		_Desc_cger_W = Nothing
		_Anexos_Cger_W = Nothing
		_AtInat_cger_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

		End Sub

	
		Private _tearOff As TearOffAggregateParameter
		    
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
			
				return _tearOff
			End Get
		End Property
	
		Public Sub New (ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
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

	''' <summary>
	''' Builds the column list and the "?" placeholders from the parameters CreateParameters
	''' appends, with "@" removed from each name. With the four parameters this gives INSERT INTO
	''' [CategoriasDeInsumo] ([Codigo_cger],[Desc_cger],[Anexos_Cger],[AtInat_cger]) VALUES
	''' (?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = New UAUADODB.Command()
			Dim pkList as StringBuilder = new StringBuilder
			Dim parms as StringBuilder = new StringBuilder
	
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		' The placeholders are positional, so each column's place in the list must match its
		' parameter's place in cmd.Parameters.
		for each p as UAUADODB.Parameter in cmd.Parameters
		pkList.Append("[")
		pkList.Append(p.Name.Replace("@",""))
		pkList.Append("],")
		parms.Append("?,")
		next


		' Length-1 drops the trailing comma from both builders. This relies on at least one
		' parameter: with none, the length is -1 and ToString throws.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, pkList.ToString(0,pkList.Length-1) , parms.ToString(0, parms.Length-1))

		Return 	cmd
		
	End Function	
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		' Unlike insert, the UPDATE text comes wholly from the base class, which is given the same
		' four parameters.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		
	End Function	
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlWhereClause as StringBuilder = new StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the key parameter is appended, because the DELETE needs nothing but the key
		' condition.
		cmd.Parameters.Append(CategoriasDeInsumo.Parameters.Codigo_cger)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' Same layout as LoadByPrimaryKey: the parameter text comes first, then the statement with
		' the base-class key condition.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		
		Return cmd
		
	End Function	
	
	''' <summary>
	''' The order of appends sets the column order of the INSERT. Each read of a Parameters property
	''' calls CriaADODBAParameter again, so each command gets its own parameter objects.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command )
	
		cmd.Parameters.Append(CategoriasDeInsumo.Parameters.Codigo_cger)
	
		cmd.Parameters.Append(CategoriasDeInsumo.Parameters.Desc_cger)
	
		cmd.Parameters.Append(CategoriasDeInsumo.Parameters.Anexos_Cger)
	
		cmd.Parameters.Append(CategoriasDeInsumo.Parameters.AtInat_cger)
	
	End Sub	
	
	''' <summary>
	''' The only key column; the base class uses this list wherever it needs the primary key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {CategoriasDeInsumo.ColumnNames.Codigo_cger}
	End Function
	
  
	'''<summary>
	'''	Usado para indicar em que registro se deseja posicionar o ponteiro.
	'''	Se index for maior que o número de registros o ponteiro vai para o final e se for
	'''	menor ou igual a 0 vai para o início.
	'''	</summary>	
	'''	<param name="Index">
	'''	Indica qual é a posição do registro.
	'''	</param>
	Public Overloads Sub Item(ByVal Index As Integer)
		' Always rewinds first, then steps forward, so cost grows with Index. Index is zero-based:
		' 2 means two MoveNext calls, reaching the third row. Index equal to or above rowCount
		' moves to the last row, not only Index above it. Index of 0 or less stays on the first
		' row.
		Dim i As Integer
		If Index >= rowCount Then
			rewind()
			' Runs rowCount-1 times. With rowCount 5, i goes from 0 to 3, so four MoveNext calls
			' take the first row to the fifth. With rowCount 0 or 1 the loop body never runs.
			For i = 0 To rowCount -2
			MoveNext()
		Next
			Exit Sub
		ElseIf Index <= 0 Then
			rewind()
			Exit Sub
		End If
		rewind()
		' For example, Index 3 runs MoveNext three times after the rewind.
		For i = 0 To Index - 1
			MoveNext()
		Next		
	End Sub
	
	''' <summary>
	''' Created once and handed to Query.SetJoins at creation, so this property and the Query share
	''' the same JoinsProxy. Join aliases added through it affect the entity's queries.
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
	''' The only check made here is ValidaDadosNotNull. The bare Throw rethrows the original
	''' exception with its stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objCategoriasDeInsumoInfo As CategoriasDeInsumoInfo)
		Try
		
			ValidaDadosNotNull(objCategoriasDeInsumoInfo)
		Catch ex As Exception
		Throw
		End Try
	End Sub
	
	
	Private Sub ValidaDELETE(ByVal Codigo_cger As String)
	End Sub
	
	
	''' <summary>
	''' Collects the names of every missing required field, so one exception reports them all. For
	''' example, when both are Nothing the message argument is "Codigo_cger,Desc_cger,". Anexos_Cger
	''' and AtInat_cger are not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(objCategoriasDeInsumoInfo As CategoriasDeInsumoInfo)
		Dim msgErro As String = ""
		Try
                ' Only Nothing fails this test; an empty string passes.
                If objCategoriasDeInsumoInfo.Codigo_cger Is Nothing then
					msgErro += "Codigo_cger," 
				End If

                If objCategoriasDeInsumoInfo.Desc_cger Is Nothing then
					msgErro += "Desc_cger," 
				End If

				If msgErro <> "" Then
					Throw New ExceptionValoresInvalidos("", msgErro)
				End If
		Catch ex As Exception
			Throw
		End Try
	
	End Sub
	
	''' <summary>Cria um novo registro inicializados com as informações contidas no objeto de passagem.</summary>	
	''' <param name=" objCategoriasDeInsumoInfo">Objeto do tipo de CategoriasDeInsumoInfo.</param>
	Public Overloads Sub AddNew(ByVal objCategoriasDeInsumoInfo As CategoriasDeInsumoInfo )
	
		' Validation runs before any row is touched, so an invalid info object leaves the cursor
		' and the rows unchanged.
		Try		
			ValidaDados(objCategoriasDeInsumoInfo)
			
			' When rows are loaded, FindByPrimaryKey looks for the key first. If it is found, the
			' existing row is overwritten by the assignments below instead of a duplicate being
			' added. A new row is added only when the search ends at EOF or when nothing is
			' loaded.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCategoriasDeInsumoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If		
			
					Me.Codigo_cger = objCategoriasDeInsumoInfo.Codigo_cger
		
					Me.Desc_cger = objCategoriasDeInsumoInfo.Desc_cger
		
			
			' The NULL state of the info object is copied across as NULL, so its typed value is
			' never read for a NULL column.
			If objCategoriasDeInsumoInfo.IsColumnNull(objCategoriasDeInsumoInfo.ColumnNames().Anexos_Cger) Then
				MyBase.SetColumnNull(objCategoriasDeInsumoInfo.ColumnNames().Anexos_Cger)
			Else
				Me.Anexos_Cger = objCategoriasDeInsumoInfo.Anexos_Cger
			End If
			
			
			If objCategoriasDeInsumoInfo.IsColumnNull(objCategoriasDeInsumoInfo.ColumnNames().AtInat_cger) Then
				MyBase.SetColumnNull(objCategoriasDeInsumoInfo.ColumnNames().AtInat_cger)
			Else
				Me.AtInat_cger = objCategoriasDeInsumoInfo.AtInat_cger
			End If
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	
	''' <summary>Adiciona um novo registro.</summary>
	''' <param name = "objCategoriasDeInsumoInfo">Objeto do tipo de CategoriasDeInsumoInfo.</param>
	Public Overloads Sub Insert(ByVal objCategoriasDeInsumoInfo As CategoriasDeInsumoInfo)
		' Validation comes first, so the base Insert is never reached with Codigo_cger or
		' Desc_cger missing.
		Try		
			ValidaDados(objCategoriasDeInsumoInfo)					
			MyBase.Insert(objCategoriasDeInsumoInfo)
				
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary> Altera um registro. </summary>
	''' <param name ="objCategoriasDeInsumoInfo"> Objeto do tipo de CategoriasDeInsumoInfo. </param>
	Public Overloads Sub Alter(ByVal objCategoriasDeInsumoInfo As CategoriasDeInsumoInfo)
	
			   		
		Try		
			' Alter uses the same required-field check as Insert before the base class writes the
			' change.
			ValidaDados(objCategoriasDeInsumoInfo)					
			MyBase.Alter(objCategoriasDeInsumoInfo)
				
		Catch ex As Exception
			Throw
		End Try		
	
	End Sub
	
	''' <summary>Apaga um registro.</summary>	
	''' <param name="Codigo_cger">Valor do campo Codigo_cger.</param>
	Public Overloads Sub Delete(ByVal Codigo_cger As String )
	
		Try
			ValidaDELETE(Codigo_cger)
		
			' Only the key is filled in; the object overload needs nothing more to delete the row.
			Dim objCategoriasDeInsumoInfo As New CategoriasDeInsumoInfo()
	
			   objCategoriasDeInsumoInfo.Codigo_cger = Codigo_cger
		
			Me.Delete(objCategoriasDeInsumoInfo)
		Catch ex As Exception
			Throw
		End Try
		
		
	End Sub
	
	''' <summary>Apaga um registro. </summary>
	''' <param name="objCategoriasDeInsumoInfo">Objeto do tipo de CategoriasDeInsumoInfo.</param>
	Public Overloads Sub Delete(ByVal objCategoriasDeInsumoInfo As CategoriasDeInsumoInfo)	
		Dim objSql As New CategoriasDeInsumo
		
		Try
			ValidaDELETE(objCategoriasDeInsumoInfo.Codigo_cger)
		
			' After the base delete, the matching row is also removed from the rows already
			' loaded, so the in-memory view stays in line with the table.
			MyBase.Delete(objCategoriasDeInsumoInfo )
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor, so the position and filter are saved here and
				' restored afterwards. The caller's current row therefore survives the search.
				Me.ArmazenarPosicaoEFiltro()
				Dim objInfo As New CategoriasDeInsumoInfo()
				
				
			objInfo.Codigo_cger = objCategoriasDeInsumoInfo.Codigo_cger
		
				MyBase.FindByPrimaryKey(objInfo)
				' When the key is not among the loaded rows, nothing is removed locally and the
				' position is still restored.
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
	
	Public Function GetInfoData() As CategoriasDeInsumoInfo
		Dim objCategoriasDeInsumoInfo As New CategoriasDeInsumoInfo()
		' Fields are copied unless the view is at BOF or EOF, where there is no current row. In
		' that case a blank info object is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then		
		
			              
				   objCategoriasDeInsumoInfo.Codigo_cger = Codigo_cger
		        
   							
					objCategoriasDeInsumoInfo.Desc_cger = Desc_cger
		        
   							
	         ' NULL tinyint columns are left unassigned in the info object rather than being
	         ' copied.
	         If Not MyBase.IsColumnNull(CategoriasDeInsumo.ColumnNames.Anexos_Cger) Then
			 objCategoriasDeInsumoInfo.Anexos_Cger = Anexos_Cger
			 End If
   										
	         If Not MyBase.IsColumnNull(CategoriasDeInsumo.ColumnNames.AtInat_cger) Then
			 objCategoriasDeInsumoInfo.AtInat_cger = AtInat_cger
			 End If
  					    	
		End If
		
		Return objCategoriasDeInsumoInfo
		
	End Function
	
		
	
	''' <summary>
	''' Each property builds a fresh parameter on every read. The VarChar sizes are 30 for
	''' Codigo_cger and 50 for Desc_cger, and size 0 is passed for the TinyInt columns.
	''' </summary>
	<ComVisible(false)>Public class Parameters
		Public Shared ReadOnly Property Codigo_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_cger", System.Data.SqlDbType.VarChar, 30)
			End Get 
		End Property
		Public Shared ReadOnly Property Desc_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_cger", System.Data.SqlDbType.VarChar, 50)
			End Get 
		End Property
		Public Shared ReadOnly Property Anexos_Cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cger", System.Data.SqlDbType.TinyInt, 0)
			End Get 
		End Property
		Public Shared ReadOnly Property AtInat_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cger", System.Data.SqlDbType.TinyInt, 0)
			End Get 
		End Property
	End Class
	
	
	'''  Classe para a utilização com classic ASP.
	<ComClass()> 
	Public class CategoriasDeInsumoColumnNames
		
		''' <summary>
		''' A public parameterless constructor is what lets COM clients create this ComClass.
		''' </summary>
		Public Sub New()
		

		End Sub
								
		Public ReadOnly Property Codigo_cger As String
			Get
				Return "Codigo_cger"
			End Get 
		End Property
		
		Public ReadOnly Property Desc_cger As String
			Get
				Return "Desc_cger"
			End Get 
		End Property
		
		Public ReadOnly Property Anexos_Cger As String
			Get
				Return "Anexos_Cger"
			End Get 
		End Property
		
		Public ReadOnly Property AtInat_cger As String
			Get
				Return "AtInat_cger"
			End Get 
		End Property
  
	End Class	
	
	''' <summary>
	''' Cache for ColumnNamesCOM; it stays Nothing until that method is first called.
	''' </summary>
	Private gr as CategoriasDeInsumoColumnNames
	
	''' <summary>
	''' These constants are the names used by the IsColumnNull and SetColumnNull calls and by
	''' GetPrimaryKeyFields, so they must match the table's real column names.
	''' </summary>
	<ComVisible(false)>Public Class ColumnNames
		
		Public Const Codigo_cger As String = "Codigo_cger"
		
		Public Const Desc_cger As String = "Desc_cger"
		
		Public Const Anexos_Cger As String = "Anexos_Cger"
		
		Public Const AtInat_cger As String = "AtInat_cger"
	
	End Class
	
	#Region "Joins"


	''' <summary>
	''' Wraps one JoinParameter. Its column properties cache the JoinCondition they get from
	''' TearOff, and the conditions themselves are stored in that JoinParameter.
	''' </summary>
	<ComVisible(false)>Public Class JoinClause
	

		Public ReadOnly Property Codigo_cger() As JoinCondition 
			Get
				If _Codigo_cger_J Is Nothing Then
					_Codigo_cger_J = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_J
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As JoinCondition 
			Get
				If _Desc_cger_J Is Nothing Then
					_Desc_cger_J = TearOff.Desc_cger
				End If
				Return _Desc_cger_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As JoinCondition 
			Get
				If _Anexos_Cger_J Is Nothing Then
					_Anexos_Cger_J = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_J
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As JoinCondition 
			Get
				If _AtInat_cger_J Is Nothing Then
					_AtInat_cger_J = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_J
			End Get
		End Property

		Private _Codigo_cger_J As JoinCondition = Nothing
		Private _Desc_cger_J As JoinCondition = Nothing
		Private _Anexos_Cger_J As JoinCondition = Nothing
		Private _AtInat_cger_J As JoinCondition = Nothing


		''' <summary>
		''' Result columns are recorded on the wrapped JoinParameter, not on this wrapper, so they
		''' outlive the wrapper object.
		''' </summary>
		Public Sub AddResultColumn(byVal ColumnName as String)
			  _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			 _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

	
		''' <summary>
		''' Clears the parameter's condition dictionary and the four cached conditions together, so
		''' no property returns a condition that has been removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			 _joinparameter.JoinConditions.Clear()
			 _Codigo_cger_J = Nothing
			 _Desc_cger_J = Nothing
			 _Anexos_Cger_J = Nothing
			 _AtInat_cger_J = Nothing
		End Sub

		''' <summary>
		''' The dictionary key is the bare column name when FromJoinClause is Nothing, or
		''' "[alias].[column]" otherwise. An existing entry with that key is returned unchanged, so
		''' Operand only takes effect when the condition is first created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

			Dim FromJoinedFieldName as String
			If FromJoinClause Is Nothing Then
				FromJoinedFieldName = ColumnParameter.Name.Replace("@","")
			Else				
				FromJoinedFieldName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If		
		
			Dim condicao as JoinCondition
			if _joinparameter.JoinConditions.ContainsKey(FromJoinedFieldName) then
				condicao = _joinparameter.JoinConditions(FromJoinedFieldName)
			Else
				condicao = New JoinCondition(FromJoinedFieldName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condicao)
			End if           
			Return condicao
		End Function

		Public Sub New(ByVal JParameter as JoinParameter)
			_joinparameter = JParameter
		End Sub
	
		'Faz com que seja possível usar Junções da Forma Rel.Codigo_cger através da chamada típica [rel = NovaEntidade.Joins.Relacao1];
		Private _joinparameter As JoinParameter
		
		Private _tearOff As TearOffJoinParameter
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
			
				return _tearOff
			End Get
		End Property
		
		#Region "TearOff's"
	
		<ComVisible(false)>Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
		

		Public ReadOnly Property Codigo_cger() As JoinCondition
			Get			
				Dim condicao as JoinCondition

				' Keyed by the bare column name. AddJoinCondition builds the same key when given
				' Nothing and the @Codigo_cger parameter, so the two paths share one entry.
				If _clause.JoinConditions.ContainsKey("Codigo_cger") Then
					condicao = _clause.JoinConditions("Codigo_cger")
				Else
					condicao = new JoinCondition("Codigo_cger", _CategoriasDeInsumo.Parameters.Codigo_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeInsumo")				
					_clause.AddJoinCondition(condicao)
				End If
			
				Return condicao
				
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As JoinCondition
			Get			
				Dim condicao as JoinCondition

				If _clause.JoinConditions.ContainsKey("Desc_cger") Then
					condicao = _clause.JoinConditions("Desc_cger")
				Else
					condicao = new JoinCondition("Desc_cger", _CategoriasDeInsumo.Parameters.Desc_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeInsumo")				
					_clause.AddJoinCondition(condicao)
				End If
			
				Return condicao
				
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As JoinCondition
			Get			
				Dim condicao as JoinCondition

				If _clause.JoinConditions.ContainsKey("Anexos_Cger") Then
					condicao = _clause.JoinConditions("Anexos_Cger")
				Else
					condicao = new JoinCondition("Anexos_Cger", _CategoriasDeInsumo.Parameters.Anexos_Cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeInsumo")				
					_clause.AddJoinCondition(condicao)
				End If
			
				Return condicao
				
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As JoinCondition
			Get			
				Dim condicao as JoinCondition

				If _clause.JoinConditions.ContainsKey("AtInat_cger") Then
					condicao = _clause.JoinConditions("AtInat_cger")
				Else
					condicao = new JoinCondition("AtInat_cger", _CategoriasDeInsumo.Parameters.AtInat_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeInsumo")				
					_clause.AddJoinCondition(condicao)
				End If
			
				Return condicao
				
			End Get
		End Property

		
					private _clause as JoinParameter
		End Class
		#End Region	
		

		
	End Class
	
	
	<ComVisible(false)>Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		''' <summary>
		''' Returns a new JoinClause on every read, so cached conditions live per wrapper. The
		''' conditions are stored in the underlying JoinParameter, though, so the lookup by key
		''' still finds them. An unknown alias returns Nothing.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
			If Me.Contains(JoinedAlias) Then
				Return new JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing 			
			End If		
			End Get
		End Property


		Public Sub New()
		End Sub

	End Class
	

	
	#End Region	
	
	''' <summary>
	''' Holds one Field slot per column. The property accessors pass these slots to GetField
	''' alongside the column names.
	''' </summary>
	Private fields As New MyFields()	
	Private Class MyFields
			
		Public Property Codigo_cger As UAUADODB.Field
		Public Property Desc_cger As UAUADODB.Field
		Public Property Anexos_Cger As UAUADODB.Field
		Public Property AtInat_cger As UAUADODB.Field

	End Class
	
End Class
