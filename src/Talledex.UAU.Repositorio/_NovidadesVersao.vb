' Maps the NovidadesVersao table, with six columns and a key of Modulo_NvV, NumTarefa_NvV and
' Versao_NvV, onto an ADO-backed entity built on SqlClientEntity. Callers first shape a query
' through Where, Aggregate and Joins. Each of these is created lazily and registers its parameters
' or joins on the shared base Query object. Rows are then loaded with LoadAll or LoadByPrimaryKey
' and read or written on the current row through typed properties or their string twins. Changes
' are persisted through AddNew, Insert, Alter and Delete, which take info objects and validate
' them first, while the Get*Command overrides supply the ADO command text and parameters the base
' class runs.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Text


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' MustInherit, so the entity is only used through a derived class that adds no required members
''' here.
''' </summary>
Public MustInherit Class _NovidadesVersao
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()
		' QuerySource is the table name placed into every SQL text built below and passed when
		' where parameters are registered, so it must match the database table exactly.
		Me.QuerySource = "NovidadesVersao"
	End Sub

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' One tear-off per clause, created on first use.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
			
	
			''' <summary>
			''' Each read creates a fresh equality condition and registers it on the query. Reading
			''' this property twice adds two conditions on the same column, unlike the cached
			''' property of the same name on WhereClause.
			''' </summary>
			Public ReadOnly Property Modulo_NvV() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Modulo_NvV, Parameters.Modulo_NvV, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Versao_NvV() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Versao_NvV, Parameters.Versao_NvV, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumTarefa_NvV() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTarefa_NvV, Parameters.NumTarefa_NvV, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescrTarefa_NvV() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrTarefa_NvV, Parameters.DescrTarefa_NvV, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TarefaCritica_NvV() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TarefaCritica_NvV, Parameters.TarefaCritica_NvV, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFrm_NvV() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFrm_NvV, Parameters.CodFrm_NvV, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference used to reach the entity's Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first condition from the tear-off, so repeated reads return the same object
		''' and register it only once per reset.
		''' </summary>
		Public ReadOnly Property Modulo_NvV() As WhereParameter 
			Get
				If _Modulo_NvV_W Is Nothing Then
					_Modulo_NvV_W = TearOff.Modulo_NvV
				End If
				Return _Modulo_NvV_W
			End Get
		End Property

		Public ReadOnly Property Versao_NvV() As WhereParameter 
			Get
				If _Versao_NvV_W Is Nothing Then
					_Versao_NvV_W = TearOff.Versao_NvV
				End If
				Return _Versao_NvV_W
			End Get
		End Property

		Public ReadOnly Property NumTarefa_NvV() As WhereParameter 
			Get
				If _NumTarefa_NvV_W Is Nothing Then
					_NumTarefa_NvV_W = TearOff.NumTarefa_NvV
				End If
				Return _NumTarefa_NvV_W
			End Get
		End Property

		Public ReadOnly Property DescrTarefa_NvV() As WhereParameter 
			Get
				If _DescrTarefa_NvV_W Is Nothing Then
					_DescrTarefa_NvV_W = TearOff.DescrTarefa_NvV
				End If
				Return _DescrTarefa_NvV_W
			End Get
		End Property

		Public ReadOnly Property TarefaCritica_NvV() As WhereParameter 
			Get
				If _TarefaCritica_NvV_W Is Nothing Then
					_TarefaCritica_NvV_W = TearOff.TarefaCritica_NvV
				End If
				Return _TarefaCritica_NvV_W
			End Get
		End Property

		Public ReadOnly Property CodFrm_NvV() As WhereParameter 
			Get
				If _CodFrm_NvV_W Is Nothing Then
					_CodFrm_NvV_W = TearOff.CodFrm_NvV
				End If
				Return _CodFrm_NvV_W
			End Get
		End Property

		Private _Modulo_NvV_W As WhereParameter = Nothing
		Private _Versao_NvV_W As WhereParameter = Nothing
		Private _NumTarefa_NvV_W As WhereParameter = Nothing
		Private _DescrTarefa_NvV_W As WhereParameter = Nothing
		Private _TarefaCritica_NvV_W As WhereParameter = Nothing
		Private _CodFrm_NvV_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing only the cached fields would leave old conditions in the query. Flushing only
		''' the query would leave cached references that are no longer registered, so later edits to
		''' them would have no effect. Both steps are done together.
		''' </summary>
		Public Sub WhereClauseReset()

		_Modulo_NvV_W = Nothing
		_Versao_NvV_W = Nothing
		_NumTarefa_NvV_W = Nothing
		_DescrTarefa_NvV_W = Nothing
		_TarefaCritica_NvV_W = Nothing
		_CodFrm_NvV_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

	''' <summary>
	''' Created once per entity and shared by all callers, so conditions accumulate until
	''' WhereClauseReset is called.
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
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	''' <summary>
	''' Cached like the where properties: the first read registers an aggregate and later reads
	''' return it without adding another.
	''' </summary>
	Public ReadOnly Property Modulo_NvV() As AggregateParameter
		Get
			If _Modulo_NvV_W Is Nothing Then
				_Modulo_NvV_W = TearOff.Modulo_NvV
			End If
			Return _Modulo_NvV_W
		End Get
	End Property

	Public ReadOnly Property Versao_NvV() As AggregateParameter
		Get
			If _Versao_NvV_W Is Nothing Then
				_Versao_NvV_W = TearOff.Versao_NvV
			End If
			Return _Versao_NvV_W
		End Get
	End Property

	Public ReadOnly Property NumTarefa_NvV() As AggregateParameter
		Get
			If _NumTarefa_NvV_W Is Nothing Then
				_NumTarefa_NvV_W = TearOff.NumTarefa_NvV
			End If
			Return _NumTarefa_NvV_W
		End Get
	End Property

	Public ReadOnly Property DescrTarefa_NvV() As AggregateParameter
		Get
			If _DescrTarefa_NvV_W Is Nothing Then
				_DescrTarefa_NvV_W = TearOff.DescrTarefa_NvV
			End If
			Return _DescrTarefa_NvV_W
		End Get
	End Property

	Public ReadOnly Property TarefaCritica_NvV() As AggregateParameter
		Get
			If _TarefaCritica_NvV_W Is Nothing Then
				_TarefaCritica_NvV_W = TearOff.TarefaCritica_NvV
			End If
			Return _TarefaCritica_NvV_W
		End Get
	End Property

	Public ReadOnly Property CodFrm_NvV() As AggregateParameter
		Get
			If _CodFrm_NvV_W Is Nothing Then
				_CodFrm_NvV_W = TearOff.CodFrm_NvV
			End If
			Return _CodFrm_NvV_W
		End Get
	End Property

		Private _Modulo_NvV_W As AggregateParameter = Nothing
		Private _Versao_NvV_W As AggregateParameter = Nothing
		Private _NumTarefa_NvV_W As AggregateParameter = Nothing
		Private _DescrTarefa_NvV_W As AggregateParameter = Nothing
		Private _TarefaCritica_NvV_W As AggregateParameter = Nothing
		Private _CodFrm_NvV_W As AggregateParameter = Nothing

		''' <summary>
		''' Nulls every cached aggregate and flushes the query's aggregate list, keeping the two in
		''' step in the same way as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

	_Modulo_NvV_W = Nothing
	_Versao_NvV_W = Nothing
	_NumTarefa_NvV_W = Nothing
	_DescrTarefa_NvV_W = Nothing
	_TarefaCritica_NvV_W = Nothing
	_CodFrm_NvV_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		''' <summary>
		''' Every read builds and registers a new aggregate for this column, so use the cached
		''' AggregateClause property when a single aggregate is wanted.
		''' </summary>
		Public ReadOnly Property Modulo_NvV() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Modulo_NvV, Parameters.Modulo_NvV)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Versao_NvV() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Versao_NvV, Parameters.Versao_NvV)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumTarefa_NvV() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTarefa_NvV, Parameters.NumTarefa_NvV)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescrTarefa_NvV() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrTarefa_NvV, Parameters.DescrTarefa_NvV)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TarefaCritica_NvV() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TarefaCritica_NvV, Parameters.TarefaCritica_NvV)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodFrm_NvV() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFrm_NvV, Parameters.CodFrm_NvV)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Lazily created and shared, as with Where.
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
	''' Builds a positional INSERT whose column list comes from the parameter names, so columns and
	''' placeholders always line up in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim columnList, paramList As StringBuilder
		columnList = new Stringbuilder()
		paramList = new Stringbuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
	
		Dim param As UAUADODB.Parameter
		For Each param In cmd.Parameters
			columnList.Append("[")
			' Strips the @ prefix, so "@Versao_NvV" becomes the column "[Versao_NvV]".
			columnList.Append(param.Name.Replace("@",""))
			columnList.Append("],")
			paramList.Append("?,")
		Next

		' ToString(0, Length-1) drops the trailing comma, giving "[Modulo_NvV],...,[CodFrm_NvV]"
		' and "?,?,?,?,?,?". The six parameters from CreateParameters keep both builders
		' non-empty, so the length never becomes -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource, columnList.ToString(0, columnList.Length-1), paramList.ToString(0, paramList.Length-1))
		Return cmd
	End Function

	''' <summary>
	''' Appends all six parameters, then lets the base GetSQLUpdate build the text from that
	''' collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
					
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd		
	End Function

	''' <summary>
	''' Only the three key parameters are appended, since a delete needs nothing but the key to
	''' locate the row.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim whereParamSql As StringBuilder
		whereParamSql = new StringBuilder()
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		cmd.Parameters.Append(Parameters.Modulo_NvV)
		cmd.Parameters.Append(Parameters.Versao_NvV)
		cmd.Parameters.Append(Parameters.NumTarefa_NvV)

		' The parameter declaration text from the helper comes first, and the DELETE statement is
		' appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)			

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' The order here fixes the column order of the INSERT and the parameter order passed to
	''' GetSQLUpdate, so adding or reordering a column must be done here.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Modulo_NvV)
		cmd.Parameters.Append(Parameters.Versao_NvV)
		cmd.Parameters.Append(Parameters.NumTarefa_NvV)
		cmd.Parameters.Append(Parameters.DescrTarefa_NvV)
		cmd.Parameters.Append(Parameters.TarefaCritica_NvV)
		cmd.Parameters.Append(Parameters.CodFrm_NvV)

	End Sub

	''' <summary>
	''' The key column names the base class uses for key lookups and key where clauses.
	''' </summary>
	Protected  Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Modulo_NvV",  "NumTarefa_NvV",  "Versao_NvV"}
	End Function


	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class Parameters
	

		Public Shared ReadOnly Property Modulo_NvV As UAUADODB.Parameter
			Get
				' Sizes follow the column widths: 50 characters here, 15 for Versao_NvV, 50 for
				' CodFrm_NvV.
				Return UAUADODBUtil.CriaADODBAParameter("@Modulo_NvV" , SqlDbType.VarChar , 50)
			End Get
		End Property
		



		Public Shared ReadOnly Property Versao_NvV As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Versao_NvV" , SqlDbType.VarChar , 15)
			End Get
		End Property
		



		Public Shared ReadOnly Property NumTarefa_NvV As UAUADODB.Parameter
			Get
				' Size 0 is passed for the fixed-width Int and Bit types.
				Return UAUADODBUtil.CriaADODBAParameter("@NumTarefa_NvV" , SqlDbType.Int , 0)
			End Get
		End Property
		



		Public Shared ReadOnly Property DescrTarefa_NvV As UAUADODB.Parameter
			Get
				' 1073741823 is 2^30 − 1, the maximum character length of an ntext column.
				Return UAUADODBUtil.CriaADODBAParameter("@DescrTarefa_NvV" , SqlDbType.NText , 1073741823)
			End Get
		End Property
		



		Public Shared ReadOnly Property TarefaCritica_NvV As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TarefaCritica_NvV" , SqlDbType.Bit , 0)
			End Get
		End Property
		



		Public Shared ReadOnly Property CodFrm_NvV As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodFrm_NvV" , SqlDbType.VarChar , 50)
			End Get
		End Property
		


	End Class	


	<ComClass()> _
	Public Class NovidadesVersaoColumnNames

			Public ReadOnly Property Modulo_NvV As String
				Get
					Return "Modulo_NvV"
				End Get
			End Property

			Public ReadOnly Property Versao_NvV As String
				Get
					Return "Versao_NvV"
				End Get
			End Property

			Public ReadOnly Property NumTarefa_NvV As String
				Get
					Return "NumTarefa_NvV"
				End Get
			End Property

			Public ReadOnly Property DescrTarefa_NvV As String
				Get
					Return "DescrTarefa_NvV"
				End Get
			End Property

			Public ReadOnly Property TarefaCritica_NvV As String
				Get
					Return "TarefaCritica_NvV"
				End Get
			End Property

			Public ReadOnly Property CodFrm_NvV As String
				Get
					Return "CodFrm_NvV"
				End Get
			End Property

	End Class

	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class ColumnNames

	Public Const Modulo_NvV As String = "Modulo_NvV"
	Public Const Versao_NvV As String = "Versao_NvV"
	Public Const NumTarefa_NvV As String = "NumTarefa_NvV"
	Public Const DescrTarefa_NvV As String = "DescrTarefa_NvV"
	Public Const TarefaCritica_NvV As String = "TarefaCritica_NvV"
	Public Const CodFrm_NvV As String = "CodFrm_NvV"


	End Class

	''' <summary>
	''' Holds the Field handle for each column. The property accessors pass these slots to GetField
	''' together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields
	''' <summary>
	''' Filled lazily by ColumnNamesCOM.
	''' </summary>
	Private iColumnNames As NovidadesVersaoColumnNames
	
	Public Overrides Sub AddNew() 
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Passes no parameters and an unbracketed table name, loading every row into the entity.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim p As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, p, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads at most the row matching the three-part key. The declaration text built from the
	''' ListDictionary comes before the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Modulo_NvV As String, NumTarefa_NvV As Integer, Versao_NvV As String) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		
		' The dictionary is keyed by the parameter objects themselves, with the caller's values as
		' entries.
		parametros.Add(Parameters.Modulo_NvV, Modulo_NvV)
		parametros.Add(Parameters.Versao_NvV, Versao_NvV)
		parametros.Add(Parameters.NumTarefa_NvV, NumTarefa_NvV)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)	
		' wherePrimaryKey is still empty here, so this line ends with "WHERE ". The key condition
		' is only appended to the text on the return line below.
		sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sql & wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates the COM names object on first call and returns the same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As NovidadesVersaoColumnNames
		if iColumnNames Is Nothing then
			iColumnNames = new NovidadesVersaoColumnNames
		End if
		Return iColumnNames
	End Function
	
	
	
	''' <summary>
	''' Maps to NovidadesVersao.Modulo_NvV
	''' </summary>
	Public Overridable Property Modulo_NvV() As string			
		Get
			' Reads the current row's value through the base typed getter. Null handling is left
			' to GetString, so use s_Modulo_NvV when null must show as an empty string.
			Dim tmpField as Field = MyBase.GetField(fields.Modulo_NvV, "Modulo_NvV")
			Return MyBase.GetString(tmpField)
		End Get
		Set(ByVal Value As string)
			Dim FieldModulo_NvV as Field = MyBase.GetField(fields.Modulo_NvV, "Modulo_NvV")
			MyBase.SetString(FieldModulo_NvV, Value)
		End Set
	End Property

	''' <summary>
	''' Maps to NovidadesVersao.Versao_NvV
	''' </summary>
	Public Overridable Property Versao_NvV() As string			
		Get
			Dim tmpField as Field = MyBase.GetField(fields.Versao_NvV, "Versao_NvV")
			Return MyBase.GetString(tmpField)
		End Get
		Set(ByVal Value As string)
			Dim FieldVersao_NvV as Field = MyBase.GetField(fields.Versao_NvV, "Versao_NvV")
			MyBase.SetString(FieldVersao_NvV, Value)
		End Set
	End Property

	''' <summary>
	''' Maps to NovidadesVersao.NumTarefa_NvV
	''' </summary>
	Public Overridable Property NumTarefa_NvV() As integer			
		Get
			Dim tmpField as Field = MyBase.GetField(fields.NumTarefa_NvV, "NumTarefa_NvV")
			Return MyBase.GetInteger(tmpField)
		End Get
		Set(ByVal Value As integer)
			Dim FieldNumTarefa_NvV as Field = MyBase.GetField(fields.NumTarefa_NvV, "NumTarefa_NvV")
			MyBase.SetInteger(FieldNumTarefa_NvV, Value)
		End Set
	End Property

	''' <summary>
	''' Maps to NovidadesVersao.DescrTarefa_NvV
	''' </summary>
	Public Overridable Property DescrTarefa_NvV() As string			
		Get
			Dim tmpField as Field = MyBase.GetField(fields.DescrTarefa_NvV, "DescrTarefa_NvV")
			Return MyBase.GetString(tmpField)
		End Get
		Set(ByVal Value As string)
			Dim FieldDescrTarefa_NvV as Field = MyBase.GetField(fields.DescrTarefa_NvV, "DescrTarefa_NvV")
			MyBase.SetString(FieldDescrTarefa_NvV, Value)
		End Set
	End Property

	''' <summary>
	''' Maps to NovidadesVersao.TarefaCritica_NvV
	''' </summary>
	Public Overridable Property TarefaCritica_NvV() As boolean			
		Get
			Dim tmpField as Field = MyBase.GetField(fields.TarefaCritica_NvV, "TarefaCritica_NvV")
			Return MyBase.GetBoolean(tmpField)
		End Get
		Set(ByVal Value As boolean)
			Dim FieldTarefaCritica_NvV as Field = MyBase.GetField(fields.TarefaCritica_NvV, "TarefaCritica_NvV")
			MyBase.SetBoolean(FieldTarefaCritica_NvV, Value)
		End Set
	End Property

	''' <summary>
	''' Maps to NovidadesVersao.CodFrm_NvV
	''' </summary>
	Public Overridable Property CodFrm_NvV() As string			
		Get
			Dim tmpField as Field = MyBase.GetField(fields.CodFrm_NvV, "CodFrm_NvV")
			Return MyBase.GetString(tmpField)
		End Get
		Set(ByVal Value As string)
			Dim FieldCodFrm_NvV as Field = MyBase.GetField(fields.CodFrm_NvV, "CodFrm_NvV")
			MyBase.SetString(FieldCodFrm_NvV, Value)
		End Set
	End Property


	''' <summary>
	''' Maps to NovidadesVersao.Modulo_NvV
	''' </summary>
	Public Overridable Property s_Modulo_NvV() As String
		Get
			' Null columns come back as an empty string, so "" and null cannot be told apart when
			' read through these s_ properties.
			If IsColumnNull(ColumnNames.Modulo_NvV) Then
				Return String.Empty
			Else
				Dim FieldModulo_NvV as Field = MyBase.GetField(fields.Modulo_NvV, "Modulo_NvV")
				Return MyBase.GetStringAsString(FieldModulo_NvV)
			End If
		End Get
		Set(ByVal Value As string)
			' In VB, comparing a string to String.Empty is also true for Nothing, so both "" and
			' Nothing set the column to null. Any other text is converted and stored through the
			' typed property.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Modulo_NvV)
			Else
     				Me.Modulo_NvV = MyBase.SetStringAsString(Value)
			End if
		End Set
	End Property

	''' <summary>
	''' Maps to NovidadesVersao.Versao_NvV
	''' </summary>
	Public Overridable Property s_Versao_NvV() As String
		Get
			If IsColumnNull(ColumnNames.Versao_NvV) Then
				Return String.Empty
			Else
				Dim FieldVersao_NvV as Field = MyBase.GetField(fields.Versao_NvV, "Versao_NvV")
				Return MyBase.GetStringAsString(FieldVersao_NvV)
			End If
		End Get
		Set(ByVal Value As string)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Versao_NvV)
			Else
     				Me.Versao_NvV = MyBase.SetStringAsString(Value)
			End if
		End Set
	End Property

	''' <summary>
	''' Maps to NovidadesVersao.NumTarefa_NvV
	''' </summary>
	Public Overridable Property s_NumTarefa_NvV() As String
		Get
			If IsColumnNull(ColumnNames.NumTarefa_NvV) Then
				Return String.Empty
			Else
				Dim FieldNumTarefa_NvV as Field = MyBase.GetField(fields.NumTarefa_NvV, "NumTarefa_NvV")
				' An integer column still returns "" when null. Otherwise the base converts it, so
				' a value like 42 comes back as text.
				Return MyBase.GetIntegerAsString(FieldNumTarefa_NvV)
			End If
		End Get
		Set(ByVal Value As string)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumTarefa_NvV)
			Else
     				' Non-empty text is parsed to an integer by the base helper before being
     				' assigned. Text that cannot be parsed fails there.
     				Me.NumTarefa_NvV = MyBase.SetIntegerAsString(Value)
			End if
		End Set
	End Property

	''' <summary>
	''' Maps to NovidadesVersao.DescrTarefa_NvV
	''' </summary>
	Public Overridable Property s_DescrTarefa_NvV() As String
		Get
			If IsColumnNull(ColumnNames.DescrTarefa_NvV) Then
				Return String.Empty
			Else
				Dim FieldDescrTarefa_NvV as Field = MyBase.GetField(fields.DescrTarefa_NvV, "DescrTarefa_NvV")
				Return MyBase.GetStringAsString(FieldDescrTarefa_NvV)
			End If
		End Get
		Set(ByVal Value As string)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DescrTarefa_NvV)
			Else
     				Me.DescrTarefa_NvV = MyBase.SetStringAsString(Value)
			End if
		End Set
	End Property

	''' <summary>
	''' Maps to NovidadesVersao.TarefaCritica_NvV
	''' </summary>
	Public Overridable Property s_TarefaCritica_NvV() As String
		Get
			If IsColumnNull(ColumnNames.TarefaCritica_NvV) Then
				Return String.Empty
			Else
				Dim FieldTarefaCritica_NvV as Field = MyBase.GetField(fields.TarefaCritica_NvV, "TarefaCritica_NvV")
				' Boolean column exposed as text. The format comes from GetBooleanAsString and
				' SetBooleanAsString, so read and write it through the same pair.
				Return MyBase.GetBooleanAsString(FieldTarefaCritica_NvV)
			End If
		End Get
		Set(ByVal Value As string)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TarefaCritica_NvV)
			Else
     				Me.TarefaCritica_NvV = MyBase.SetBooleanAsString(Value)
			End if
		End Set
	End Property

	''' <summary>
	''' Maps to NovidadesVersao.CodFrm_NvV
	''' </summary>
	Public Overridable Property s_CodFrm_NvV() As String
		Get
			If IsColumnNull(ColumnNames.CodFrm_NvV) Then
				Return String.Empty
			Else
				Dim FieldCodFrm_NvV as Field = MyBase.GetField(fields.CodFrm_NvV, "CodFrm_NvV")
				Return MyBase.GetStringAsString(FieldCodFrm_NvV)
			End If
		End Get
		Set(ByVal Value As string)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodFrm_NvV)
			Else
     				Me.CodFrm_NvV = MyBase.SetStringAsString(Value)
			End if
		End Set
	End Property
	

	#Region "Find By..."
	#End Region
			
	#Region "Where Clause"
	#End Region	
	
	#Region "Aggregate Clause"
	#End Region	

	#Region "Where Clauses"
	#End Region	

	#Region "Fields Struct"
	''' <summary>
	''' A plain holder of Field references, one per column, owned by this entity instance.
	''' </summary>
	Private class MyFields		

	Public Property Modulo_NvV as Field
   		Get
   			Return _Modulo_NvV
   		End Get
   		Set
   			_Modulo_NvV = value
   		End Set
	End Property
	Private _Modulo_NvV as Field

	Public Property Versao_NvV as Field
   		Get
   			Return _Versao_NvV
   		End Get
   		Set
   			_Versao_NvV = value
   		End Set
	End Property
	Private _Versao_NvV as Field

	Public Property NumTarefa_NvV as Field
   		Get
   			Return _NumTarefa_NvV
   		End Get
   		Set
   			_NumTarefa_NvV = value
   		End Set
	End Property
	Private _NumTarefa_NvV as Field

	Public Property DescrTarefa_NvV as Field
   		Get
   			Return _DescrTarefa_NvV
   		End Get
   		Set
   			_DescrTarefa_NvV = value
   		End Set
	End Property
	Private _DescrTarefa_NvV as Field

	Public Property TarefaCritica_NvV as Field
   		Get
   			Return _TarefaCritica_NvV
   		End Get
   		Set
   			_TarefaCritica_NvV = value
   		End Set
	End Property
	Private _TarefaCritica_NvV as Field

	Public Property CodFrm_NvV as Field
   		Get
   			Return _CodFrm_NvV
   		End Get
   		Set
   			_CodFrm_NvV = value
   		End Set
	End Property
	Private _CodFrm_NvV as Field


	End Class	
	#End Region	
	
	#Region "JoinParameter"

	#End Region	
	
	#Region "JoinParameter TearOff's"

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
		End Sub

	''' <summary>
	''' The tear-off shares the same JoinParameter, so conditions it adds are visible through this
	''' wrapper too.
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
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
		End  Sub

		''' <summary>
		''' Clears the stored conditions and the cached references together. Otherwise the cached
		''' properties would return conditions no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._Modulo_NvV_J = Nothing
				Me._Versao_NvV_J = Nothing
				Me._NumTarefa_NvV_J = Nothing
				Me._DescrTarefa_NvV_J = Nothing
				Me._TarefaCritica_NvV_J = Nothing
				Me._CodFrm_NvV_J = Nothing
		End Sub

		''' <summary>
		''' Adds or reuses a condition keyed by column text. When a condition for that key already
		''' exists, it is returned unchanged and the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim ColumnName As String

		' With no source clause the key is the bare column name. With one, it is qualified, so
		' alias "NV" and "@Versao_NvV" give "[NV].[Versao_NvV]".
		If FromJoinClause Is Nothing Then
			ColumnName = ColumnParameter.Name.Replace("@", "")
		Else
			ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" &  ColumnParameter.Name.Replace("@", "") & "]"
		End If

			Dim j As JoinCondition

		' The key lookup keeps duplicate calls from adding a second condition on the same column.
		If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			j = Me._joinparameter.JoinConditions(ColumnName)
		Else 
				j = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(j)
		End If

		Return j
		End Function

	''' <summary>
	''' Cached after the first read. The tear-off itself also deduplicates through the dictionary,
	''' so both paths return the same condition.
	''' </summary>
	Public ReadOnly Property Modulo_NvV() As JoinCondition
		Get
			If _Modulo_NvV_J Is Nothing Then
       			_Modulo_NvV_J = TearOff.Modulo_NvV
			End If
			Return _Modulo_NvV_J
		End Get
	End Property

	Public ReadOnly Property Versao_NvV() As JoinCondition
		Get
			If _Versao_NvV_J Is Nothing Then
       			_Versao_NvV_J = TearOff.Versao_NvV
			End If
			Return _Versao_NvV_J
		End Get
	End Property

	Public ReadOnly Property NumTarefa_NvV() As JoinCondition
		Get
			If _NumTarefa_NvV_J Is Nothing Then
       			_NumTarefa_NvV_J = TearOff.NumTarefa_NvV
			End If
			Return _NumTarefa_NvV_J
		End Get
	End Property

	Public ReadOnly Property DescrTarefa_NvV() As JoinCondition
		Get
			If _DescrTarefa_NvV_J Is Nothing Then
       			_DescrTarefa_NvV_J = TearOff.DescrTarefa_NvV
			End If
			Return _DescrTarefa_NvV_J
		End Get
	End Property

	Public ReadOnly Property TarefaCritica_NvV() As JoinCondition
		Get
			If _TarefaCritica_NvV_J Is Nothing Then
       			_TarefaCritica_NvV_J = TearOff.TarefaCritica_NvV
			End If
			Return _TarefaCritica_NvV_J
		End Get
	End Property

	Public ReadOnly Property CodFrm_NvV() As JoinCondition
		Get
			If _CodFrm_NvV_J Is Nothing Then
       			_CodFrm_NvV_J = TearOff.CodFrm_NvV
			End If
			Return _CodFrm_NvV_J
		End Get
	End Property

	Private _Modulo_NvV_J As JoinCondition = Nothing
	Private _Versao_NvV_J As JoinCondition = Nothing
	Private _NumTarefa_NvV_J As JoinCondition = Nothing
	Private _DescrTarefa_NvV_J As JoinCondition = Nothing
	Private _TarefaCritica_NvV_J As JoinCondition = Nothing
	Private _CodFrm_NvV_J As JoinCondition = Nothing

			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter

			<System.Runtime.InteropServices.ComVisible(False)> _
			Public class TearOffJoinParameter
	
				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
	
				Public ReadOnly Property Modulo_NvV() As JoinCondition
					Get
						Dim j As JoinCondition

						' Reuses an existing condition for the column, so repeated reads never add
						' a second entry.
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Modulo_NvV) Then
							j = Me._clause.JoinConditions(ColumnNames.Modulo_NvV)
						Else
							' The new condition defaults to equality and is registered before it
							' is returned, so the caller's later changes apply to the stored
							' object.
							j = New JoinCondition(ColumnNames.Modulo_NvV, Parameters.Modulo_NvV,"", WhereParameter.Operand.Equal, False, Nothing, "NovidadesVersao")
							Me._clause.AddJoinCondition(j)
						End If
		
						Return j
					End Get
				End Property

				Public ReadOnly Property Versao_NvV() As JoinCondition
					Get
						Dim j As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Versao_NvV) Then
							j = Me._clause.JoinConditions(ColumnNames.Versao_NvV)
						Else
							j = New JoinCondition(ColumnNames.Versao_NvV, Parameters.Versao_NvV,"", WhereParameter.Operand.Equal, False, Nothing, "NovidadesVersao")
							Me._clause.AddJoinCondition(j)
						End If
		
						Return j
					End Get
				End Property

				Public ReadOnly Property NumTarefa_NvV() As JoinCondition
					Get
						Dim j As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTarefa_NvV) Then
							j = Me._clause.JoinConditions(ColumnNames.NumTarefa_NvV)
						Else
							j = New JoinCondition(ColumnNames.NumTarefa_NvV, Parameters.NumTarefa_NvV,"", WhereParameter.Operand.Equal, False, Nothing, "NovidadesVersao")
							Me._clause.AddJoinCondition(j)
						End If
		
						Return j
					End Get
				End Property

				Public ReadOnly Property DescrTarefa_NvV() As JoinCondition
					Get
						Dim j As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescrTarefa_NvV) Then
							j = Me._clause.JoinConditions(ColumnNames.DescrTarefa_NvV)
						Else
							j = New JoinCondition(ColumnNames.DescrTarefa_NvV, Parameters.DescrTarefa_NvV,"", WhereParameter.Operand.Equal, False, Nothing, "NovidadesVersao")
							Me._clause.AddJoinCondition(j)
						End If
		
						Return j
					End Get
				End Property

				Public ReadOnly Property TarefaCritica_NvV() As JoinCondition
					Get
						Dim j As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.TarefaCritica_NvV) Then
							j = Me._clause.JoinConditions(ColumnNames.TarefaCritica_NvV)
						Else
							j = New JoinCondition(ColumnNames.TarefaCritica_NvV, Parameters.TarefaCritica_NvV,"", WhereParameter.Operand.Equal, False, Nothing, "NovidadesVersao")
							Me._clause.AddJoinCondition(j)
						End If
		
						Return j
					End Get
				End Property

				Public ReadOnly Property CodFrm_NvV() As JoinCondition
					Get
						Dim j As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodFrm_NvV) Then
							j = Me._clause.JoinConditions(ColumnNames.CodFrm_NvV)
						Else
							j = New JoinCondition(ColumnNames.CodFrm_NvV, Parameters.CodFrm_NvV,"", WhereParameter.Operand.Equal, False, Nothing, "NovidadesVersao")
							Me._clause.AddJoinCondition(j)
						End If
		
						Return j
					End Get
				End Property

				Private _clause As JoinParameter

			End Class
	
	End Class

	#End Region				

	#Region "Helper Functions"
	''' <summary>
	''' Positions the cursor by counting rows from the start. An index of 0 or less stays on the
	''' first row. Index 2 moves twice and lands on the third row. An index of RowCount or more
	''' moves RowCount - 1 times and leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' With zero rows, any index satisfies this test. Rewind is called and the loop from 0 to
		' -2 runs no times.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Runs RowCount − 1 times. For 5 rows it moves 4 times and lands on the fifth row.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Provides access to the composite Joins.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and handed to Query.SetJoins only once, so later joins are
			' added to the same list the query already holds.
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy
				MyBase.Query.SetJoins(Me._joins)
			End If
			Return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
			MyBase.New
		End Sub

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Each lookup returns a new JoinClause wrapper, so its cached _J fields are
					' not shared between lookups. The conditions stored in the underlying
					' JoinParameter persist across them. An unknown alias gives Nothing.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class		

#End Region

#Region "Validações"
''' <summary>
''' Runs the not-null checks before any row write. A bare Throw rethrows with the original stack
''' trace.
''' </summary>
Private Sub ValidaDados(ByVal objNovidadesVersaoInfo As NovidadesVersaoInfo)
	Try
		ValidaDadosNotNull(objNovidadesVersaoInfo)
	Catch ex As Exception
		Throw 'não é validação de negócio. Seja claro! Não trate o erro. Deixe o tratamento para a camada mais superior.
	End Try
End Sub 'Fim de ValidaDados

Private Sub ValidaDELETE(ByVal Modulo_NvV As String, ByVal NumTarefa_NvV As Integer, ByVal Versao_NvV As String)
End Sub

''' <summary>
''' Gathers the names of every missing required column so they are reported in a single exception
''' rather than one at a time.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objNovidadesVersaoInfo As NovidadesVersaoInfo)
	Dim strCampos As String = ""
	Try
		' Only the two string key columns are checked. NumTarefa_NvV is an Integer and cannot be
		' Nothing.
		If objNovidadesVersaoInfo.Modulo_NvV Is Nothing Then
			strCampos &= "Modulo_NvV,"			
		End If

		If objNovidadesVersaoInfo.Versao_NvV Is Nothing Then
			strCampos &= "Versao_NvV,"			
		End If

		' If both are missing, strCampos is "Modulo_NvV,Versao_NvV,", trailing comma included, and
		' is passed to the exception as its second argument.
		If strCampos <> "" Then
			Throw new ExceptionValoresInvalidos("", strCampos)
		End If
	Catch ex As Exception
		Throw 'não é validação de negócio. Seja claro! Não trate o erro. Deixe o tratamento para a camada mais superior.
	End Try
