' Maps the CampanhaDescontoCategoriasDeProduto table's five columns onto an entity built on
' SqlClientEntity, with Num_cdc as both primary key and identity column. Typed and string
' properties read and write the current row of the loaded recordset. The nested Where, Aggregate
' and Joins builders add parameters to the shared base Query before a load runs. Insert, update
' and delete commands use positional "?" parameters, whose order is fixed by CreateParameters. The
' Add, Insert, Alter and Delete methods take an info object, validate it and call the base
' persistence; deletes also remove the row from the locally loaded view.
Imports Microsoft.VisualBasic
Imports System
Imports System.Text
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract base for the table's repository. QuerySource, set in the constructor, is the table name
''' that every generated SELECT, INSERT, DELETE and where or join parameter refers to.
''' </summary>
Public MustInherit Class _CampanhaDescontoCategoriasDeProduto
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field handle per column, and each typed property passes its handle to GetField
	''' together with the matching column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' Renaming the table only requires changing this value, because every SQL string below
		' reads it through Me.QuerySource.
		Me.QuerySource = "CampanhaDescontoCategoriasDeProduto"
	End Sub

#Region "Convenience Methods"

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes no parameters and selects every column of every row, so all later cursor and view
	''' operations work on the full table.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim p As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, p, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads at most the single row whose Num_cdc equals the argument, using the parameter
	''' declarations from CriaDeclaracaoParametros followed by a SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_cdc As Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim where As String = ""

		parameters.Add(_CampanhaDescontoCategoriasDeProduto.Parameters.Num_cdc, Num_cdc)

		' The declaration text comes first so the parameter is declared before the SELECT that
		' uses it.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		strSQL &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " + where

		where = Me.GetWherePrimaryKey()

		' The WHERE condition is only filled in after strSQL is built, so it is appended here. The
		' text sent is the declarations, then SELECT ... WHERE, then the primary-key condition.
		Return MyBase.LoadFromSql(strSQL & where, parameters, CommandTypeEnum.adCmdText)

	End Function
	
	''' <summary>
	''' Column-name constants. These are used as keys for GetField, IsColumnNull, SetColumnNull,
	''' where parameters and join conditions, so each must match the database column exactly.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
	
		Public Const Num_cdc As String = "Num_cdc"
		Public Const NumCd_cdc As String = "NumCd_cdc"
		Public Const CodigoCdp_cdc As String = "CodigoCdp_cdc"
		Public Const DataCad_cdc As String = "DataCad_cdc"
		Public Const UsrCad_cdc As String = "UsrCad_cdc"

	End Class

	''' <summary>
	''' Per-column Field holders with plain getters and setters, private to this entity.
	''' </summary>
	Private Class MyFields

		Private _Num_cdc As Field
		Private _NumCd_cdc As Field
		Private _CodigoCdp_cdc As Field
		Private _DataCad_cdc As Field
		Private _UsrCad_cdc As Field

		Public Property Num_cdc As Field
			Get
				Return _Num_cdc
			End Get
			Set(ByVal Value As Field)
				_Num_cdc = Value
			End Set
		End Property

		Public Property NumCd_cdc As Field
			Get
				Return _NumCd_cdc
			End Get
			Set(ByVal Value As Field)
				_NumCd_cdc = Value
			End Set
		End Property

		Public Property CodigoCdp_cdc As Field
			Get
				Return _CodigoCdp_cdc
			End Get
			Set(ByVal Value As Field)
				_CodigoCdp_cdc = Value
			End Set
		End Property

		Public Property DataCad_cdc As Field
			Get
				Return _DataCad_cdc
			End Get
			Set(ByVal Value As Field)
				_DataCad_cdc = Value
			End Set
		End Property

		Public Property UsrCad_cdc As Field
			Get
				Return _UsrCad_cdc
			End Get
			Set(ByVal Value As Field)
				_UsrCad_cdc = Value
			End Set
		End Property

	End Class
#End Region 

#Region "Properties" 

	''' <summary>
	''' Reads and writes the current row. Which row that is depends on the cursor position set by
	''' loads, Item or FindByPrimaryKey.
	''' </summary>
	Public Overridable Property Num_cdc As Int32
		Get
			Return Me.GetInteger(Me.GetField(fields.Num_cdc, ColumnNames.Num_cdc))
		End Get
		Set(ByVal Value As Int32)
			Me.SetInteger(Me.GetField(fields.Num_cdc, ColumnNames.Num_cdc), Value)
		End Set
	End Property

	Public Overridable Property NumCd_cdc As Int32
		Get
			Return Me.GetInteger(Me.GetField(fields.NumCd_cdc, ColumnNames.NumCd_cdc))
		End Get
		Set(ByVal Value As Int32)
			Me.SetInteger(Me.GetField(fields.NumCd_cdc, ColumnNames.NumCd_cdc), Value)
		End Set
	End Property

	Public Overridable Property CodigoCdp_cdc As String
		Get
			Return Me.GetString(Me.GetField(fields.CodigoCdp_cdc, ColumnNames.CodigoCdp_cdc))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.CodigoCdp_cdc, ColumnNames.CodigoCdp_cdc), Value)
		End Set
	End Property

	Public Overridable Property DataCad_cdc As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataCad_cdc, ColumnNames.DataCad_cdc))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(fields.DataCad_cdc, ColumnNames.DataCad_cdc), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_cdc As String
		Get
			Return Me.GetString(Me.GetField(fields.UsrCad_cdc, ColumnNames.UsrCad_cdc))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.UsrCad_cdc, ColumnNames.UsrCad_cdc), Value)
		End Set
	End Property


#End Region  

#Region "String Properties" 

	''' <summary>
	''' String form of a column. A null column reads as String.Empty, and assigning an empty string
	''' stores a database null instead of converting the text.
	''' </summary>
	Public Overridable Property s_Num_cdc As String
		Get
			Return If(Me.IsColumnNull(ColumnNames.Num_cdc), String.Empty, Me.GetIntegerAsString(Me.GetField(fields.Num_cdc, ColumnNames.Num_cdc)))
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, String.Empty = Nothing is True, so assigning Nothing also sets the
			' column to null.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_cdc)
			Else
				Me.Num_cdc = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCd_cdc As String
		Get
			Return If(Me.IsColumnNull(ColumnNames.NumCd_cdc), String.Empty, Me.GetIntegerAsString(Me.GetField(fields.NumCd_cdc, ColumnNames.NumCd_cdc)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCd_cdc)
			Else
				Me.NumCd_cdc = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodigoCdp_cdc As String
		Get
			Return If(Me.IsColumnNull(ColumnNames.CodigoCdp_cdc), String.Empty, Me.GetStringAsString(Me.GetField(fields.CodigoCdp_cdc, ColumnNames.CodigoCdp_cdc)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodigoCdp_cdc)
			Else
				Me.CodigoCdp_cdc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_cdc As String
		Get
			Return If(Me.IsColumnNull(ColumnNames.DataCad_cdc), String.Empty, Me.GetDateTimeAsString(Me.GetField(fields.DataCad_cdc, ColumnNames.DataCad_cdc)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_cdc)
			Else
				Me.DataCad_cdc = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_cdc As String
		Get
			Return If(Me.IsColumnNull(ColumnNames.UsrCad_cdc), String.Empty, Me.GetStringAsString(Me.GetField(fields.UsrCad_cdc, ColumnNames.UsrCad_cdc)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_cdc)
			Else
				Me.UsrCad_cdc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region	

#Region "Where Clause"
	''' <summary>
	''' Created once per entity and then reused, so the cached per-column parameters inside it
	''' persist until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing

	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per clause. The clause's cached properties go through it to build
		''' parameters.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter = Nothing

		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read creates a new equality WhereParameter and adds it to the Query. Reading
			''' TearOff.Num_cdc twice therefore adds two conditions on the same column, for example
			''' for a lower and an upper bound.
			''' </summary>
			Public ReadOnly Property Num_cdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cdc, Parameters.Num_cdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCd_cdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCd_cdc, Parameters.NumCd_cdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoCdp_cdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoCdp_cdc, Parameters.CodigoCdp_cdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cdc, Parameters.DataCad_cdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cdc, Parameters.UsrCad_cdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' The first read creates and registers the parameter through TearOff, and later reads
		''' return that same object. Setting a value twice changes one condition rather than adding
		''' a second one.
		''' </summary>
		Public ReadOnly Property Num_cdc() As WhereParameter 
			Get
				If _Num_cdc_W Is Nothing Then
					_Num_cdc_W = TearOff.Num_cdc
				End If
				Return _Num_cdc_W
			End Get
		End Property

		Public ReadOnly Property NumCd_cdc() As WhereParameter 
			Get
				If _NumCd_cdc_W Is Nothing Then
					_NumCd_cdc_W = TearOff.NumCd_cdc
				End If
				Return _NumCd_cdc_W
			End Get
		End Property

		Public ReadOnly Property CodigoCdp_cdc() As WhereParameter 
			Get
				If _CodigoCdp_cdc_W Is Nothing Then
					_CodigoCdp_cdc_W = TearOff.CodigoCdp_cdc
				End If
				Return _CodigoCdp_cdc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cdc() As WhereParameter 
			Get
				If _DataCad_cdc_W Is Nothing Then
					_DataCad_cdc_W = TearOff.DataCad_cdc
				End If
				Return _DataCad_cdc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cdc() As WhereParameter 
			Get
				If _UsrCad_cdc_W Is Nothing Then
					_UsrCad_cdc_W = TearOff.UsrCad_cdc
				End If
				Return _UsrCad_cdc_W
			End Get
		End Property

		Private _Num_cdc_W As WhereParameter = Nothing
		Private _NumCd_cdc_W As WhereParameter = Nothing
		Private _CodigoCdp_cdc_W As WhereParameter = Nothing
		Private _DataCad_cdc_W As WhereParameter = Nothing
		Private _UsrCad_cdc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes them from the Query together. If only the Query
		''' were flushed, the cached properties would return parameters the Query no longer holds,
		''' and new conditions would not be registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_cdc_W = Nothing
			_NumCd_cdc_W = Nothing
			_CodigoCdp_cdc_W = Nothing
			_DataCad_cdc_W = Nothing
			_UsrCad_cdc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Created lazily like Where. It shares the same Query, so aggregates and where conditions
	''' apply to the same load.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
				Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing

	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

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

		Private _tearOff As TearOffAggregateParameter = Nothing

		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read adds a new AggregateParameter to the Query. The cached properties of
			''' AggregateClause use this once per column.
			''' </summary>
			Public ReadOnly Property Num_cdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cdc, Parameters.Num_cdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCd_cdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCd_cdc, Parameters.NumCd_cdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoCdp_cdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoCdp_cdc, Parameters.CodigoCdp_cdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cdc, Parameters.DataCad_cdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cdc, Parameters.UsrCad_cdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		Public ReadOnly Property Num_cdc() As AggregateParameter 
			Get
				If _Num_cdc_W Is Nothing Then
					_Num_cdc_W = TearOff.Num_cdc
				End If
				Return _Num_cdc_W
			End Get
		End Property

		Public ReadOnly Property NumCd_cdc() As AggregateParameter 
			Get
				If _NumCd_cdc_W Is Nothing Then
					_NumCd_cdc_W = TearOff.NumCd_cdc
				End If
				Return _NumCd_cdc_W
			End Get
		End Property

		Public ReadOnly Property CodigoCdp_cdc() As AggregateParameter 
			Get
				If _CodigoCdp_cdc_W Is Nothing Then
					_CodigoCdp_cdc_W = TearOff.CodigoCdp_cdc
				End If
				Return _CodigoCdp_cdc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cdc() As AggregateParameter 
			Get
				If _DataCad_cdc_W Is Nothing Then
					_DataCad_cdc_W = TearOff.DataCad_cdc
				End If
				Return _DataCad_cdc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cdc() As AggregateParameter 
			Get
				If _UsrCad_cdc_W Is Nothing Then
					_UsrCad_cdc_W = TearOff.UsrCad_cdc
				End If
				Return _UsrCad_cdc_W
			End Get
		End Property

		Private _Num_cdc_W As AggregateParameter = Nothing
		Private _NumCd_cdc_W As AggregateParameter = Nothing
		Private _CodigoCdp_cdc_W As AggregateParameter = Nothing
		Private _DataCad_cdc_W As AggregateParameter = Nothing
		Private _UsrCad_cdc_W As AggregateParameter = Nothing

		''' <summary>
		''' Keeps the caches and the Query's aggregate list in step, the same way WhereClauseReset
		''' does for where parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_cdc_W = Nothing
			_NumCd_cdc_W = Nothing
			_CodigoCdp_cdc_W = Nothing
			_DataCad_cdc_W = Nothing
			_UsrCad_cdc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class
#End Region	

#Region "Parameters"
	''' <summary>
	''' Every property call builds a new Parameter object, so appending one to a command never
	''' shares it with another command. Sizes are 0 for Int and DateTime, 30 for CodigoCdp_cdc and 8
	''' for UsrCad_cdc.
	''' </summary>
	<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1034")> _
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters
	
		Public Shared ReadOnly Property Num_cdc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_cdc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCd_cdc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCd_cdc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoCdp_cdc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoCdp_cdc", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_cdc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cdc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_cdc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cdc", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property


	End Class
