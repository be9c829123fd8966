' Maps one database table of fourteen columns, keyed by six of them, onto an ADO-based entity that
' can load rows, build insert, update and delete commands, and read and write the current row.
' Each SQL text takes its table name from QuerySource, and every command parameter comes from the
' nested Parameters factory, so names, types and widths are defined in one place. The nested
' WhereClause, AggregateClause and JoinClause helpers attach filter, aggregate and join entries to
' the inherited Query, each with a cached path and an uncached TearOff path. The component methods
' at the end check an Info object for missing required fields before handing it to the base
' Insert, Alter or Delete. AddNew and Delete also search the loaded rows by key, so the rows in
' memory stay in step with the table.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text

'/// <summary>
'/// Encapsulates the 'EquipProtecaoAmbTrab' table
'/// </summary>

Public MustInherit Class _EquipProtecaoAmbTrab
	Inherits SqlClientEntity

	''' <summary>
	''' Every SQL text built by this class takes its table name from QuerySource, so this must
	''' be set before any load, insert, update or delete.
	''' </summary>
	Public Sub New() 
		' LoadAll concatenates this value without brackets, while LoadByPrimaryKey,
		' GetInsertCommand and GetDeleteCommand wrap it in square brackets, so the text must be a
		' table name that is valid in both forms.
		Me.QuerySource = "EquipProtecaoAmbTrab"
	End Sub

	''' <summary>
	''' Only forwards to the base. The Overloads AddNew that takes an Info object calls
	''' MyBase.AddNew directly, so that path does not pass through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads every row of the table. No parameter list is passed because the statement has no
	''' placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim paramList As ListDictionary = Nothing
		
		' The Boolean from LoadFromSql is returned unchanged. The statement has no ORDER BY, so
		' SQL Server returns the rows in no guaranteed order and callers must not rely on it.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	
	End Function
	
	''' <summary>
	''' The arguments are in the same alphabetical order as GetPrimaryKeyFields and Delete. The
	''' parameters below are added in table-column order instead, and the declaration prefix is
	''' generated from that list.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodAmbTr_epa As String, ByVal CodEqiProtec_epa As String, ByVal CodObr_epa As String, ByVal CodTes_epa As String, ByVal EmpObr_epa As Short, ByVal TipoTabTes_epa As Short) As Boolean


		' ListDictionary keeps entries in insertion order, so the generated declaration prefix
		' lists the parameters in the order of the Add calls below, not in the argument order.
		Dim paramList As ListDictionary = New ListDictionary()
		Dim plusParam As String = ""
		
		' Each key is a freshly built Parameter from the Parameters factory and each value is the
		' raw argument. The two Short arguments go in as boxed Short values.
		paramList.Add(_EquipProtecaoAmbTrab.Parameters.CodAmbTr_epa, CodAmbTr_epa)
		paramList.Add(_EquipProtecaoAmbTrab.Parameters.CodTes_epa, CodTes_epa)
		paramList.Add(_EquipProtecaoAmbTrab.Parameters.TipoTabTes_epa, TipoTabTes_epa)
		paramList.Add(_EquipProtecaoAmbTrab.Parameters.CodObr_epa, CodObr_epa)
		paramList.Add(_EquipProtecaoAmbTrab.Parameters.EmpObr_epa, EmpObr_epa)
		paramList.Add(_EquipProtecaoAmbTrab.Parameters.CodEqiProtec_epa, CodEqiProtec_epa)
           
		' The declaration prefix is generated from paramList, so all six key values must
		' already be in the list when this runs.
		Dim SQL AS string = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' plusParam is still empty here. The key condition comes only from GetWherePrimaryKey,
		' appended when the statement is passed to LoadFromSql below.
		SQL = SQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " + plusParam 
		

		plusParam = Me.GetWherePrimaryKey()

		' The same paramList that produced the declaration prefix goes with the statement, so the
		' prefix and the values come from one list. The Boolean from LoadFromSql is returned as
		' is.
		Return MyBase.LoadFromSql(SQL + plusParam, paramList, CommandTypeEnum.adCmdText)


	End Function

	''' <summary>
	''' COM clients cannot see the ColumnNames constants because that class is hidden from COM.
	''' This lazily created instance exposes the same names as read-only properties.
	''' </summary>
	Public Function ColumnNamesCOM() As EquipProtecaoAmbTrabColumnNames
		' The object is built on the first call only. Every later call returns that same instance,
		' which holds no state besides properties that return constant text.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New EquipProtecaoAmbTrabColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called.
	''' </summary>
	Private _columnNamesCOM As EquipProtecaoAmbTrabColumnNames

	#Region "Parameters"
	''' <summary>
	''' Each property builds a new Parameter on every access, so two reads never share one
	''' object or its value. The sizes match the varchar widths of the columns: 30, 20, 5, 10
	''' and 8. Fixed-size types pass 0.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters 
		
		Public Shared ReadOnly Property CodAmbTr_epa As Parameter
			Get
				' The text after "@" must equal the column name exactly. GetInsertCommand strips
				' "@" to build the INSERT column list, and AddJoinCondition strips it to build
				' join keys, so a mismatch here would name a column that does not exist.
				Return UAUADODBUtil.CriaADODBAParameter("@CodAmbTr_epa", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodTes_epa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodTes_epa", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoTabTes_epa As Parameter
			Get
				' SmallInt with size 0. The Short properties TipoTabTes_epa and EmpObr_epa read
				' and write values of this column type, and LoadByPrimaryKey and Delete take them
				' as Short arguments.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoTabTes_epa", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodObr_epa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodObr_epa", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property EmpObr_epa As Parameter
			Get
				' Second SmallInt key column. Like TipoTabTes_epa it takes size 0, because
				' fixed-size types need no width.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpObr_epa", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodEqiProtec_epa As Parameter
			Get
				' Widest of the six key columns that follow CodObr_epa, at 10 characters. Values
				' longer than the declared width do not fit the parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@CodEqiProtec_epa", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property EficaciaEpi_epa As Parameter
			Get
				' Bit maps to the Boolean properties. Six of the fourteen columns use this type:
				' EficaciaEpi_epa, MedProtecao_epa, CondFuncto_epa, PrzValid_epa,
				' PeriodicTroca_epa and Higienizacao_epa.
				Return UAUADODBUtil.CriaADODBAParameter("@EficaciaEpi_epa", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property MedProtecao_epa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MedProtecao_epa", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CondFuncto_epa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CondFuncto_epa", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property PrzValid_epa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrzValid_epa", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property PeriodicTroca_epa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PeriodicTroca_epa", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Higienizacao_epa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Higienizacao_epa", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_epa As Parameter
			Get
				' UsrAlt_epa is the narrowest text column at 8 characters. ValidaDadosNotNull
				' treats it as required.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_epa", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_epa As Parameter
			Get
				' DateTime with size 0. The DataAlt_epa property and its s_ variant read and write
				' this column.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_epa", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
	End Class
	#End Region	
	
	#Region "ColumnNames"
	''' <summary>
	''' COM-visible mirror of ColumnNames. Each property returns the same text as the constant
	''' of the same name.
	''' </summary>
	<ComClass()> _
	Public Class EquipProtecaoAmbTrabColumnNames

		''' <summary>
		''' Each property returns a literal equal to the ColumnNames constant of the same name.
		''' Adding or renaming a column means changing both classes, because nothing ties the two
		''' lists together.
		''' </summary>
		Public ReadOnly Property CodAmbTr_epa As String
			Get
				Return "CodAmbTr_epa"
			End Get
		End Property

		Public ReadOnly Property CodTes_epa As String
			Get
				Return "CodTes_epa"
			End Get
		End Property

		Public ReadOnly Property TipoTabTes_epa As String
			Get
				Return "TipoTabTes_epa"
			End Get
		End Property

		Public ReadOnly Property CodObr_epa As String
			Get
				Return "CodObr_epa"
			End Get
		End Property

		Public ReadOnly Property EmpObr_epa As String
			Get
				Return "EmpObr_epa"
			End Get
		End Property

		Public ReadOnly Property CodEqiProtec_epa As String
			Get
				Return "CodEqiProtec_epa"
			End Get
		End Property

		Public ReadOnly Property EficaciaEpi_epa As String
			Get
				Return "EficaciaEpi_epa"
			End Get
		End Property

		Public ReadOnly Property MedProtecao_epa As String
			Get
				Return "MedProtecao_epa"
			End Get
		End Property

		Public ReadOnly Property CondFuncto_epa As String
			Get
				Return "CondFuncto_epa"
			End Get
		End Property

		Public ReadOnly Property PrzValid_epa As String
			Get
				Return "PrzValid_epa"
			End Get
		End Property

		Public ReadOnly Property PeriodicTroca_epa As String
			Get
				Return "PeriodicTroca_epa"
			End Get
		End Property

		Public ReadOnly Property Higienizacao_epa As String
			Get
				Return "Higienizacao_epa"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_epa As String
			Get
				Return "UsrAlt_epa"
			End Get
		End Property

		Public ReadOnly Property DataAlt_epa As String
			Get
				Return "DataAlt_epa"
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Column-name constants used by the where, aggregate and join helpers. They must match the
	''' database column names exactly.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
       
		Public Const CodAmbTr_epa As String = "CodAmbTr_epa"
		Public Const CodTes_epa As String = "CodTes_epa"
		Public Const TipoTabTes_epa As String = "TipoTabTes_epa"
		Public Const CodObr_epa As String = "CodObr_epa"
		Public Const EmpObr_epa As String = "EmpObr_epa"
		Public Const CodEqiProtec_epa As String = "CodEqiProtec_epa"
		Public Const EficaciaEpi_epa As String = "EficaciaEpi_epa"
		Public Const MedProtecao_epa As String = "MedProtecao_epa"
		Public Const CondFuncto_epa As String = "CondFuncto_epa"
		Public Const PrzValid_epa As String = "PrzValid_epa"
		Public Const PeriodicTroca_epa As String = "PeriodicTroca_epa"
		Public Const Higienizacao_epa As String = "Higienizacao_epa"
		Public Const UsrAlt_epa As String = "UsrAlt_epa"
		Public Const DataAlt_epa As String = "DataAlt_epa"

	End Class
	#End Region	

	#Region "Where Clause"
	''' <summary>
	''' Collects filter conditions on this entity's query. The plain properties add a condition
	''' once and then return the cached one. TearOff adds a new condition on every access, for
	''' example two conditions on the same column to express a range.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Every condition built through this clause goes to this entity's Query together with the
		''' entity's QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per WhereClause. Its getters add to the query every time they are read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off holds a back reference to this clause so its getters can reach
				' _entity. It is created once and reused for every TearOff read.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' These getters skip the caches in WhereClause. Callers use them directly to add extra
		''' conditions, and the cached properties call them once to create their first condition.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property CodAmbTr_epa() As WhereParameter
				Get
					' Each read creates and registers a new condition. Reading the property
					' twice filters the column twice.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodAmbTr_epa, Parameters.CodAmbTr_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CodTes_epa() As WhereParameter
				Get
					' Same pattern for CodTes_epa: a new Equal condition is built with the shared
					' Parameters entry and registered on every read.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodTes_epa, Parameters.CodTes_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property TipoTabTes_epa() As WhereParameter
				Get
					' Every tear-off condition starts with the Equal operand, whichever column it
					' is for.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoTabTes_epa, Parameters.TipoTabTes_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CodObr_epa() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodObr_epa, Parameters.CodObr_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property EmpObr_epa() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.EmpObr_epa, Parameters.EmpObr_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CodEqiProtec_epa() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodEqiProtec_epa, Parameters.CodEqiProtec_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property EficaciaEpi_epa() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.EficaciaEpi_epa, Parameters.EficaciaEpi_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property MedProtecao_epa() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.MedProtecao_epa, Parameters.MedProtecao_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CondFuncto_epa() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CondFuncto_epa, Parameters.CondFuncto_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property PrzValid_epa() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PrzValid_epa, Parameters.PrzValid_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property PeriodicTroca_epa() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PeriodicTroca_epa, Parameters.PeriodicTroca_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Higienizacao_epa() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Higienizacao_epa, Parameters.Higienizacao_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_epa() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_epa, Parameters.UsrAlt_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataAlt_epa() As WhereParameter
				Get
					' DataAlt_epa follows the same pattern. Two reads of this property give two
					' registered conditions on the date column, which is how a range over two
					' bounds can be expressed.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAlt_epa, Parameters.DataAlt_epa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			''' <summary>
			''' Refers to the owning WhereClause. Its private _entity is reachable here because
			''' TearOffWhereParameter is nested inside WhereClause.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached: only the first read adds a condition to the query. Later reads return that
		''' same object until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property CodAmbTr_epa() As WhereParameter 
			Get
				If _CodAmbTr_epa_W Is Nothing Then
					_CodAmbTr_epa_W = TearOff.CodAmbTr_epa
				End If
				Return _CodAmbTr_epa_W
			End Get
		End Property

		''' <summary>
		''' Example: reading Where.CodTes_epa twice adds one condition, and reading
		''' Where.TearOff.CodTes_epa twice then adds two more, so the query holds three conditions
		''' on that column.
		''' </summary>
		Public ReadOnly Property CodTes_epa() As WhereParameter 
			Get
				If _CodTes_epa_W Is Nothing Then
					_CodTes_epa_W = TearOff.CodTes_epa
				End If
				Return _CodTes_epa_W
			End Get
		End Property

		Public ReadOnly Property TipoTabTes_epa() As WhereParameter 
			Get
				If _TipoTabTes_epa_W Is Nothing Then
					_TipoTabTes_epa_W = TearOff.TipoTabTes_epa
				End If
				Return _TipoTabTes_epa_W
			End Get
		End Property

		Public ReadOnly Property CodObr_epa() As WhereParameter 
			Get
				If _CodObr_epa_W Is Nothing Then
					_CodObr_epa_W = TearOff.CodObr_epa
				End If
				Return _CodObr_epa_W
			End Get
		End Property

		Public ReadOnly Property EmpObr_epa() As WhereParameter 
			Get
				If _EmpObr_epa_W Is Nothing Then
					_EmpObr_epa_W = TearOff.EmpObr_epa
				End If
				Return _EmpObr_epa_W
			End Get
		End Property

		Public ReadOnly Property CodEqiProtec_epa() As WhereParameter 
			Get
				If _CodEqiProtec_epa_W Is Nothing Then
					_CodEqiProtec_epa_W = TearOff.CodEqiProtec_epa
				End If
				Return _CodEqiProtec_epa_W
			End Get
		End Property

		Public ReadOnly Property EficaciaEpi_epa() As WhereParameter 
			Get
				If _EficaciaEpi_epa_W Is Nothing Then
					_EficaciaEpi_epa_W = TearOff.EficaciaEpi_epa
				End If
				Return _EficaciaEpi_epa_W
			End Get
		End Property

		Public ReadOnly Property MedProtecao_epa() As WhereParameter 
			Get
				If _MedProtecao_epa_W Is Nothing Then
					_MedProtecao_epa_W = TearOff.MedProtecao_epa
				End If
				Return _MedProtecao_epa_W
			End Get
		End Property

		Public ReadOnly Property CondFuncto_epa() As WhereParameter 
			Get
				If _CondFuncto_epa_W Is Nothing Then
					_CondFuncto_epa_W = TearOff.CondFuncto_epa
				End If
				Return _CondFuncto_epa_W
			End Get
		End Property

		Public ReadOnly Property PrzValid_epa() As WhereParameter 
			Get
				If _PrzValid_epa_W Is Nothing Then
					_PrzValid_epa_W = TearOff.PrzValid_epa
				End If
				Return _PrzValid_epa_W
			End Get
		End Property

		Public ReadOnly Property PeriodicTroca_epa() As WhereParameter 
			Get
				If _PeriodicTroca_epa_W Is Nothing Then
					_PeriodicTroca_epa_W = TearOff.PeriodicTroca_epa
				End If
				Return _PeriodicTroca_epa_W
			End Get
		End Property

		Public ReadOnly Property Higienizacao_epa() As WhereParameter 
			Get
				If _Higienizacao_epa_W Is Nothing Then
					_Higienizacao_epa_W = TearOff.Higienizacao_epa
				End If
				Return _Higienizacao_epa_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_epa() As WhereParameter 
			Get
				If _UsrAlt_epa_W Is Nothing Then
					_UsrAlt_epa_W = TearOff.UsrAlt_epa
				End If
				Return _UsrAlt_epa_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_epa() As WhereParameter 
			Get
				If _DataAlt_epa_W Is Nothing Then
					_DataAlt_epa_W = TearOff.DataAlt_epa
				End If
				Return _DataAlt_epa_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means no condition has been registered through the
		''' plain property since the last WhereClauseReset.
		''' </summary>
		Private _CodAmbTr_epa_W As WhereParameter = Nothing
		Private _CodTes_epa_W As WhereParameter = Nothing
		Private _TipoTabTes_epa_W As WhereParameter = Nothing
		Private _CodObr_epa_W As WhereParameter = Nothing
		Private _EmpObr_epa_W As WhereParameter = Nothing
		Private _CodEqiProtec_epa_W As WhereParameter = Nothing
		Private _EficaciaEpi_epa_W As WhereParameter = Nothing
		Private _MedProtecao_epa_W As WhereParameter = Nothing
		Private _CondFuncto_epa_W As WhereParameter = Nothing
		Private _PrzValid_epa_W As WhereParameter = Nothing
		Private _PeriodicTroca_epa_W As WhereParameter = Nothing
		Private _Higienizacao_epa_W As WhereParameter = Nothing
		Private _UsrAlt_epa_W As WhereParameter = Nothing
		Private _DataAlt_epa_W As WhereParameter = Nothing
		
		''' <summary>
		''' Clears both the cached conditions and the query's where list. Clearing only one
		''' would leave the caches pointing at conditions the query no longer holds, or the
		''' query holding conditions no cached property can reach.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodAmbTr_epa_W = Nothing
			_CodTes_epa_W = Nothing
			_TipoTabTes_epa_W = Nothing
			_CodObr_epa_W = Nothing
			_EmpObr_epa_W = Nothing
			_CodEqiProtec_epa_W = Nothing
			_EficaciaEpi_epa_W = Nothing
			_MedProtecao_epa_W = Nothing
			_CondFuncto_epa_W = Nothing
			_PrzValid_epa_W = Nothing
			_PeriodicTroca_epa_W = Nothing
			_Higienizacao_epa_W = Nothing
			_UsrAlt_epa_W = Nothing
			_DataAlt_epa_W = Nothing
	
			' Conditions added through TearOff have no cache slot, and this flush is the only step
			' in the reset that removes them from the query.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		''' <summary>
		''' WhereClauseReset does not clear this reference. The tear-off holds nothing but its link
		''' back to the clause, so it stays valid after a reset.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created once per entity, so the cached conditions live as long as the entity unless
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' The clause is created on first read and then kept. Its caches therefore persist
			' between loads unless WhereClauseReset is called.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Where is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause, applied to the query's aggregate list. Plain properties
	''' register once per column; TearOff registers a new aggregate on every read, for example
	''' two different aggregates over one column.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Every aggregate built through this clause is added to this entity's Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created once per AggregateClause and reused for every TearOff read, just as in
				' WhereClause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' As with the where tear-off, these getters skip the caches and register a new entry on
		''' every read.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property CodAmbTr_epa() As AggregateParameter
				Get
					' Each read appends a new aggregate to the query.
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodAmbTr_epa, Parameters.CodAmbTr_epa)
					' Unlike the where registration, no QuerySource is passed with the aggregate.
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property CodTes_epa() As AggregateParameter
				Get
					' Same pattern: each read of CodTes_epa registers one more aggregate on that
					' column.
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodTes_epa, Parameters.CodTes_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property TipoTabTes_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoTabTes_epa, Parameters.TipoTabTes_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property CodObr_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodObr_epa, Parameters.CodObr_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property EmpObr_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.EmpObr_epa, Parameters.EmpObr_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property CodEqiProtec_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodEqiProtec_epa, Parameters.CodEqiProtec_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property EficaciaEpi_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.EficaciaEpi_epa, Parameters.EficaciaEpi_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property MedProtecao_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.MedProtecao_epa, Parameters.MedProtecao_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property CondFuncto_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CondFuncto_epa, Parameters.CondFuncto_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property PrzValid_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PrzValid_epa, Parameters.PrzValid_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property PeriodicTroca_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PeriodicTroca_epa, Parameters.PeriodicTroca_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Higienizacao_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Higienizacao_epa, Parameters.Higienizacao_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_epa, Parameters.UsrAlt_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property DataAlt_epa() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_epa, Parameters.DataAlt_epa)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property


			''' <summary>
			''' Refers to the owning AggregateClause. Its private _entity is reachable because this
			''' class is nested inside it.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached: the aggregate is added on first read only, until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property CodAmbTr_epa() As AggregateParameter 
			Get
				' Example: reading Aggregate.CodAmbTr_epa twice registers one aggregate. Reading
				' Aggregate.TearOff.CodAmbTr_epa afterwards adds a second one on the same column,
				' and that one is not cached.
				If _CodAmbTr_epa_W Is Nothing Then
					_CodAmbTr_epa_W = TearOff.CodAmbTr_epa
				End If
				Return _CodAmbTr_epa_W
			End Get
		End Property

		Public ReadOnly Property CodTes_epa() As AggregateParameter 
			Get
				If _CodTes_epa_W Is Nothing Then
					_CodTes_epa_W = TearOff.CodTes_epa
				End If
				Return _CodTes_epa_W
			End Get
		End Property

		Public ReadOnly Property TipoTabTes_epa() As AggregateParameter 
			Get
				If _TipoTabTes_epa_W Is Nothing Then
					_TipoTabTes_epa_W = TearOff.TipoTabTes_epa
				End If
				Return _TipoTabTes_epa_W
			End Get
		End Property

		Public ReadOnly Property CodObr_epa() As AggregateParameter 
			Get
				If _CodObr_epa_W Is Nothing Then
					_CodObr_epa_W = TearOff.CodObr_epa
				End If
				Return _CodObr_epa_W
			End Get
		End Property

		Public ReadOnly Property EmpObr_epa() As AggregateParameter 
			Get
				If _EmpObr_epa_W Is Nothing Then
					_EmpObr_epa_W = TearOff.EmpObr_epa
				End If
				Return _EmpObr_epa_W
			End Get
		End Property

		Public ReadOnly Property CodEqiProtec_epa() As AggregateParameter 
			Get
				If _CodEqiProtec_epa_W Is Nothing Then
					_CodEqiProtec_epa_W = TearOff.CodEqiProtec_epa
				End If
				Return _CodEqiProtec_epa_W
			End Get
		End Property

		Public ReadOnly Property EficaciaEpi_epa() As AggregateParameter 
			Get
				If _EficaciaEpi_epa_W Is Nothing Then
					_EficaciaEpi_epa_W = TearOff.EficaciaEpi_epa
				End If
				Return _EficaciaEpi_epa_W
			End Get
		End Property

		Public ReadOnly Property MedProtecao_epa() As AggregateParameter 
			Get
				If _MedProtecao_epa_W Is Nothing Then
					_MedProtecao_epa_W = TearOff.MedProtecao_epa
				End If
				Return _MedProtecao_epa_W
			End Get
		End Property

		Public ReadOnly Property CondFuncto_epa() As AggregateParameter 
			Get
				If _CondFuncto_epa_W Is Nothing Then
					_CondFuncto_epa_W = TearOff.CondFuncto_epa
				End If
				Return _CondFuncto_epa_W
			End Get
		End Property

		Public ReadOnly Property PrzValid_epa() As AggregateParameter 
			Get
				If _PrzValid_epa_W Is Nothing Then
					_PrzValid_epa_W = TearOff.PrzValid_epa
				End If
				Return _PrzValid_epa_W
			End Get
		End Property

		Public ReadOnly Property PeriodicTroca_epa() As AggregateParameter 
			Get
				If _PeriodicTroca_epa_W Is Nothing Then
					_PeriodicTroca_epa_W = TearOff.PeriodicTroca_epa
				End If
				Return _PeriodicTroca_epa_W
			End Get
		End Property

		Public ReadOnly Property Higienizacao_epa() As AggregateParameter 
			Get
				If _Higienizacao_epa_W Is Nothing Then
					_Higienizacao_epa_W = TearOff.Higienizacao_epa
				End If
				Return _Higienizacao_epa_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_epa() As AggregateParameter 
			Get
				If _UsrAlt_epa_W Is Nothing Then
					_UsrAlt_epa_W = TearOff.UsrAlt_epa
				End If
				Return _UsrAlt_epa_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_epa() As AggregateParameter 
			Get
				If _DataAlt_epa_W Is Nothing Then
					_DataAlt_epa_W = TearOff.DataAlt_epa
				End If
				Return _DataAlt_epa_W
			End Get
		End Property

		''' <summary>
		''' These slots share their names with the WhereClause caches but are separate fields of
		''' type AggregateParameter. Resetting one clause leaves the other clause's slots untouched.
		''' </summary>
		Private _CodAmbTr_epa_W As AggregateParameter = Nothing
		Private _CodTes_epa_W As AggregateParameter = Nothing
		Private _TipoTabTes_epa_W As AggregateParameter = Nothing
		Private _CodObr_epa_W As AggregateParameter = Nothing
		Private _EmpObr_epa_W As AggregateParameter = Nothing
		Private _CodEqiProtec_epa_W As AggregateParameter = Nothing
		Private _EficaciaEpi_epa_W As AggregateParameter = Nothing
		Private _MedProtecao_epa_W As AggregateParameter = Nothing
		Private _CondFuncto_epa_W As AggregateParameter = Nothing
		Private _PrzValid_epa_W As AggregateParameter = Nothing
		Private _PeriodicTroca_epa_W As AggregateParameter = Nothing
		Private _Higienizacao_epa_W As AggregateParameter = Nothing
		Private _UsrAlt_epa_W As AggregateParameter = Nothing
		Private _DataAlt_epa_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and the query's aggregate list together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_CodAmbTr_epa_W = Nothing
			_CodTes_epa_W = Nothing
			_TipoTabTes_epa_W = Nothing
			_CodObr_epa_W = Nothing
			_EmpObr_epa_W = Nothing
			_CodEqiProtec_epa_W = Nothing
			_EficaciaEpi_epa_W = Nothing
			_MedProtecao_epa_W = Nothing
			_CondFuncto_epa_W = Nothing
			_PrzValid_epa_W = Nothing
			_PeriodicTroca_epa_W = Nothing
			_Higienizacao_epa_W = Nothing
			_UsrAlt_epa_W = Nothing
			_DataAlt_epa_W = Nothing
			' Runs after the slots are cleared, so no cached property is left pointing at an
			' aggregate the query no longer holds.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		''' <summary>
		''' Kept across AggregateClauseReset, because the tear-off holds only its link back to this
		''' clause.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Built on first read and kept for the entity's lifetime, so the cached aggregates
			' persist until AggregateClauseReset.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Aggregate is first read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	#End Region	

	#Region "Update / delete criteria"
	''' <summary>
	''' The column list and the "?" placeholders are both built from the one parameter
	''' collection, so the Nth column always pairs with the Nth value. Reordering
	''' CreateParameters changes both together.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		' CommandClass is the creatable ADODB class behind the Command interface. A new command is
		' built on every call, so no state carries over between inserts.
		Dim cmd As Command = new CommandClass()
		Dim cols As StringBuilder = new StringBuilder()
		Dim vals As StringBuilder = new StringBuilder()

		' adCmdText makes ADO send CommandText as literal SQL rather than treat it as a table or
		' procedure name.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Appends all fourteen parameters in the order fixed by CreateParameters. That order
		' becomes both the column list and the order in which the placeholders are bound.
		CreateParameters(cmd)
	
		Dim p As Parameter
		' Parameter names carry a leading "@"; stripping it gives the column name, e.g.
		' "@CodTes_epa" becomes "[CodTes_epa]".
		For Each p In cmd.Parameters
			cols.Append("[")
			' Replace removes every "@" in the name, not only the leading one. Parameter names
			' here contain only the leading one.
			cols.Append(p.Name.Replace("@", ""))
			cols.Append("],")
			' One positional "?" per parameter. With fourteen parameters, vals grows to fourteen
			' "?," pairs and cols to fourteen bracketed names, each with a trailing comma that the
			' Format call below trims.
			vals.Append( "?," )
		Next

		' ToString(0, Length - 1) drops the trailing comma, e.g. "[A],[B]," becomes "[A],[B]"
		' and "?,?," becomes "?,?". This relies on CreateParameters always adding at least one
		' parameter; with none, Length - 1 would be -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource, cols.ToString(0, cols.Length - 1), vals.ToString(0, vals.Length - 1))

		' Parameter values are not set in this method. The command is returned with its text and
		' its empty parameter slots.
		Return cmd
	
	End Function

		
	''' <summary>
	''' All fourteen parameters are appended, key columns included. GetSQLUpdate receives the
	''' whole collection to build the statement.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		' A fresh command on each call, like GetInsertCommand.
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
	
		' Uses the same fourteen parameters in the same order as inserts, so both commands see an
		' identical parameter collection.
		CreateParameters(cmd)

		' The whole statement comes from GetSQLUpdate. Unlike GetDeleteCommand and
		' LoadByPrimaryKey, this method adds no declaration prefix of its own.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
	
		' The command is returned without parameter values set in this method.
		Return cmd
	End Function
	
	''' <summary>
	''' Only the six key parameters are appended, since a delete needs nothing but the key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		
		Dim sb As StringBuilder = new StringBuilder()

		Dim cmd As Command = new CommandClass()	
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Appended in table-column order, the same as the first six entries of CreateParameters,
		' not in the alphabetical order of GetPrimaryKeyFields and the Delete arguments.
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.CodAmbTr_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.CodTes_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.TipoTabTes_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.CodObr_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.EmpObr_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.CodEqiProtec_epa)
		' The declaration prefix is generated from the parameters already appended, so the
		' Append calls must come first. The DELETE text is then added after the prefix.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


		' Inside the With block, += appends the DELETE text to the declaration prefix already in
		' CommandText. A plain = would discard that prefix.
		With cmd

			' Uses the same GetWherePrimaryKey as LoadByPrimaryKey, so a delete matches rows by
			' the same key condition that loading by key uses.
			.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()                
		End With
		Return cmd		
		
	End Function	

	''' <summary>
	''' The order here fixes the column order of INSERT statements and the parameter order seen
	''' by GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		' Six key parameters come first, then the eight other columns. Each Append receives a
		' newly built Parameter, so the insert and update commands never share a parameter object.
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.CodAmbTr_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.CodTes_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.TipoTabTes_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.CodObr_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.EmpObr_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.CodEqiProtec_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.EficaciaEpi_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.MedProtecao_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.CondFuncto_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.PrzValid_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.PeriodicTroca_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.Higienizacao_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.UsrAlt_epa)
		cmd.Parameters.Append(_EquipProtecaoAmbTrab.Parameters.DataAlt_epa)

	End Sub

	#End Region	


	''' <summary>
	''' The six key columns in alphabetical order, matching the argument order of
	''' LoadByPrimaryKey and Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' These literals equal the ColumnNames constants. Renaming a key column means changing
		' this array, the constants and the Parameters names together.
		Return New String() { "CodAmbTr_epa" , "CodEqiProtec_epa" , "CodObr_epa" , "CodTes_epa" , "EmpObr_epa" , "TipoTabTes_epa" }
	End Function
	
	''' <summary>
	''' Moves the cursor by rewinding and stepping forward, so each call costs up to RowCount
	''' moves. With 5 rows: Index 2 lands on the third row, Index 0 or below on the first, and
	''' Index 5 or more steps to the last row.
	''' </summary>
	Public Sub [Item](ByVal Index As Integer)
		' With RowCount 0, any Index of 0 or more takes this branch. Rewind runs, and the loop
		' from 0 To -2 makes no moves.
		If Index >= Me.RowCount Then
		   
			Me.Rewind()
			' RowCount - 1 moves from the first row reach the last one. For 5 rows, i runs from 0
			' to 3, four moves in all.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		   
		ElseIf Index <= 0 Then
		 
			' Index 0 and every negative Index land on the first row after Rewind.
			Me.Rewind()
		 
		Else	 
			Me.Rewind()
			' Index moves from the first row. For example, Index 3 runs i = 0 to 2 and lands on
			' the fourth row.
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter. Unlike the where helpers, every path here reuses an existing
	''' condition with the same column key instead of adding a duplicate.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' The JoinParameter passed in comes from the joins list, so conditions and result columns
		''' changed through this wrapper are changed on that stored object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off gets the JoinParameter itself rather than this wrapper, so its
					' getters read and add conditions on the shared list directly.
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Result columns are stored on the JoinParameter, so they outlive this wrapper and are
			' seen by any later wrapper for the same alias.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so only JoinClause and classes derived from it can call it. It clears the
		''' shared condition list but only this wrapper's caches, so another wrapper over the same
		''' JoinParameter keeps references to the removed conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodAmbTr_epa_J = Nothing
			Me._CodTes_epa_J = Nothing
			Me._TipoTabTes_epa_J = Nothing
			Me._CodObr_epa_J = Nothing
			Me._EmpObr_epa_J = Nothing
			Me._CodEqiProtec_epa_J = Nothing
			Me._EficaciaEpi_epa_J = Nothing
			Me._MedProtecao_epa_J = Nothing
			Me._CondFuncto_epa_J = Nothing
			Me._PrzValid_epa_J = Nothing
			Me._PeriodicTroca_epa_J = Nothing
			Me._Higienizacao_epa_J = Nothing
			Me._UsrAlt_epa_J = Nothing
			Me._DataAlt_epa_J = Nothing
		End Sub

		''' <summary>
		''' Without FromJoinClause the key is the bare column name, e.g. "CodTes_epa". With one
		''' it is qualified by that clause's alias, e.g. "[alias].[CodTes_epa]". A second call
		''' with the same key returns the existing condition.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String
			If FromJoinClause Is Nothing Then
				' When ColumnParameter comes from this class's Parameters, the bare name equals a
				' ColumnNames constant. A condition added here is then found by the matching
				' TearOffJoinParameter property, and the reverse holds too.
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' The alias comes from the other clause's JoinParameter, which qualifies the
				' column with the joined table it belongs to.
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = Me._joinparameter.JoinConditions(columnName)
			Else
				' The Operand argument is used only when a new condition is created. If the key
				' already exists, that condition is returned with whatever operand it already has.
				' The last constructor argument is Nothing here, while the tear-off properties
				' pass the table name.
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If
			Return condition
		End Function

		#Region "JoinParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodAmbTr_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					' Reuses a condition already registered under this column, so repeated
					' reads do not add duplicate join conditions.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodAmbTr_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodAmbTr_epa)
					Else
						' The table name here is a literal, not QuerySource. The two must stay
						' equal for the condition to name this entity's table.
						condition = New JoinCondition(ColumnNames.CodAmbTr_epa, Parameters.CodAmbTr_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodTes_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTes_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodTes_epa)
					Else
						' Same lookup-or-create pattern, keyed by ColumnNames.CodTes_epa.
						condition = New JoinCondition(ColumnNames.CodTes_epa, Parameters.CodTes_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property TipoTabTes_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoTabTes_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.TipoTabTes_epa)
					Else
						condition = New JoinCondition(ColumnNames.TipoTabTes_epa, Parameters.TipoTabTes_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodObr_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodObr_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodObr_epa)
					Else
						condition = New JoinCondition(ColumnNames.CodObr_epa, Parameters.CodObr_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property EmpObr_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpObr_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.EmpObr_epa)
					Else
						condition = New JoinCondition(ColumnNames.EmpObr_epa, Parameters.EmpObr_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodEqiProtec_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEqiProtec_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodEqiProtec_epa)
					Else
						condition = New JoinCondition(ColumnNames.CodEqiProtec_epa, Parameters.CodEqiProtec_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property EficaciaEpi_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EficaciaEpi_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.EficaciaEpi_epa)
					Else
						condition = New JoinCondition(ColumnNames.EficaciaEpi_epa, Parameters.EficaciaEpi_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property MedProtecao_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.MedProtecao_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.MedProtecao_epa)
					Else
						condition = New JoinCondition(ColumnNames.MedProtecao_epa, Parameters.MedProtecao_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CondFuncto_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CondFuncto_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.CondFuncto_epa)
					Else
						condition = New JoinCondition(ColumnNames.CondFuncto_epa, Parameters.CondFuncto_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property PrzValid_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PrzValid_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.PrzValid_epa)
					Else
						condition = New JoinCondition(ColumnNames.PrzValid_epa, Parameters.PrzValid_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property PeriodicTroca_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PeriodicTroca_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.PeriodicTroca_epa)
					Else
						condition = New JoinCondition(ColumnNames.PeriodicTroca_epa, Parameters.PeriodicTroca_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Higienizacao_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Higienizacao_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.Higienizacao_epa)
					Else
						condition = New JoinCondition(ColumnNames.Higienizacao_epa, Parameters.Higienizacao_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrAlt_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.UsrAlt_epa)
					Else
						condition = New JoinCondition(ColumnNames.UsrAlt_epa, Parameters.UsrAlt_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataAlt_epa() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_epa) Then
						condition = Me._clause.JoinConditions(ColumnNames.DataAlt_epa)
					Else
						condition = New JoinCondition(ColumnNames.DataAlt_epa, Parameters.DataAlt_epa, "", WhereParameter.Operand.Equal, False, Nothing, "EquipProtecaoAmbTrab")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			''' <summary>
			''' The JoinParameter shared with the owning JoinClause. Conditions added here go
			''' straight into its JoinConditions.
			''' </summary>
			Private _clause As JoinParameter
		End Class
		#End Region

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every indexer
		''' call, so this cache lasts only while the caller keeps that instance. The dedup by
		''' column key still applies across instances.
		''' </summary>
		Public ReadOnly Property CodAmbTr_epa() As JoinCondition
			Get
				' Example: reading CodAmbTr_epa on one wrapper twice returns the cached object. A
				' new wrapper for the same alias finds no cache, goes to TearOff, and gets that
				' same stored condition through the key lookup.
				If _CodAmbTr_epa_J Is Nothing Then
					_CodAmbTr_epa_J = TearOff.CodAmbTr_epa
				End If
				Return _CodAmbTr_epa_J
			End Get
		End Property

		Public ReadOnly Property CodTes_epa() As JoinCondition
			Get
				If _CodTes_epa_J Is Nothing Then
					_CodTes_epa_J = TearOff.CodTes_epa
				End If
				Return _CodTes_epa_J
			End Get
		End Property

		Public ReadOnly Property TipoTabTes_epa() As JoinCondition
			Get
				If _TipoTabTes_epa_J Is Nothing Then
					_TipoTabTes_epa_J = TearOff.TipoTabTes_epa
				End If
				Return _TipoTabTes_epa_J
			End Get
		End Property

		Public ReadOnly Property CodObr_epa() As JoinCondition
			Get
				If _CodObr_epa_J Is Nothing Then
					_CodObr_epa_J = TearOff.CodObr_epa
				End If
				Return _CodObr_epa_J
			End Get
		End Property

		Public ReadOnly Property EmpObr_epa() As JoinCondition
			Get
				If _EmpObr_epa_J Is Nothing Then
					_EmpObr_epa_J = TearOff.EmpObr_epa
				End If
				Return _EmpObr_epa_J
			End Get
		End Property

		Public ReadOnly Property CodEqiProtec_epa() As JoinCondition
			Get
				If _CodEqiProtec_epa_J Is Nothing Then
					_CodEqiProtec_epa_J = TearOff.CodEqiProtec_epa
				End If
				Return _CodEqiProtec_epa_J
			End Get
		End Property

		Public ReadOnly Property EficaciaEpi_epa() As JoinCondition
			Get
				If _EficaciaEpi_epa_J Is Nothing Then
					_EficaciaEpi_epa_J = TearOff.EficaciaEpi_epa
				End If
				Return _EficaciaEpi_epa_J
			End Get
		End Property

		Public ReadOnly Property MedProtecao_epa() As JoinCondition
			Get
				If _MedProtecao_epa_J Is Nothing Then
					_MedProtecao_epa_J = TearOff.MedProtecao_epa
				End If
				Return _MedProtecao_epa_J
			End Get
		End Property

		Public ReadOnly Property CondFuncto_epa() As JoinCondition
			Get
				If _CondFuncto_epa_J Is Nothing Then
					_CondFuncto_epa_J = TearOff.CondFuncto_epa
				End If
				Return _CondFuncto_epa_J
			End Get
		End Property

		Public ReadOnly Property PrzValid_epa() As JoinCondition
			Get
				If _PrzValid_epa_J Is Nothing Then
					_PrzValid_epa_J = TearOff.PrzValid_epa
				End If
				Return _PrzValid_epa_J
			End Get
		End Property

		Public ReadOnly Property PeriodicTroca_epa() As JoinCondition
			Get
				If _PeriodicTroca_epa_J Is Nothing Then
					_PeriodicTroca_epa_J = TearOff.PeriodicTroca_epa
				End If
				Return _PeriodicTroca_epa_J
			End Get
		End Property

		Public ReadOnly Property Higienizacao_epa() As JoinCondition
			Get
				If _Higienizacao_epa_J Is Nothing Then
					_Higienizacao_epa_J = TearOff.Higienizacao_epa
				End If
				Return _Higienizacao_epa_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_epa() As JoinCondition
			Get
				If _UsrAlt_epa_J Is Nothing Then
					_UsrAlt_epa_J = TearOff.UsrAlt_epa
				End If
				Return _UsrAlt_epa_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_epa() As JoinCondition
			Get
				If _DataAlt_epa_J Is Nothing Then
					_DataAlt_epa_J = TearOff.DataAlt_epa
				End If
				Return _DataAlt_epa_J
			End Get
		End Property

		''' <summary>
		''' One slot per column. ClearJoinConditions resets them all to Nothing together with the
		''' shared condition list.
		''' </summary>
		Private _CodAmbTr_epa_J As JoinCondition = Nothing
		Private _CodTes_epa_J As JoinCondition = Nothing
		Private _TipoTabTes_epa_J As JoinCondition = Nothing
		Private _CodObr_epa_J As JoinCondition = Nothing
		Private _EmpObr_epa_J As JoinCondition = Nothing
		Private _CodEqiProtec_epa_J As JoinCondition = Nothing
		Private _EficaciaEpi_epa_J As JoinCondition = Nothing
		Private _MedProtecao_epa_J As JoinCondition = Nothing
		Private _CondFuncto_epa_J As JoinCondition = Nothing
		Private _PrzValid_epa_J As JoinCondition = Nothing
		Private _PeriodicTroca_epa_J As JoinCondition = Nothing
		Private _Higienizacao_epa_J As JoinCondition = Nothing
		Private _UsrAlt_epa_J As JoinCondition = Nothing
		Private _DataAlt_epa_J As JoinCondition = Nothing

		''' <summary>
		''' Set once in the constructor. Every member of JoinClause works on this object.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class
	#End Region	

	#Region "Joins Proxy"
	''' <summary>
	''' Looks joins up by alias. An alias not in the list returns Nothing, so callers must check
	''' before using the result.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
				' Lookup is by alias string. The indexer is read-only, so joins are added through
				' the ListJoinsParameter base.
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is built on every access. It shares the stored
					' JoinParameter, but each wrapper has its own property caches.
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An unknown alias yields Nothing rather than an exception.
					clause = Nothing
				End If
				Return clause
			End Get
		End Property

	End Class
	
	''' <summary>
	''' Registers the proxy with the query only on first access. Later reads return the same
	''' list, so joins added through it stay attached to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' SetJoins runs once, when the proxy is first created. The query and this property
			' therefore keep referring to the same list object.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
		  
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	
	#End Region	

	Private Sub ValidaDados( objEquipProtecaoAmbTrabInfo As EquipProtecaoAmbTrabInfo)
		Try
			
			' Required-field checks are the only validation run here.
			ValidaDadosNotNull(objEquipProtecaoAmbTrabInfo)

		Catch ex As Exception
			' A bare Throw rethrows the caught exception with its original type and stack trace,
			' so callers see ExceptionValoresInvalidos as thrown.
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE( ByVal CodAmbTr_epa As String,   ByVal CodEqiProtec_epa As String,   ByVal CodObr_epa As String,   ByVal CodTes_epa As String,   ByVal EmpObr_epa As Short,   ByVal TipoTabTes_epa As Short)
		Try
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Collects every missing required field before throwing, so one exception names them all,
	''' e.g. "CodTes_epa,UsrAlt_epa,". The Short and Boolean fields are value types and cannot
	''' be Nothing, so they are not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull( objEquipProtecaoAmbTrabInfo As EquipProtecaoAmbTrabInfo)
		' Accumulates the names of missing fields, each followed by a comma.
		dim camposNaoInformados as String =""
		Try
			' Only Is Nothing is tested, so an empty string counts as supplied.
			If objEquipProtecaoAmbTrabInfo.CodAmbTr_epa Is Nothing Then
				camposNaoInformados =  camposNaoInformados + "CodAmbTr_epa,"
			End If
			If objEquipProtecaoAmbTrabInfo.CodTes_epa Is Nothing Then
				camposNaoInformados =  camposNaoInformados + "CodTes_epa,"
			End If
			If objEquipProtecaoAmbTrabInfo.CodObr_epa Is Nothing Then
				camposNaoInformados =  camposNaoInformados + "CodObr_epa,"
			End If
			If objEquipProtecaoAmbTrabInfo.CodEqiProtec_epa Is Nothing Then
				camposNaoInformados =  camposNaoInformados + "CodEqiProtec_epa,"
			End If
			If objEquipProtecaoAmbTrabInfo.UsrAlt_epa Is Nothing Then
				camposNaoInformados =  camposNaoInformados + "UsrAlt_epa,"
			End If
			' DataAlt_epa is a DateTime and cannot be Nothing, so it is compared against a
			' fixed midnight value instead of a null check.
			If objEquipProtecaoAmbTrabInfo.DataAlt_epa = "#12:00:00 AM#" Then
				camposNaoInformados =  camposNaoInformados + "DataAlt_epa,"
			End If
			' An empty list means every checked field was supplied.
			If camposNaoInformados <> "" Then
				' The trailing comma stays on the list passed to the exception. With CodTes_epa
				' and UsrAlt_epa missing, the text is "CodTes_epa,UsrAlt_epa,".
				Throw New ExceptionValoresInvalidos ("",camposNaoInformados)
			End If
			
		Catch ex As Exception
			' Rethrows unchanged, including the exception raised just above.
			Throw
		End Try
	End Sub
	#Region "Métodos do Componente" 
	
	''' <summary>
	''' Validates first so a row is never added for incomplete data. If loaded rows already hold
	''' the same key, that row is overwritten in place instead of a second one being added.
	''' </summary>
	Public Overloads Sub AddNew( objEquipProtecaoAmbTrabInfo As EquipProtecaoAmbTrabInfo)
		Try
		 
			' Runs before any row is touched. If a required field is missing, the exception leaves
			' the loaded rows and the cursor as they were.
			ValidaDados(objEquipProtecaoAmbTrabInfo)

			' With no rows loaded there is nothing to search, so a new row is added directly.
			If MyBase.RowCount <> 0 Then
				' Moves the view to the loaded row with the same six key values, if there is one.
				MyBase.FindByPrimaryKey(objEquipProtecaoAmbTrabInfo)

				' EOF after the search means no loaded row has this key.
				If Me.DefaultView.EOF Then
					' Adds a blank row only when no loaded row matched. Otherwise the matched row
					' stays current and is overwritten below.
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' All fourteen assignments go to whichever row is current: the new row, or the matched
			' row when the key already existed. This path does not save and restore the cursor, so
			' afterwards the current row is the one just written.
			Me.CodAmbTr_epa = objEquipProtecaoAmbTrabInfo.CodAmbTr_epa
			Me.CodTes_epa = objEquipProtecaoAmbTrabInfo.CodTes_epa
			Me.TipoTabTes_epa = objEquipProtecaoAmbTrabInfo.TipoTabTes_epa
			Me.CodObr_epa = objEquipProtecaoAmbTrabInfo.CodObr_epa
			Me.EmpObr_epa = objEquipProtecaoAmbTrabInfo.EmpObr_epa
			Me.CodEqiProtec_epa = objEquipProtecaoAmbTrabInfo.CodEqiProtec_epa
			Me.EficaciaEpi_epa = objEquipProtecaoAmbTrabInfo.EficaciaEpi_epa
			Me.MedProtecao_epa = objEquipProtecaoAmbTrabInfo.MedProtecao_epa
			Me.CondFuncto_epa = objEquipProtecaoAmbTrabInfo.CondFuncto_epa
			Me.PrzValid_epa = objEquipProtecaoAmbTrabInfo.PrzValid_epa
			Me.PeriodicTroca_epa = objEquipProtecaoAmbTrabInfo.PeriodicTroca_epa
			Me.Higienizacao_epa = objEquipProtecaoAmbTrabInfo.Higienizacao_epa
			Me.UsrAlt_epa = objEquipProtecaoAmbTrabInfo.UsrAlt_epa
			Me.DataAlt_epa = objEquipProtecaoAmbTrabInfo.DataAlt_epa
		Catch ex As Exception
			' Rethrows so a validation or field-setting failure reaches the caller unchanged.
			Throw 
		End Try
	End Sub
		    
	''' <summary>
	''' Validates before the base call, so a missing required field raises
	''' ExceptionValoresInvalidos before anything reaches the database.
	''' </summary>
	Public Sub Insert( objEquipProtecaoAmbTrabInfo As EquipProtecaoAmbTrabInfo)
		Try
			ValidaDados(objEquipProtecaoAmbTrabInfo)
			' Reached only after validation passes. The same Info object is handed to the base
			' Insert.
			MyBase.Insert(objEquipProtecaoAmbTrabInfo)
 
		Catch ex As Exception
			Throw 
		End Try
	End Sub
		     
	''' <summary>
	''' Same validation as Insert, run before the base update.
	''' </summary>
	Public Sub Alter( objEquipProtecaoAmbTrabInfo As EquipProtecaoAmbTrabInfo)
		Try
			ValidaDados(objEquipProtecaoAmbTrabInfo)
			' Validated the same way as Insert before the base Alter receives the Info object.
			MyBase.Alter(objEquipProtecaoAmbTrabInfo)
 
		Catch ex As Exception
			Throw 
		End Try
	End Sub
		     
	''' <summary>
	''' Only the six key fields are filled. The other fields keep their defaults, because the
	''' delete path reads nothing but the key.
	''' </summary>
	Public Sub Delete(  ByVal CodAmbTr_epa As String ,  ByVal CodEqiProtec_epa As String ,  ByVal CodObr_epa As String ,  ByVal CodTes_epa As String ,  ByVal EmpObr_epa As Short ,  ByVal TipoTabTes_epa As Short )
		Try
			ValidaDELETE(CodAmbTr_epa, CodEqiProtec_epa, CodObr_epa, CodTes_epa, EmpObr_epa, TipoTabTes_epa)
 	        
			' A new Info object carries only the key values into the Info overload of Delete.
			Dim objEquipProtecaoAmbTrabInfo As New EquipProtecaoAmbTrabInfo()

			objEquipProtecaoAmbTrabInfo.CodAmbTr_epa = CodAmbTr_epa
			objEquipProtecaoAmbTrabInfo.CodTes_epa = CodTes_epa
			objEquipProtecaoAmbTrabInfo.TipoTabTes_epa = TipoTabTes_epa
			objEquipProtecaoAmbTrabInfo.CodObr_epa = CodObr_epa
			objEquipProtecaoAmbTrabInfo.EmpObr_epa = EmpObr_epa
			objEquipProtecaoAmbTrabInfo.CodEqiProtec_epa = CodEqiProtec_epa

			' Overload resolution picks Delete(EquipProtecaoAmbTrabInfo), because the argument is
			' an Info object. The database delete and the local removal both happen there.
			Delete(objEquipProtecaoAmbTrabInfo)
		Catch ex As Exception
			Throw 
		End Try
	End Sub   
	
	''' <summary>
	''' Deletes in the database and then removes the same row from the loaded rows, so the
	''' entity's rows still match the table.
	''' </summary>
	Public Sub Delete(ByVal objEquipProtecaoAmbTrabInfo As EquipProtecaoAmbTrabInfo )
		Dim objEquipProtecaoAmbTrab As new EquipProtecaoAmbTrab()
		Try
                   
			ValidaDELETE(objEquipProtecaoAmbTrabInfo.CodAmbTr_epa, objEquipProtecaoAmbTrabInfo.CodEqiProtec_epa, objEquipProtecaoAmbTrabInfo.CodObr_epa, objEquipProtecaoAmbTrabInfo.CodTes_epa, objEquipProtecaoAmbTrabInfo.EmpObr_epa, objEquipProtecaoAmbTrabInfo.TipoTabTes_epa)

			' The database delete runs before any local lookup. If it throws, the catch rethrows
			' and the loaded rows stay untouched.
			MyBase.Delete(objEquipProtecaoAmbTrabInfo)
				
			' With no rows loaded there is no local copy to remove.
			If MyBase.RowCount <> 0 Then
				' The key search below moves the cursor and filter. Saving them here and
				' restoring them afterwards keeps the caller's position.
				MyBase.ArmazenarPosicaoEFiltro()

				' A separate object holding only the key is passed to FindByPrimaryKey.
				Dim objEquipProtecaoAmbTrabInfo1 As new EquipProtecaoAmbTrabInfo()

				' Only the six key fields are copied, in table-column order. FindByPrimaryKey
				' needs nothing else.
				objEquipProtecaoAmbTrabInfo1.CodAmbTr_epa = objEquipProtecaoAmbTrabInfo.CodAmbTr_epa
				objEquipProtecaoAmbTrabInfo1.CodTes_epa = objEquipProtecaoAmbTrabInfo.CodTes_epa
				objEquipProtecaoAmbTrabInfo1.TipoTabTes_epa = objEquipProtecaoAmbTrabInfo.TipoTabTes_epa
				objEquipProtecaoAmbTrabInfo1.CodObr_epa = objEquipProtecaoAmbTrabInfo.CodObr_epa
				objEquipProtecaoAmbTrabInfo1.EmpObr_epa = objEquipProtecaoAmbTrabInfo.EmpObr_epa
				objEquipProtecaoAmbTrabInfo1.CodEqiProtec_epa = objEquipProtecaoAmbTrabInfo.CodEqiProtec_epa
				' Positions the view on the matching loaded row, or at EOF when none matches.
				MyBase.FindByPrimaryKey(objEquipProtecaoAmbTrabInfo1)
				' The row may not be among the loaded rows, e.g. when it was never loaded. In
				' that case only the database delete happens.
				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits the removal to the row the key search landed on.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)    
					' Commits the local removal so the row is not left as a pending deletion.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whether the row was found or not, so the caller gets back the cursor and
				' filter saved before the search.
				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			' Rethrows with the original stack trace, whether the failure came from the database
			' delete or from the local removal.
			Throw 
		End Try	
	End Sub
	
	''' <summary>
	''' Returns an object with default values when the view is at BOF or EOF, which is the
	''' case with no current row. Otherwise it copies every column of the current row.
	''' </summary>
	Public Function GetInfoData() As EquipProtecaoAmbTrabInfo

		' The Info object starts with its defaults. A caller cannot tell an empty result from a
		' row whose values equal those defaults.
		Dim objInfo As new EquipProtecaoAmbTrabInfo()

		' Both flags are checked, because an empty view, or a cursor moved past either end, has no
		' current row to read.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			' Each value is read through the typed property, so it comes from the current row via
			' GetField.
			objInfo.CodAmbTr_epa = Me.CodAmbTr_epa
			objInfo.CodTes_epa = Me.CodTes_epa
			objInfo.TipoTabTes_epa = Me.TipoTabTes_epa
			objInfo.CodObr_epa = Me.CodObr_epa
			objInfo.EmpObr_epa = Me.EmpObr_epa
			objInfo.CodEqiProtec_epa = Me.CodEqiProtec_epa
			objInfo.EficaciaEpi_epa = Me.EficaciaEpi_epa
			objInfo.MedProtecao_epa = Me.MedProtecao_epa
			objInfo.CondFuncto_epa = Me.CondFuncto_epa
			objInfo.PrzValid_epa = Me.PrzValid_epa
			objInfo.PeriodicTroca_epa = Me.PeriodicTroca_epa
			objInfo.Higienizacao_epa = Me.Higienizacao_epa
			objInfo.UsrAlt_epa = Me.UsrAlt_epa
			objInfo.DataAlt_epa = Me.DataAlt_epa
		End If

		' The returned Info is a separate object. Changing it does not change the row until it is
		' passed to AddNew, Insert or Alter.
		Return objInfo

	End Function		

	#End Region

	''' <summary>
	''' One Field slot per column. The slot is passed to GetField together with the column name.
	''' </summary>
	Private fields As New MyFields()
		
	''' <summary>
	''' Plain auto-properties with no logic of their own. Each starts as Nothing and serves as the
	''' slot that the typed properties pass to GetField.
	''' </summary>
	Private class MyFields
			
		Public Property CodAmbTr_epa As Field
		Public Property CodTes_epa As Field
		Public Property TipoTabTes_epa As Field
		Public Property CodObr_epa As Field
		Public Property EmpObr_epa As Field
		Public Property CodEqiProtec_epa As Field
		Public Property EficaciaEpi_epa As Field
		Public Property MedProtecao_epa As Field
		Public Property CondFuncto_epa As Field
		Public Property PrzValid_epa As Field
		Public Property PeriodicTroca_epa As Field
		Public Property Higienizacao_epa As Field
		Public Property UsrAlt_epa As Field
		Public Property DataAlt_epa As Field
	
	End Class

	#Region "Properties"
	
	''' <summary>
	''' Typed accessors for the current row. Every read and write goes through GetField with this
	''' column's slot and its exact name.
	''' </summary>
	Public Overridable Property CodAmbTr_epa As [String]
		Get
			Return Me.GetString(Me.GetField(fields.CodAmbTr_epa, "CodAmbTr_epa"))
		End Get
		Set
			Me.SetString(Me.GetField(fields.CodAmbTr_epa, "CodAmbTr_epa"), Value)
		End Set
	End Property

	Public Overridable Property CodTes_epa As [String]
		Get
			Return Me.GetString(Me.GetField(fields.CodTes_epa, "CodTes_epa"))
		End Get
		Set
			Me.SetString(Me.GetField(fields.CodTes_epa, "CodTes_epa"), Value)
		End Set
	End Property

	''' <summary>
	''' Short accessors use GetShort and SetShort. This column is one of the two SmallInt key
	''' columns.
	''' </summary>
	Public Overridable Property TipoTabTes_epa As Short
		Get
			Return Me.GetShort(Me.GetField(fields.TipoTabTes_epa, "TipoTabTes_epa"))
		End Get
		Set
			Me.SetShort(Me.GetField(fields.TipoTabTes_epa, "TipoTabTes_epa"), Value)
		End Set
	End Property

	Public Overridable Property CodObr_epa As [String]
		Get
			Return Me.GetString(Me.GetField(fields.CodObr_epa, "CodObr_epa"))
		End Get
		Set
			Me.SetString(Me.GetField(fields.CodObr_epa, "CodObr_epa"), Value)
		End Set
	End Property

	Public Overridable Property EmpObr_epa As Short
		Get
			Return Me.GetShort(Me.GetField(fields.EmpObr_epa, "EmpObr_epa"))
		End Get
		Set
			Me.SetShort(Me.GetField(fields.EmpObr_epa, "EmpObr_epa"), Value)
		End Set
	End Property

	Public Overridable Property CodEqiProtec_epa As [String]
		Get
			Return Me.GetString(Me.GetField(fields.CodEqiProtec_epa, "CodEqiProtec_epa"))
		End Get
		Set
			Me.SetString(Me.GetField(fields.CodEqiProtec_epa, "CodEqiProtec_epa"), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean accessors for the six Bit columns use GetBoolean and SetBoolean.
	''' </summary>
	Public Overridable Property EficaciaEpi_epa As Boolean
		Get
			Return Me.GetBoolean(Me.GetField(fields.EficaciaEpi_epa, "EficaciaEpi_epa"))
		End Get
		Set
			Me.SetBoolean(Me.GetField(fields.EficaciaEpi_epa, "EficaciaEpi_epa"), Value)
		End Set
	End Property

	Public Overridable Property MedProtecao_epa As Boolean
		Get
			Return Me.GetBoolean(Me.GetField(fields.MedProtecao_epa, "MedProtecao_epa"))
		End Get
		Set
			Me.SetBoolean(Me.GetField(fields.MedProtecao_epa, "MedProtecao_epa"), Value)
		End Set
	End Property

	Public Overridable Property CondFuncto_epa As Boolean
		Get
			Return Me.GetBoolean(Me.GetField(fields.CondFuncto_epa, "CondFuncto_epa"))
		End Get
		Set
			Me.SetBoolean(Me.GetField(fields.CondFuncto_epa, "CondFuncto_epa"), Value)
		End Set
	End Property

	Public Overridable Property PrzValid_epa As Boolean
		Get
			Return Me.GetBoolean(Me.GetField(fields.PrzValid_epa, "PrzValid_epa"))
		End Get
		Set
			Me.SetBoolean(Me.GetField(fields.PrzValid_epa, "PrzValid_epa"), Value)
		End Set
	End Property

	Public Overridable Property PeriodicTroca_epa As Boolean
		Get
			Return Me.GetBoolean(Me.GetField(fields.PeriodicTroca_epa, "PeriodicTroca_epa"))
		End Get
		Set
			Me.SetBoolean(Me.GetField(fields.PeriodicTroca_epa, "PeriodicTroca_epa"), Value)
		End Set
	End Property

	Public Overridable Property Higienizacao_epa As Boolean
		Get
			Return Me.GetBoolean(Me.GetField(fields.Higienizacao_epa, "Higienizacao_epa"))
		End Get
		Set
			Me.SetBoolean(Me.GetField(fields.Higienizacao_epa, "Higienizacao_epa"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_epa As [String]
		Get
			Return Me.GetString(Me.GetField(fields.UsrAlt_epa, "UsrAlt_epa"))
		End Get
		Set
			Me.SetString(Me.GetField(fields.UsrAlt_epa, "UsrAlt_epa"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime accessor. ValidaDadosNotNull checks this value against a fixed midnight value
	''' rather than for Nothing.
	''' </summary>
	Public Overridable Property DataAlt_epa As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataAlt_epa, "DataAlt_epa"))
		End Get
		Set
			Me.SetDateTime(Me.GetField(fields.DataAlt_epa, "DataAlt_epa"), Value)
		End Set
	End Property


	#End Region  

	#Region "String Properties"

	''' <summary>
	''' The s_ properties map a NULL column to an empty string and an empty string back to NULL.
	''' An empty value and NULL therefore cannot be told apart through them, and an empty string
	''' can never be stored as a value this way.
	''' </summary>
	Public Overridable Property s_CodAmbTr_epa As [String]
		Get
			' The NULL check uses the column name directly rather than the field slot.
			If Me.IsColumnNull("CodAmbTr_epa") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CodAmbTr_epa, "CodAmbTr_epa"))
			End If
		End Get
		Set
			' VB string comparison treats Nothing as equal to an empty string, so assigning
			' Nothing here also sets the column to NULL.
			If [String].Empty = value Then
				Me.SetColumnNull("CodAmbTr_epa")
			Else 
				' A non-empty value goes through SetStringAsString and then the typed setter, so
				' it ends up on the same path as assigning CodAmbTr_epa directly.
				Me.CodAmbTr_epa = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodTes_epa As [String]
		Get
			If Me.IsColumnNull("CodTes_epa") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CodTes_epa, "CodTes_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("CodTes_epa")
			Else 
				Me.CodTes_epa = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoTabTes_epa As [String]
		Get
			If Me.IsColumnNull("TipoTabTes_epa") Then
				Return String.Empty
			Else
				' The Short value is turned into text by GetShortAsString.
				Return Me.GetShortAsString(Me.GetField(fields.TipoTabTes_epa, "TipoTabTes_epa"))
			End If
		End Get
		Set
			' For numeric, boolean and date columns the string is converted by the matching
			' SetXAsString helper. Only an exactly empty string becomes NULL.
			If [String].Empty = value Then
				Me.SetColumnNull("TipoTabTes_epa")
			Else 
				' A non-empty string is converted by SetShortAsString before the typed Short
				' setter stores it.
				Me.TipoTabTes_epa = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodObr_epa As [String]
		Get
			If Me.IsColumnNull("CodObr_epa") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CodObr_epa, "CodObr_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("CodObr_epa")
			Else 
				Me.CodObr_epa = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpObr_epa As [String]
		Get
			If Me.IsColumnNull("EmpObr_epa") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.EmpObr_epa, "EmpObr_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("EmpObr_epa")
			Else 
				' Same conversion for the second Short key column.
				Me.EmpObr_epa = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodEqiProtec_epa As [String]
		Get
			If Me.IsColumnNull("CodEqiProtec_epa") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CodEqiProtec_epa, "CodEqiProtec_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("CodEqiProtec_epa")
			Else 
				Me.CodEqiProtec_epa = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EficaciaEpi_epa As [String]
		Get
			If Me.IsColumnNull("EficaciaEpi_epa") Then
				Return String.Empty
			Else
				' GetBooleanAsString turns the Bit value into text. The same helper is used for
				' all six Boolean columns.
				Return Me.GetBooleanAsString(Me.GetField(fields.EficaciaEpi_epa, "EficaciaEpi_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("EficaciaEpi_epa")
			Else 
				' SetBooleanAsString converts the text before the Boolean setter stores it.
				Me.EficaciaEpi_epa = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_MedProtecao_epa As [String]
		Get
			If Me.IsColumnNull("MedProtecao_epa") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.MedProtecao_epa, "MedProtecao_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("MedProtecao_epa")
			Else 
				Me.MedProtecao_epa = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CondFuncto_epa As [String]
		Get
			If Me.IsColumnNull("CondFuncto_epa") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.CondFuncto_epa, "CondFuncto_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("CondFuncto_epa")
			Else 
				Me.CondFuncto_epa = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PrzValid_epa As [String]
		Get
			If Me.IsColumnNull("PrzValid_epa") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.PrzValid_epa, "PrzValid_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("PrzValid_epa")
			Else 
				Me.PrzValid_epa = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PeriodicTroca_epa As [String]
		Get
			If Me.IsColumnNull("PeriodicTroca_epa") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.PeriodicTroca_epa, "PeriodicTroca_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("PeriodicTroca_epa")
			Else 
				Me.PeriodicTroca_epa = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Higienizacao_epa As [String]
		Get
			If Me.IsColumnNull("Higienizacao_epa") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.Higienizacao_epa, "Higienizacao_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("Higienizacao_epa")
			Else 
				Me.Higienizacao_epa = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_epa As [String]
		Get
			If Me.IsColumnNull("UsrAlt_epa") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_epa, "UsrAlt_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("UsrAlt_epa")
			Else 
				Me.UsrAlt_epa = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_epa As [String]
		Get
			If Me.IsColumnNull("DataAlt_epa") Then
				Return String.Empty
			Else
				' GetDateTimeAsString supplies the text form of the date.
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_epa, "DataAlt_epa"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				Me.SetColumnNull("DataAlt_epa")
			Else 
				' SetDateTimeAsString converts the text before the DateTime setter stores it. Only
				' an exactly empty string makes the column NULL.
				Me.DataAlt_epa = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	#End Region	
End Class