End Sub 'Fim de ValidaDadosNotNull
#End Region

#Region "AddNew, Insert, Alter and Delete"
	''' <summary>
	''' Fills a row of the loaded data from the info object. If a row with the same key is already
	''' loaded it is overwritten in place; otherwise a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objNovidadesVersaoInfo As NovidadesVersaoInfo)
		Try
			ValidaDados(objNovidadesVersaoInfo)
			' With no rows loaded, the key search is skipped and a row is always added.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objNovidadesVersaoInfo)
				' Eof after FindByPrimaryKey means the key was not found. When it is found, the
				' current row is the match, and the assignments below overwrite it.
				If Me.DefaultView.Eof Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Modulo_NvV = objNovidadesVersaoInfo.Modulo_NvV
			Me.Versao_NvV = objNovidadesVersaoInfo.Versao_NvV
			Me.NumTarefa_NvV = objNovidadesVersaoInfo.NumTarefa_NvV
			' Nullable columns copy the info object's null state instead of its value, so a null
			' there stays null here rather than becoming a default.
			If objNovidadesVersaoInfo.IsColumnNull(objNovidadesVersaoInfo.ColumnNames().DescrTarefa_NvV) Then
				MyBase.SetColumnNull(objNovidadesVersaoInfo.ColumnNames().DescrTarefa_NvV)
			Else
				Me.DescrTarefa_NvV = objNovidadesVersaoInfo.DescrTarefa_NvV
			End If
			' TarefaCritica_NvV is copied without a null check, so it always takes the info
			' object's boolean value.
			Me.TarefaCritica_NvV = objNovidadesVersaoInfo.TarefaCritica_NvV
			If objNovidadesVersaoInfo.IsColumnNull(objNovidadesVersaoInfo.ColumnNames().CodFrm_NvV) Then
				MyBase.SetColumnNull(objNovidadesVersaoInfo.ColumnNames().CodFrm_NvV)
			Else
				Me.CodFrm_NvV = objNovidadesVersaoInfo.CodFrm_NvV
			End If
		Catch ex As Exception
			Throw 'não é validação de negócio. Seja claro! Não trate o erro. Deixe o tratamento para a camada mais superior.
		End Try
	End Sub

	''' <summary>
	''' Validates, then leaves the database insert to the base class with the same info object.
	''' </summary>
	Public Overloads Sub Insert(ByVal objNovidadesVersaoInfo As NovidadesVersaoInfo)
		Try
			ValidaDados(objNovidadesVersaoInfo)
			MyBase.Insert(objNovidadesVersaoInfo)
		Catch ex As Exception
			Throw 'não é validação de negócio. Seja claro! Não trate o erro. Deixe o tratamento para a camada mais superior.
		End Try
	End Sub

	''' <summary>
	''' Same validation as Insert before the base update.
	''' </summary>
	Public Overloads Sub Alter(ByVal objNovidadesVersaoInfo As NovidadesVersaoInfo)
		Try
		ValidaDados(objNovidadesVersaoInfo)	
			MyBase.Alter(objNovidadesVersaoInfo)
		Catch ex As Exception
			Throw 'não é validação de negócio. Seja claro! Não trate o erro. Deixe o tratamento para a camada mais superior.
		End Try
	End Sub

	''' <summary>
	''' Wraps the three key values in a new info object and delegates to the info overload, so both
	''' overloads follow the same path.
	''' </summary>
	Public Overloads Sub Delete(ByVal Modulo_NvV As String, ByVal NumTarefa_NvV As Integer, ByVal Versao_NvV As String)
		Try
			ValidaDELETE(Modulo_NvV, NumTarefa_NvV, Versao_NvV)
			Dim onovidadesVersaoInfo As NovidadesVersaoInfo = New NovidadesVersaoInfo
			onovidadesVersaoInfo.Modulo_NvV = Modulo_NvV
			onovidadesVersaoInfo.Versao_NvV = Versao_NvV
			onovidadesVersaoInfo.NumTarefa_NvV = NumTarefa_NvV
			Delete(onovidadesVersaoInfo)
		Catch ex As Exception
			Throw 'não é validação de negócio. Seja claro! Não trate o erro. Deixe o tratamento para a camada mais superior.
		End Try
	End Sub

	''' <summary>
	''' Deletes in the database through the base class, then removes the matching row from the
	''' loaded data so it no longer shows.
	''' </summary>
	Public Overloads Sub Delete(ByVal objNovidadesVersaoInfo As NovidadesVersaoInfo)
		Dim obj As NovidadesVersao = new NovidadesVersao()
		Try
			ValidaDELETE(objNovidadesVersaoInfo.Modulo_NvV, objNovidadesVersaoInfo.NumTarefa_NvV, objNovidadesVersaoInfo.Versao_NvV)
			' The database delete runs first, so the loaded data is only touched if it did not
			' throw.
			MyBase.Delete(objNovidadesVersaoInfo)
			' With nothing loaded there is no local row to remove.
			If MyBase.RowCount <> 0 Then
				' Saves the cursor position and filter, because FindByPrimaryKey below moves the
				' cursor.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim infoBusca As NovidadesVersaoInfo
				infoBusca = New NovidadesVersaoInfo
				infoBusca.Modulo_NvV = objNovidadesVersaoInfo.Modulo_NvV
				infoBusca.Versao_NvV = objNovidadesVersaoInfo.Versao_NvV
				infoBusca.NumTarefa_NvV = objNovidadesVersaoInfo.NumTarefa_NvV
				MyBase.FindByPrimaryKey(infoBusca)
				If Not Me.DefaultView.Eof Then
					' Deletes only the current row and accepts just that change, so the removal is
					' not left pending for a later save.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Restores the saved position and filter whether or not a match was found.
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw 'não é validação de negócio. Seja claro! Não trate o erro. Deixe o tratamento para a camada mais superior.
		End Try
	End Sub
#End Region

#Region "GetInfoData"
	''' <summary>
	''' Copies the current row into a new info object. With no current row (Eof or Bof true) it
	''' returns a blank object.
	''' </summary>
	Public Overloads Function GetInfoData() As NovidadesVersaoInfo
		Dim objInfo As NovidadesVersaoInfo = New NovidadesVersaoInfo

		' Bof is checked as well as Eof, so an empty view or a cursor before the first row also
		' yields the blank object.
		If MyBase.DefaultView.Eof OrElse MyBase.DefaultView.Bof Then
			Return objInfo
		End If

		objInfo.Modulo_NvV = Me.Modulo_NvV
		objInfo.Versao_NvV = Me.Versao_NvV
		objInfo.NumTarefa_NvV = Me.NumTarefa_NvV
		' Null columns are left unset on the info object instead of being copied as a default
		' value.
		If Not MyBase.IsColumnNull(ColumnNames.DescrTarefa_NvV) Then
			objInfo.DescrTarefa_NvV = Me.DescrTarefa_NvV
		End If
		objInfo.TarefaCritica_NvV = Me.TarefaCritica_NvV
		If Not MyBase.IsColumnNull(ColumnNames.CodFrm_NvV) Then
			objInfo.CodFrm_NvV = Me.CodFrm_NvV
		End If
		Return objInfo
	End Function
#End Region

End Class