#End Region	

#Region "ColumnNames Getter"

	''' <summary>
	''' Exposes the column-name constants as instance properties through the ComClass attribute.
	''' Every other nested class here is marked ComVisible(False).
	''' </summary>
	<ComClass()> _
	Public Class CampanhaDescontoCategoriasDeProdutoColumnNames

		Public ReadOnly Property Num_cdc() As String
			Get
				Return ColumnNames.Num_cdc
			End Get
		End Property

		Public ReadOnly Property NumCd_cdc() As String
			Get
				Return ColumnNames.NumCd_cdc
			End Get
		End Property

		Public ReadOnly Property CodigoCdp_cdc() As String
			Get
				Return ColumnNames.CodigoCdp_cdc
			End Get
		End Property

		Public ReadOnly Property DataCad_cdc() As String
			Get
				Return ColumnNames.DataCad_cdc
			End Get
		End Property

		Public ReadOnly Property UsrCad_cdc() As String
			Get
				Return ColumnNames.UsrCad_cdc
			End Get
		End Property

	End Class

#End Region

#Region "Properties"
	''' <summary>
	''' Returns one cached instance per entity, created on first call.
	''' </summary>
	Public Function ColumnNamesCOM() As CampanhaDescontoCategoriasDeProdutoColumnNames
		If ff Is Nothing Then
			ff = New CampanhaDescontoCategoriasDeProdutoColumnNames()
		End If

		Return ff
	End Function
	
	Private ff As CampanhaDescontoCategoriasDeProdutoColumnNames
#End Region

#Region "Persistence"
	''' <summary>
	''' Builds the column list and "?" list from every parameter except Num_cdc. For example: INSERT
	''' INTO [table] ([NumCd_cdc],[CodigoCdp_cdc],[DataCad_cdc],[UsrCad_cdc]) VALUES (?,?,?,?)
	''' SELECT ? = SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim curCMD As Command = New CommandClass()

		Dim SQL_USO As New StringBuilder()
		Dim SQL_PARAMETROS As New StringBuilder()

		curCMD.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(curCMD)

		' Parameters are matched by position. CreateParameters appends Num_cdc last, so the four
		' value placeholders come first and the fifth "?" maps to Num_cdc.
		For Each objParam As Parameter In curCMD.Parameters
			If objParam.Name <> Parameters.Num_cdc.Name Then
				SQL_USO.Append("[")
				SQL_USO.Append(objParam.Name.Replace("@", ""))
				SQL_USO.Append("],")
				SQL_PARAMETROS.Append("?,")
			End If
		Next

		Dim objPK As New Parameter
		objPK = curCMD.Parameters(Parameters.Num_cdc.Name)
		' Marking the key as an output parameter lets the SCOPE_IDENTITY value generated by the
		' insert come back through it.
		objPK.Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma that the loop leaves after the last
		' column and the last "?".
		curCMD.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
					New Object() {Me.QuerySource, SQL_USO.ToString(0, SQL_USO.Length - 1), SQL_PARAMETROS.ToString(0, SQL_PARAMETROS.Length - 1), "?"})

		Return curCMD

	End Function

	''' <summary>
	''' Uses all five parameters in CreateParameters order. GetSQLUpdate builds the statement text
	''' from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim curCMD As Command = New CommandClass()
		curCMD.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(curCMD)
		Dim strSQL As String = Me.GetSQLUpdate(curCMD.Parameters)
		curCMD.CommandText = strSQL

		Return curCMD
	End Function

	''' <summary>
	''' Needs only the key parameter. The statement is the parameter declarations followed by a
	''' DELETE limited by the primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strSQL As New StringBuilder()

		Dim curCMD As Command = New CommandClass()
		curCMD.CommandType = CommandTypeEnum.adCmdText
		curCMD.Parameters.Append(Parameters.Num_cdc)
		curCMD.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(curCMD)
		curCMD.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()

		Return curCMD
	End Function


	''' <summary>
	''' The order here is what the positional SQL depends on: the four data columns first, then
	''' Num_cdc. Moving Num_cdc would shift every value in the insert.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumCd_cdc)
		cmd.Parameters.Append(Parameters.CodigoCdp_cdc)
		cmd.Parameters.Append(Parameters.DataCad_cdc)
		cmd.Parameters.Append(Parameters.UsrCad_cdc)
		cmd.Parameters.Append(Parameters.Num_cdc)

	End Sub
#End Region	

#Region "Store Procedure Parameters"

	''' <summary>
	''' Num_cdc is the only key field, and it is also reported as the identity field below, so the
	''' base class can treat it as database-generated.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { ColumnNames.Num_cdc }
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_cdc
	End Function

#End Region	

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. Index 2 gives two MoveNext calls
	''' and lands on the third row. Zero or a negative index stays on the first row. An index at
	''' or beyond RowCount steps RowCount - 1 times, which leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(Index As Integer)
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

#Region "Joins"

	''' <summary>
	''' Created on first access and registered once with Query.SetJoins. Later reads return the same
	''' proxy that the Query already holds.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy

		Get

			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Returns Nothing for an unknown alias. Otherwise it wraps the stored JoinParameter in a
		''' new JoinClause on every read, so the cached conditions of that clause do not carry over
		''' between reads. TearOff still finds existing conditions by column name.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	Private _joins As JoinsProxy = Nothing

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Built once per JoinClause around the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the cached per-column conditions together, so the
		''' properties create fresh conditions afterwards.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_cdc_J = Nothing
			Me._NumCd_cdc_J = Nothing
			Me._CodigoCdp_cdc_J = Nothing
			Me._DataCad_cdc_J = Nothing
			Me._UsrCad_cdc_J = Nothing
		End Sub

		''' <summary>
		''' Looks up or creates a join condition keyed by the referenced column name. If a condition
		''' with that key already exists, it is returned unchanged and the Operand argument has no
		''' effect.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As _CampanhaDescontoCategoriasDeProduto.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim Condition As JoinCondition
			Dim JoinedTableColumnName As String
			' Without a source clause the bare column name is used, for example "NumCd_cdc". With
			' a source alias c it becomes "[c].[NumCd_cdc]".
			If FromJoinClause Is Nothing Then
				JoinedTableColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				JoinedTableColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(JoinedTableColumnName) Then
				Condition = DirectCast(_joinparameter.JoinConditions(JoinedTableColumnName), JoinCondition)
			Else
				Condition = New JoinCondition(JoinedTableColumnName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(Condition)
			End If

			Return Condition
		End Function

		''' <summary>
		''' Caches the condition per JoinClause instance, so repeated reads on the same clause
		''' return one condition object.
		''' </summary>
		Public ReadOnly Property Num_cdc() As JoinCondition
			Get
				If _Num_cdc_J Is Nothing Then
					_Num_cdc_J = TearOff.Num_cdc
				End If
				Return _Num_cdc_J
			End Get
		End Property

		Public ReadOnly Property NumCd_cdc() As JoinCondition
			Get
				If _NumCd_cdc_J Is Nothing Then
					_NumCd_cdc_J = TearOff.NumCd_cdc
				End If
				Return _NumCd_cdc_J
			End Get
		End Property

		Public ReadOnly Property CodigoCdp_cdc() As JoinCondition
			Get
				If _CodigoCdp_cdc_J Is Nothing Then
					_CodigoCdp_cdc_J = TearOff.CodigoCdp_cdc
				End If
				Return _CodigoCdp_cdc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_cdc() As JoinCondition
			Get
				If _DataCad_cdc_J Is Nothing Then
					_DataCad_cdc_J = TearOff.DataCad_cdc
				End If
				Return _DataCad_cdc_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_cdc() As JoinCondition
			Get
				If _UsrCad_cdc_J Is Nothing Then
					_UsrCad_cdc_J = TearOff.UsrCad_cdc
				End If
				Return _UsrCad_cdc_J
			End Get
		End Property

		Private _Num_cdc_J As JoinCondition = Nothing
		Private _NumCd_cdc_J As JoinCondition = Nothing
		Private _CodigoCdp_cdc_J As JoinCondition = Nothing
		Private _DataCad_cdc_J As JoinCondition = Nothing
		Private _UsrCad_cdc_J As JoinCondition = Nothing

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Reuses a condition already stored under the column name. Otherwise it adds an
			''' equality condition tagged with this table's name, so one column never gets two
			''' conditions through this path.
			''' </summary>
			Public ReadOnly Property Num_cdc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(_CampanhaDescontoCategoriasDeProduto.ColumnNames.Num_cdc) Then
						Return DirectCast(_clause.JoinConditions(_CampanhaDescontoCategoriasDeProduto.ColumnNames.Num_cdc), JoinCondition)
					Else
						Dim Condition As JoinCondition = New JoinCondition(_CampanhaDescontoCategoriasDeProduto.ColumnNames.Num_cdc, Parameters.Num_cdc, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoCategoriasDeProduto")
						Me._clause.AddJoinCondition(Condition)
						Return Condition
					End If
				End Get
			End Property

			Public ReadOnly Property NumCd_cdc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(_CampanhaDescontoCategoriasDeProduto.ColumnNames.NumCd_cdc) Then
						Return DirectCast(_clause.JoinConditions(_CampanhaDescontoCategoriasDeProduto.ColumnNames.NumCd_cdc), JoinCondition)
					Else
						Dim Condition As JoinCondition = New JoinCondition(_CampanhaDescontoCategoriasDeProduto.ColumnNames.NumCd_cdc, Parameters.NumCd_cdc, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoCategoriasDeProduto")
						Me._clause.AddJoinCondition(Condition)
						Return Condition
					End If
				End Get
			End Property

			Public ReadOnly Property CodigoCdp_cdc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(_CampanhaDescontoCategoriasDeProduto.ColumnNames.CodigoCdp_cdc) Then
						Return DirectCast(_clause.JoinConditions(_CampanhaDescontoCategoriasDeProduto.ColumnNames.CodigoCdp_cdc), JoinCondition)
					Else
						Dim Condition As JoinCondition = New JoinCondition(_CampanhaDescontoCategoriasDeProduto.ColumnNames.CodigoCdp_cdc, Parameters.CodigoCdp_cdc, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoCategoriasDeProduto")
						Me._clause.AddJoinCondition(Condition)
						Return Condition
					End If
				End Get
			End Property

			Public ReadOnly Property DataCad_cdc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(_CampanhaDescontoCategoriasDeProduto.ColumnNames.DataCad_cdc) Then
						Return DirectCast(_clause.JoinConditions(_CampanhaDescontoCategoriasDeProduto.ColumnNames.DataCad_cdc), JoinCondition)
					Else
						Dim Condition As JoinCondition = New JoinCondition(_CampanhaDescontoCategoriasDeProduto.ColumnNames.DataCad_cdc, Parameters.DataCad_cdc, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoCategoriasDeProduto")
						Me._clause.AddJoinCondition(Condition)
						Return Condition
					End If
				End Get
			End Property

			Public ReadOnly Property UsrCad_cdc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(_CampanhaDescontoCategoriasDeProduto.ColumnNames.UsrCad_cdc) Then
						Return DirectCast(_clause.JoinConditions(_CampanhaDescontoCategoriasDeProduto.ColumnNames.UsrCad_cdc), JoinCondition)
					Else
						Dim Condition As JoinCondition = New JoinCondition(_CampanhaDescontoCategoriasDeProduto.ColumnNames.UsrCad_cdc, Parameters.UsrCad_cdc, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoCategoriasDeProduto")
						Me._clause.AddJoinCondition(Condition)
						Return Condition
					End If
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter = Nothing
	End Class

#End Region

#Region "ValidaDados"
	Private Sub ValidaDados(ByVal objCampanhaDescontoCategoriasDeProdutoInfo As CampanhaDescontoCategoriasDeProdutoInfo)
		Try
			Me.ValidaDadosNotNull(objCampanhaDescontoCategoriasDeProdutoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_cdc As Integer)
	End Sub

	''' <summary>
	''' Collects every missing required field before throwing, so one exception reports all of them.
	''' NumCd_cdc is an Int32 and is not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCampanhaDescontoCategoriasDeProdutoInfo As CampanhaDescontoCategoriasDeProdutoInfo)
		Dim CamposNaoInformados As String = ""

		Try
			If objCampanhaDescontoCategoriasDeProdutoInfo.CodigoCdp_cdc Is Nothing Then CamposNaoInformados += "CodigoCdp_cdc,"
			' DataCad_cdc equal to this constant counts as not supplied.
			If objCampanhaDescontoCategoriasDeProdutoInfo.DataCad_cdc = CDate("#12:00:00 AM#") Then CamposNaoInformados += "DataCad_cdc,"
			If objCampanhaDescontoCategoriasDeProdutoInfo.UsrCad_cdc Is Nothing Then CamposNaoInformados += "UsrCad_cdc,"

			' The list keeps its trailing comma. For example, both strings missing gives
			' "CodigoCdp_cdc,UsrCad_cdc,".
			If CamposNaoInformados <> "" Then

				Throw New ExceptionValoresInvalidos("", CamposNaoInformados)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Metodos Add, Alter, Delete"

	''' <summary>
	''' Fills a row from the info object. If rows are already loaded and one matches the key, that
	''' row is overwritten; otherwise a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCampanhaDescontoCategoriasDeProdutoInfo As CampanhaDescontoCategoriasDeProdutoInfo)
		Try
			Me.ValidaDados(objCampanhaDescontoCategoriasDeProdutoInfo)

			' With no rows loaded there is nothing to search, so a new row is added directly.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCampanhaDescontoCategoriasDeProdutoInfo)
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Num_cdc is not copied, because it is the identity key generated on insert.
			Me.NumCd_cdc = objCampanhaDescontoCategoriasDeProdutoInfo.NumCd_cdc
			Me.CodigoCdp_cdc = objCampanhaDescontoCategoriasDeProdutoInfo.CodigoCdp_cdc
			Me.DataCad_cdc = objCampanhaDescontoCategoriasDeProdutoInfo.DataCad_cdc
			Me.UsrCad_cdc = objCampanhaDescontoCategoriasDeProdutoInfo.UsrCad_cdc

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates first, so invalid data never reaches the base insert. The return value is the
	''' Num_cdc read from the info object after the base call.
	''' </summary>
	Public Overloads Function Insert(ByVal objCampanhaDescontoCategoriasDeProdutoInfo As CampanhaDescontoCategoriasDeProdutoInfo) As Integer
		Try
			Me.ValidaDados(objCampanhaDescontoCategoriasDeProdutoInfo)
			MyBase.Insert(objCampanhaDescontoCategoriasDeProdutoInfo)
			Return objCampanhaDescontoCategoriasDeProdutoInfo.Num_cdc
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Runs the same validation as Insert before handing the info object to the base update.
	''' </summary>
	Public Overloads Sub Alter(ByVal objCampanhaDescontoCategoriasDeProdutoInfo As CampanhaDescontoCategoriasDeProdutoInfo)
		Try
			Me.ValidaDados(objCampanhaDescontoCategoriasDeProdutoInfo)
			MyBase.Alter(objCampanhaDescontoCategoriasDeProdutoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the key and delegates to the overload below, which needs
	''' nothing else.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_cdc As Integer)
		Try
			Me.ValidaDELETE(Num_cdc)
			Dim ojbCampanhaDescontoCategoriasDeProdutoInfo As New CampanhaDescontoCategoriasDeProdutoInfo()
			ojbCampanhaDescontoCategoriasDeProdutoInfo.Num_cdc = Num_cdc
			Me.Delete(ojbCampanhaDescontoCategoriasDeProdutoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' After the database delete, it also removes the matching row from the locally loaded
	''' recordset, so the cached data no longer shows it.
	''' </summary>
	Public Overloads Sub Delete(ByVal objCampanhaDescontoCategoriasDeProdutoInfo As CampanhaDescontoCategoriasDeProdutoInfo)
		Dim objRepositorio As New CampanhaDescontoCategoriasDeProduto
		Try
			Me.ValidaDELETE(objCampanhaDescontoCategoriasDeProdutoInfo.Num_cdc)
			MyBase.Delete(objCampanhaDescontoCategoriasDeProdutoInfo)
			' The local cleanup only runs when rows are loaded.
			If Me.RowCount <> 0 Then
				' Saving the position and filter first is needed because FindByPrimaryKey moves
				' the cursor. RestaurarPosicaoFiltro then puts the caller's position and filter
				' back.
				Me.ArmazenarPosicaoEFiltro()
				Dim objInfo As New CampanhaDescontoCategoriasDeProdutoInfo()
				objInfo.Num_cdc = objCampanhaDescontoCategoriasDeProdutoInfo.Num_cdc
				Me.FindByPrimaryKey(objInfo)
				If Not (Me.DefaultView.EOF) Then
					' Removes the current row from the view, and AcceptChanges commits that
					' removal locally so later saves do not treat it as a pending change.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Metodos para a copia do objeto"

	Public Function GetInfoData() As CampanhaDescontoCategoriasDeProdutoInfo
		Dim objInfo As New CampanhaDescontoCategoriasDeProdutoInfo()

		' Fields are copied unless the view is at BOF or EOF, which means it has no current
		' row. In that case the info comes back with default values.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

			objInfo.Num_cdc = Me.Num_cdc
			objInfo.NumCd_cdc = Me.NumCd_cdc
			objInfo.CodigoCdp_cdc = Me.CodigoCdp_cdc
			objInfo.DataCad_cdc = Me.DataCad_cdc
			objInfo.UsrCad_cdc = Me.UsrCad_cdc
		End If

		Return objInfo
	End Function
#End Region

End Class
