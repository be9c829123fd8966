' Maps rows of the AprovacaoSimulacao table onto an ADO-backed entity. Typed and string properties
' read and write the current row, LoadAll and LoadByPrimaryKey fill the rows, and the insert,
' update and delete builders give the base class its commands. Where, Aggregate and Joins are
' created lazily per entity and register WhereParameter, AggregateParameter and JoinCondition
' objects with the entity's Query. ColumnNames and Parameters supply the column names and ADO
' parameters that all these helpers share. The Info-based methods validate required columns and
' move data between AprovacaoSimulacaoInfo objects and the entity. Num_apsim is the identity key:
' inserts leave it out of the column list and read it back through an output parameter, and
' lookups and deletes use it alone.
Imports Talledex
Imports Talledex.UAU
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Text

Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so callers use a derived class, such as the AprovacaoSimulacao that Delete
''' creates. Row data lives in the base SqlClientEntity, and the clause, join and column-name
''' helpers below are built lazily on first use.
''' </summary>
Public MustInherit Class _AprovacaoSimulacao
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource names the table in every statement built here and in each WhereParameter
		' registration. The join tear-offs pass the table name as their own literal, so renaming
		' the table means changing both places.
		Me.QuerySource = "AprovacaoSimulacao"
	End Sub

	''' <summary>
	''' Only forwards to the base. The overload taking an AprovacaoSimulacaoInfo adds the key lookup
	''' and the field copy.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' With no filter, no parameters are needed, so the list passed to LoadFromSql stays
		' Nothing.
		Dim listParameters As ListDictionary = Nothing
		
		' Selects every column of every row. The Boolean comes straight from the base LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters)
		
	End Function

	''' <summary>
	''' Builds a parameterised SELECT for a single key value and lets the base class run it and fill
	''' the rows.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_apsim As Int32) As Boolean

		Dim listParameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String  = ""
		
		' The key value is bound under the @Num_apsim name that the Parameters class defines.
		listParameters.Add(Parameters.Num_apsim, Num_apsim)
		
		' The text that UAUADODBUtil returns for the parameter list is placed in front of the
		' SELECT, so the statement and its parameter travel as one string.
		Dim sqlStringParameters As String  = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

		' wherePrimaryKey is still empty here, so strSQL ends with "WHERE ". The key condition is
		' joined on only in the final LoadFromSql call.
		Dim strSQL As String = sqlStringParameters &  "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		
		' The condition comes from the base class, which knows the key through
		' GetPrimaryKeyFields.
		wherePrimaryKey = GetWherePrimaryKey()
		
		
		Return MyBase.LoadFromSql(strSQL + wherePrimaryKey, listParameters)
		

	End Function

	''' <summary>
	''' Cache for the COM-visible column-name object, filled on the first call to ColumnNamesCOM.
	''' </summary>
	Dim cd As AprovacaoSimulacaoColumnNames
	''' <summary>
	''' Returns one shared AprovacaoSimulacaoColumnNames per entity. Later calls reuse it instead of
	''' allocating a new one.
	''' </summary>
	Public Function ColumnNamesCOM() As AprovacaoSimulacaoColumnNames
		If cd Is Nothing Then
              cd = New AprovacaoSimulacaoColumnNames()
		End If
		Return cd
	End Function

	#Region "Where Clause"
	
	''' <summary>
	''' Each typed property works on the current row. It passes the Field slot kept in fields,
	''' together with the column name, to GetField, then reads or writes through the matching base
	''' Get or Set helper for the column's type.
	''' </summary>
	Public Overridable Property Empresa_apsim As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_apsim, "Empresa_apsim"))
		End Get
		Set(value As System.Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_apsim, "Empresa_apsim"), value)
		End Set
	End Property
	
	Public Overridable Property NumSim_apsim As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumSim_apsim, "NumSim_apsim"))
		End Get
		Set(value As System.Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumSim_apsim, "NumSim_apsim"), value)
		End Set
	End Property
	
	Public Overridable Property NumCot_apsim As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCot_apsim, "NumCot_apsim"))
		End Get
		Set(value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCot_apsim, "NumCot_apsim"), value)
		End Set
	End Property
	
	Public Overridable Property UsrAprov_apsim As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAprov_apsim, "UsrAprov_apsim"))
		End Get
		Set(value As System.String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAprov_apsim, "UsrAprov_apsim"), value)
		End Set
	End Property
	
	''' <summary>
	''' Uses the DateTime helpers. ValidaDadosNotNull checks this column before AddNew, Insert and
	''' Alter.
	''' </summary>
	Public Overridable Property DataAprov_apsim As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAprov_apsim, "DataAprov_apsim"))
		End Get
		Set(value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAprov_apsim, "DataAprov_apsim"), value)
		End Set
	End Property
	
	Public Overridable Property CodCargo_apsim As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodCargo_apsim, "CodCargo_apsim"))
		End Get
		Set(value As System.String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodCargo_apsim, "CodCargo_apsim"), value)
		End Set
	End Property
	
	Public Overridable Property CodDep_apsim As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodDep_apsim, "CodDep_apsim"))
		End Get
		Set(value As System.String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodDep_apsim, "CodDep_apsim"), value)
		End Set
	End Property
	
	Public Overridable Property NumJusAprov_apsim As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumJusAprov_apsim, "NumJusAprov_apsim"))
		End Get
		Set(value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumJusAprov_apsim, "NumJusAprov_apsim"), value)
		End Set
	End Property
	
	''' <summary>
	''' Num_apsim is the identity and primary key (see GetIdentityField and GetPrimaryKeyFields), so
	''' rows added through the Info-based AddNew leave it unset.
	''' </summary>
	Public Overridable Property Num_apsim As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_apsim, "Num_apsim"))
		End Get
		Set(value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_apsim, "Num_apsim"), value)
		End Set
	End Property
	
	''' <summary>
	''' The s_ properties expose each column as text, with String.Empty standing for NULL in both
	''' directions. A NULL Empresa_apsim reads back as "".
	''' </summary>
	Public Overridable Property s_Empresa_apsim As String
		Get
			If Me.IsColumnNull("Empresa_apsim") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_apsim, "Empresa_apsim"))
			End If
		End Get
		Set(value As String)
			' The VB = operator treats Nothing and "" as equal, so assigning either one makes the
			' column NULL rather than converting it.
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_apsim")
			Else
			    ' Any non-empty text is converted by the base SetShortAsString and then stored
			    ' through the typed property, so it goes through the same GetField path.
			    Me.Empresa_apsim = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumSim_apsim As String
		Get
			If Me.IsColumnNull("NumSim_apsim") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumSim_apsim, "NumSim_apsim"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumSim_apsim")
			Else
			    Me.NumSim_apsim = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCot_apsim As String
		Get
			If Me.IsColumnNull("NumCot_apsim") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCot_apsim, "NumCot_apsim"))
			End If
		End Get
		Set(value As String)
			' For example, s_NumCot_apsim = "" marks NumCot_apsim as NULL, and reading
			' s_NumCot_apsim afterwards returns "".
			If String.Empty = value Then
				Me.SetColumnNull("NumCot_apsim")
			Else
			    Me.NumCot_apsim = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAprov_apsim As String
		Get
			If Me.IsColumnNull("UsrAprov_apsim") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAprov_apsim, "UsrAprov_apsim"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrAprov_apsim")
			Else
			    Me.UsrAprov_apsim = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAprov_apsim As String
		Get
			If Me.IsColumnNull("DataAprov_apsim") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAprov_apsim, "DataAprov_apsim"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataAprov_apsim")
			Else
			    Me.DataAprov_apsim = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCargo_apsim As String
		Get
			If Me.IsColumnNull("CodCargo_apsim") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCargo_apsim, "CodCargo_apsim"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodCargo_apsim")
			Else
			    Me.CodCargo_apsim = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodDep_apsim As String
		Get
			If Me.IsColumnNull("CodDep_apsim") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodDep_apsim, "CodDep_apsim"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodDep_apsim")
			Else
			    Me.CodDep_apsim = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumJusAprov_apsim As String
		Get
			If Me.IsColumnNull("NumJusAprov_apsim") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumJusAprov_apsim, "NumJusAprov_apsim"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumJusAprov_apsim")
			Else
			    Me.NumJusAprov_apsim = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_apsim As String
		Get
			If Me.IsColumnNull("Num_apsim") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_apsim, "Num_apsim"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Num_apsim")
			Else
			    Me.Num_apsim = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created once per entity and bound to Me, so every parameter it registers goes into this
	''' entity's Query.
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
	''' Like Where, it is built lazily and bound to this entity. Its parameters are added to the
	''' Query's aggregate list.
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
	''' Builds a parameterised INSERT that skips the identity column and returns the new key through
	''' an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strColumnsField As StringBuilder = new StringBuilder()
		Dim strColumnsValues As StringBuilder = new StringBuilder()
		Dim p as UAUADODB.Parameter
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' CreateParameters fixes the parameter order. ADO binds positional "?" markers in that
		' order, so the placeholders written below must follow it exactly.
		Me.CreateParameters(cmd)
		
		' Every parameter except Num_apsim becomes a bracketed column with one "?" each. The nine
		' parameters therefore give eight columns and eight markers, each followed by a trailing
		' comma.
		For Each p in cmd.Parameters
			If Not p.Name = Parameters.Num_apsim.Name Then
				strColumnsField.Append("[")
				strColumnsField.Append(p.Name.Replace("@", ""))
				strColumnsField.Append("],")
				strColumnsValues.Append("?,")
			End If
		Next
		
		p = New UAUADODB.ParameterClass()
		' Num_apsim is looked up by name in the command's collection and turned into an output
		' parameter, so the value from SCOPE_IDENTITY comes back through it.
		p = cmd.Parameters(Parameters.Num_apsim.Name)
		p.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		
		' ToString(0, Length - 1) removes the trailing comma from both lists. The last "?" is the
		' ninth marker and binds to Num_apsim only because CreateParameters appends it last.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", new object(){Me.QuerySource, strColumnsField.ToString(0, strColumnsField.Length - 1), strColumnsValues.ToString(0, strColumnsValues.Length - 1), "?"})
		
		Return cmd
		
	End Function

	''' <summary>
	''' Uses all nine parameters, key included, and lets the base GetSQLUpdate build the text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
		
	End Function
	
	''' <summary>
	''' A delete needs only the key, so Num_apsim is the command's sole parameter.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim strClause As StringBuilder = new StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.Num_apsim)

		' The command text begins with whatever UAUADODBUtil returns for this command's
		' parameters. The DELETE is appended to it next.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The WHERE condition comes from the base GetWherePrimaryKey, the same source
		' LoadByPrimaryKey uses.
		cmd.CommandText = cmd.CommandText + _
						"DELETE FROM [" + Me.QuerySource + "] WHERE " + _
						Me.GetWherePrimaryKey()

		Return cmd

	End Function


	''' <summary>
	''' The append order is a contract with GetInsertCommand: Num_apsim must stay last so the final
	''' "?" binds to it. Any new column belongs before it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

           cmd.Parameters.Append(Parameters.Empresa_apsim)
           cmd.Parameters.Append(Parameters.NumSim_apsim)
           cmd.Parameters.Append(Parameters.NumCot_apsim)
           cmd.Parameters.Append(Parameters.UsrAprov_apsim)
           cmd.Parameters.Append(Parameters.DataAprov_apsim)
           cmd.Parameters.Append(Parameters.CodCargo_apsim)
           cmd.Parameters.Append(Parameters.CodDep_apsim)
           cmd.Parameters.Append(Parameters.NumJusAprov_apsim)
           cmd.Parameters.Append(Parameters.Num_apsim)
	End Sub

	''' <summary>
	''' Names the single key column. Together with GetIdentityField, this makes Num_apsim both the
	''' key and the database-generated value.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_apsim"}
	End Function

	''' <summary>
	''' Reports the same column as GetPrimaryKeyFields. The insert command reads it back through
	''' SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetIdentityField As String
		Return "Num_apsim"
	End Function

	#End Region
	
	''' <summary>
	''' Backing field for Where. It stays Nothing until the property is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Backing field for Aggregate, created on demand in the same way as the where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	#Region "Where Clause"
	''' <summary>
	''' Groups the per-column WHERE conditions of one entity. The cached properties below register a
	''' column once, and the TearOff properties register it on every access.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off holds only a back reference to this clause, so one instance is created and
		''' reused.
		''' </summary>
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
		''' Each getter builds a new WhereParameter and adds it to the entity's Query under
		''' QuerySource. Reading the same property twice adds two conditions on that column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_apsim() As WhereParameter
				Get
					
					' The parameter pairs the column name from ColumnNames with a parameter from
					' Parameters, which UAUADODBUtil builds on each read.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_apsim, Parameters.Empresa_apsim)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam

				End Get
			End Property

			Public ReadOnly Property NumSim_apsim() As WhereParameter
				Get
					
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumSim_apsim, Parameters.NumSim_apsim)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam

				End Get
			End Property

			Public ReadOnly Property NumCot_apsim() As WhereParameter
				Get
					
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCot_apsim, Parameters.NumCot_apsim)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam

				End Get
			End Property

			Public ReadOnly Property UsrAprov_apsim() As WhereParameter
				Get
					
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_apsim, Parameters.UsrAprov_apsim)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam

				End Get
			End Property

			Public ReadOnly Property DataAprov_apsim() As WhereParameter
				Get
					
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAprov_apsim, Parameters.DataAprov_apsim)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam

				End Get
			End Property

			Public ReadOnly Property CodCargo_apsim() As WhereParameter
				Get
					
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodCargo_apsim, Parameters.CodCargo_apsim)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam

				End Get
			End Property

			Public ReadOnly Property CodDep_apsim() As WhereParameter
				Get
					
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodDep_apsim, Parameters.CodDep_apsim)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam

				End Get
			End Property

			Public ReadOnly Property NumJusAprov_apsim() As WhereParameter
				Get
					
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumJusAprov_apsim, Parameters.NumJusAprov_apsim)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam

				End Get
			End Property

			Public ReadOnly Property Num_apsim() As WhereParameter
				Get
					
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_apsim, Parameters.Num_apsim)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam

				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the column through TearOff and caches the result. Later reads
		''' return the same WhereParameter, so the column is added only once until WhereClauseReset
		''' runs.
		''' </summary>
		Public ReadOnly Property Empresa_apsim() As WhereParameter 
			Get
				If _Empresa_apsim_W Is Nothing Then
					_Empresa_apsim_W = TearOff.Empresa_apsim
				End If
				Return _Empresa_apsim_W
			End Get
		End Property

		Public ReadOnly Property NumSim_apsim() As WhereParameter 
			Get
				If _NumSim_apsim_W Is Nothing Then
					_NumSim_apsim_W = TearOff.NumSim_apsim
				End If
				Return _NumSim_apsim_W
			End Get
		End Property

		Public ReadOnly Property NumCot_apsim() As WhereParameter 
			Get
				If _NumCot_apsim_W Is Nothing Then
					_NumCot_apsim_W = TearOff.NumCot_apsim
				End If
				Return _NumCot_apsim_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_apsim() As WhereParameter 
			Get
				If _UsrAprov_apsim_W Is Nothing Then
					_UsrAprov_apsim_W = TearOff.UsrAprov_apsim
				End If
				Return _UsrAprov_apsim_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_apsim() As WhereParameter 
			Get
				If _DataAprov_apsim_W Is Nothing Then
					_DataAprov_apsim_W = TearOff.DataAprov_apsim
				End If
				Return _DataAprov_apsim_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_apsim() As WhereParameter 
			Get
				If _CodCargo_apsim_W Is Nothing Then
					_CodCargo_apsim_W = TearOff.CodCargo_apsim
				End If
				Return _CodCargo_apsim_W
			End Get
		End Property

		Public ReadOnly Property CodDep_apsim() As WhereParameter 
			Get
				If _CodDep_apsim_W Is Nothing Then
					_CodDep_apsim_W = TearOff.CodDep_apsim
				End If
				Return _CodDep_apsim_W
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_apsim() As WhereParameter 
			Get
				If _NumJusAprov_apsim_W Is Nothing Then
					_NumJusAprov_apsim_W = TearOff.NumJusAprov_apsim
				End If
				Return _NumJusAprov_apsim_W
			End Get
		End Property

		Public ReadOnly Property Num_apsim() As WhereParameter 
			Get
				If _Num_apsim_W Is Nothing Then
					_Num_apsim_W = TearOff.Num_apsim
				End If
				Return _Num_apsim_W
			End Get
		End Property

		Private _Empresa_apsim_W as WhereParameter = Nothing
		Private _NumSim_apsim_W as WhereParameter = Nothing
		Private _NumCot_apsim_W as WhereParameter = Nothing
		Private _UsrAprov_apsim_W as WhereParameter = Nothing
		Private _DataAprov_apsim_W as WhereParameter = Nothing
		Private _CodCargo_apsim_W as WhereParameter = Nothing
		Private _CodDep_apsim_W as WhereParameter = Nothing
		Private _NumJusAprov_apsim_W as WhereParameter = Nothing
		Private _Num_apsim_W as WhereParameter = Nothing

		''' <summary>
		''' Clears every cached parameter and flushes the Query's where list together. Clearing only
		''' one side would leave a cached parameter that the query no longer uses, or a query
		''' condition with no cached handle.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_apsim_W = Nothing
		_NumSim_apsim_W = Nothing
		_NumCot_apsim_W = Nothing
		_UsrAprov_apsim_W = Nothing
		_DataAprov_apsim_W = Nothing
		_CodCargo_apsim_W = Nothing
		_CodDep_apsim_W = Nothing
		_NumJusAprov_apsim_W = Nothing
		_Num_apsim_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
	#End Region

	''' <summary>
	''' Mirrors WhereClause for aggregate expressions. Parameters go to the Query's aggregate list,
	''' which is not split by table.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Lazily created and reused. The tear-off needs only this clause to reach the entity's
		''' Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read adds a new AggregateParameter to the Query, so repeated reads of TearOff
		''' properties add repeated aggregates on the same column.
		''' </summary>
		Public ReadOnly Property Empresa_apsim() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_apsim, Parameters.Empresa_apsim)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property NumSim_apsim() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumSim_apsim, Parameters.NumSim_apsim)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property NumCot_apsim() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_apsim, Parameters.NumCot_apsim)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property UsrAprov_apsim() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_apsim, Parameters.UsrAprov_apsim)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property DataAprov_apsim() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_apsim, Parameters.DataAprov_apsim)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property CodCargo_apsim() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_apsim, Parameters.CodCargo_apsim)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property CodDep_apsim() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_apsim, Parameters.CodDep_apsim)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_apsim() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumJusAprov_apsim, Parameters.NumJusAprov_apsim)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Num_apsim() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_apsim, Parameters.Num_apsim)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property


			private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached counterpart of the tear-off. The first read registers the column, and later reads
		''' return that same parameter until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_apsim() As AggregateParameter 
			Get
				If _Empresa_apsim_W Is Nothing Then
					_Empresa_apsim_W = TearOff.Empresa_apsim
				End If
				Return _Empresa_apsim_W
			End Get
		End Property

		Public ReadOnly Property NumSim_apsim() As AggregateParameter 
			Get
				If _NumSim_apsim_W Is Nothing Then
					_NumSim_apsim_W = TearOff.NumSim_apsim
				End If
				Return _NumSim_apsim_W
			End Get
		End Property

		Public ReadOnly Property NumCot_apsim() As AggregateParameter 
			Get
				If _NumCot_apsim_W Is Nothing Then
					_NumCot_apsim_W = TearOff.NumCot_apsim
				End If
				Return _NumCot_apsim_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_apsim() As AggregateParameter 
			Get
				If _UsrAprov_apsim_W Is Nothing Then
					_UsrAprov_apsim_W = TearOff.UsrAprov_apsim
				End If
				Return _UsrAprov_apsim_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_apsim() As AggregateParameter 
			Get
				If _DataAprov_apsim_W Is Nothing Then
					_DataAprov_apsim_W = TearOff.DataAprov_apsim
				End If
				Return _DataAprov_apsim_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_apsim() As AggregateParameter 
			Get
				If _CodCargo_apsim_W Is Nothing Then
					_CodCargo_apsim_W = TearOff.CodCargo_apsim
				End If
				Return _CodCargo_apsim_W
			End Get
		End Property

		Public ReadOnly Property CodDep_apsim() As AggregateParameter 
			Get
				If _CodDep_apsim_W Is Nothing Then
					_CodDep_apsim_W = TearOff.CodDep_apsim
				End If
				Return _CodDep_apsim_W
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_apsim() As AggregateParameter 
			Get
				If _NumJusAprov_apsim_W Is Nothing Then
					_NumJusAprov_apsim_W = TearOff.NumJusAprov_apsim
				End If
				Return _NumJusAprov_apsim_W
			End Get
		End Property

		Public ReadOnly Property Num_apsim() As AggregateParameter 
			Get
				If _Num_apsim_W Is Nothing Then
					_Num_apsim_W = TearOff.Num_apsim
				End If
				Return _Num_apsim_W
			End Get
		End Property

		Private _Empresa_apsim_W as AggregateParameter = Nothing
		Private _NumSim_apsim_W as AggregateParameter = Nothing
		Private _NumCot_apsim_W as AggregateParameter = Nothing
		Private _UsrAprov_apsim_W as AggregateParameter = Nothing
		Private _DataAprov_apsim_W as AggregateParameter = Nothing
		Private _CodCargo_apsim_W as AggregateParameter = Nothing
		Private _CodDep_apsim_W as AggregateParameter = Nothing
		Private _NumJusAprov_apsim_W as AggregateParameter = Nothing
		Private _Num_apsim_W as AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's aggregate list together, so the
		''' cache and the query stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_apsim_W = Nothing
		_NumSim_apsim_W = Nothing
		_NumCot_apsim_W = Nothing
		_UsrAprov_apsim_W = Nothing
		_DataAprov_apsim_W = Nothing
		_CodCargo_apsim_W = Nothing
		_CodDep_apsim_W = Nothing
		_NumJusAprov_apsim_W = Nothing
		_Num_apsim_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Wraps one JoinParameter and manages its join conditions. JoinsProxy creates a new wrapper on
	''' each lookup, so state here lasts only as long as the caller keeps the wrapper, while the
	''' conditions live in the JoinParameter.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is built over the JoinParameter itself, not over this wrapper, so its
		''' lookups go straight to the shared JoinConditions dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result set. The JoinParameter keeps the list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and the cached conditions together. If only the dictionary were
		''' cleared, the properties below would keep returning conditions the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_apsim_J = Nothing
			Me._NumSim_apsim_J = Nothing
			Me._NumCot_apsim_J = Nothing
			Me._UsrAprov_apsim_J = Nothing
			Me._DataAprov_apsim_J = Nothing
			Me._CodCargo_apsim_J = Nothing
			Me._CodDep_apsim_J = Nothing
			Me._NumJusAprov_apsim_J = Nothing
			Me._Num_apsim_J = Nothing
		End Sub

		''' <summary>
		''' Adds a join condition keyed by column name, or returns the condition already stored
		''' under that key.
		''' </summary>
		Public Function AddJoinCondition (Byval FromJoinClause As JoinClause, _
										  ByVal ColumnParameter As UAUADODB.Parameter, _
										  Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition

			Dim NameColumn as string
			
			' Without a source clause, the key is the bare parameter name with "@" removed. For
			' example, @CodDep_apsim becomes CodDep_apsim.
			If FromJoinClause Is Nothing Then
				NameColumn = ColumnParameter.Name.Replace("@", "")	
			Else
				' With a source clause, the key is qualified by that join's alias. A join aliased
				' T and the parameter @CodDep_apsim give "[T].[CodDep_apsim]".
				NameColumn = String.Format("[{0}].[{1}]", FromJoinClause._joinparameter.JoinedAlias, ColumnParameter.Name.Replace("@", ""))
			End If

			' A repeat call for the same key returns the stored condition unchanged, and the
			' Operand passed this time is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(NameColumn) Then
				Return Me._joinparameter.JoinConditions(NameColumn)
			End If

			' The new condition is created with the key, the column parameter, no value and the
			' requested operand, and is then added to the join.
			Dim condition as New JoinCondition(NameColumn,ColumnParameter,Nothing,Operand)

			Me._joinparameter.AddJoinCondition(condition)

			Return condition
		End Function

		#Region "TearOff's"
		''' <summary>
		''' Gets or creates one condition per column. Conditions are keyed by the bare column name
		''' from ColumnNames.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
			End Sub

		
			Public ReadOnly Property Empresa_apsim() As JoinCondition
				Get
					Dim condition As JoinCondition
					' Reusing the stored entry keeps a single condition per column even when many
					' JoinClause wrappers are created over the same JoinParameter.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_apsim) Then
						condition = Me._clause.JoinConditions(ColumnNames.Empresa_apsim)
					Else
						' A new condition starts with an empty value and the EQUAL operand, and is
						' tagged with the table name also used as QuerySource.
						condition = New JoinCondition(ColumnNames.Empresa_apsim, Parameters.Empresa_apsim, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoSimulacao")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumSim_apsim() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSim_apsim) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumSim_apsim)
					Else
						condition = New JoinCondition(ColumnNames.NumSim_apsim, Parameters.NumSim_apsim, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoSimulacao")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumCot_apsim() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCot_apsim) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumCot_apsim)
					Else
						condition = New JoinCondition(ColumnNames.NumCot_apsim, Parameters.NumCot_apsim, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoSimulacao")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrAprov_apsim() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_apsim) Then
						condition = Me._clause.JoinConditions(ColumnNames.UsrAprov_apsim)
					Else
						condition = New JoinCondition(ColumnNames.UsrAprov_apsim, Parameters.UsrAprov_apsim, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoSimulacao")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataAprov_apsim() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_apsim) Then
						condition = Me._clause.JoinConditions(ColumnNames.DataAprov_apsim)
					Else
						condition = New JoinCondition(ColumnNames.DataAprov_apsim, Parameters.DataAprov_apsim, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoSimulacao")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodCargo_apsim() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_apsim) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodCargo_apsim)
					Else
						condition = New JoinCondition(ColumnNames.CodCargo_apsim, Parameters.CodCargo_apsim, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoSimulacao")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodDep_apsim() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodDep_apsim) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodDep_apsim)
					Else
						condition = New JoinCondition(ColumnNames.CodDep_apsim, Parameters.CodDep_apsim, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoSimulacao")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_apsim() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumJusAprov_apsim) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumJusAprov_apsim)
					Else
						condition = New JoinCondition(ColumnNames.NumJusAprov_apsim, Parameters.NumJusAprov_apsim, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoSimulacao")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Num_apsim() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_apsim) Then
						condition = Me._clause.JoinConditions(ColumnNames.Num_apsim)
					Else
						condition = New JoinCondition(ColumnNames.Num_apsim, Parameters.Num_apsim, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoSimulacao")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Per-wrapper cache over the tear-off. Because the tear-off reuses dictionary entries, a
		''' new wrapper for the same alias still returns the same condition object.
		''' </summary>
		Public ReadOnly Property Empresa_apsim() As JoinCondition 
			Get
				If _Empresa_apsim_J Is Nothing Then
					_Empresa_apsim_J = TearOff.Empresa_apsim
				End If
				Return _Empresa_apsim_J
			End Get
		End Property

		Public ReadOnly Property NumSim_apsim() As JoinCondition 
			Get
				If _NumSim_apsim_J Is Nothing Then
					_NumSim_apsim_J = TearOff.NumSim_apsim
				End If
				Return _NumSim_apsim_J
			End Get
		End Property

		Public ReadOnly Property NumCot_apsim() As JoinCondition 
			Get
				If _NumCot_apsim_J Is Nothing Then
					_NumCot_apsim_J = TearOff.NumCot_apsim
				End If
				Return _NumCot_apsim_J
			End Get
		End Property

		Public ReadOnly Property UsrAprov_apsim() As JoinCondition 
			Get
				If _UsrAprov_apsim_J Is Nothing Then
					_UsrAprov_apsim_J = TearOff.UsrAprov_apsim
				End If
				Return _UsrAprov_apsim_J
			End Get
		End Property

		Public ReadOnly Property DataAprov_apsim() As JoinCondition 
			Get
				If _DataAprov_apsim_J Is Nothing Then
					_DataAprov_apsim_J = TearOff.DataAprov_apsim
				End If
				Return _DataAprov_apsim_J
			End Get
		End Property

		Public ReadOnly Property CodCargo_apsim() As JoinCondition 
			Get
				If _CodCargo_apsim_J Is Nothing Then
					_CodCargo_apsim_J = TearOff.CodCargo_apsim
				End If
				Return _CodCargo_apsim_J
			End Get
		End Property

		Public ReadOnly Property CodDep_apsim() As JoinCondition 
			Get
				If _CodDep_apsim_J Is Nothing Then
					_CodDep_apsim_J = TearOff.CodDep_apsim
				End If
				Return _CodDep_apsim_J
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_apsim() As JoinCondition 
			Get
				If _NumJusAprov_apsim_J Is Nothing Then
					_NumJusAprov_apsim_J = TearOff.NumJusAprov_apsim
				End If
				Return _NumJusAprov_apsim_J
			End Get
		End Property

		Public ReadOnly Property Num_apsim() As JoinCondition 
			Get
				If _Num_apsim_J Is Nothing Then
					_Num_apsim_J = TearOff.Num_apsim
				End If
				Return _Num_apsim_J
			End Get
		End Property

		''' <summary>
		''' Cached conditions, one per column. ClearJoinConditions resets them along with the
		''' dictionary.
		''' </summary>
		Private _Empresa_apsim_J as JoinCondition = Nothing
		Private _NumSim_apsim_J as JoinCondition = Nothing
		Private _NumCot_apsim_J as JoinCondition = Nothing
		Private _UsrAprov_apsim_J as JoinCondition = Nothing
		Private _DataAprov_apsim_J as JoinCondition = Nothing
		Private _CodCargo_apsim_J as JoinCondition = Nothing
		Private _CodDep_apsim_J as JoinCondition = Nothing
		Private _NumJusAprov_apsim_J as JoinCondition = Nothing
		Private _Num_apsim_J as JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
End Class

	#Region "ColumnNames/Aliases"
	''' <summary>
	''' Holds the constant column names used by the where, aggregate and join helpers, and as keys
	''' in the JoinConditions dictionary.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		Public Const Empresa_apsim As String = "Empresa_apsim"
		Public Const NumSim_apsim As String = "NumSim_apsim"
		Public Const NumCot_apsim As String = "NumCot_apsim"
		Public Const UsrAprov_apsim As String = "UsrAprov_apsim"
		Public Const DataAprov_apsim As String = "DataAprov_apsim"
		Public Const CodCargo_apsim As String = "CodCargo_apsim"
		Public Const CodDep_apsim As String = "CodDep_apsim"
		Public Const NumJusAprov_apsim As String = "NumJusAprov_apsim"
		Public Const Num_apsim As String = "Num_apsim"
	End Class
	#End Region	

	#Region "Columns Names"
	''' <summary>
	''' Exposes the ColumnNames constants as instance properties for COM callers, since ColumnNames
	''' itself is hidden from COM. ColumnNamesCOM returns the entity's shared instance.
	''' </summary>
	<ComClass()> Public Class AprovacaoSimulacaoColumnNames

		Public ReadOnly Property Empresa_apsim() As String
			Get
				Return ColumnNames.Empresa_apsim
			End Get
		End Property

		Public ReadOnly Property NumSim_apsim() As String
			Get
				Return ColumnNames.NumSim_apsim
			End Get
		End Property

		Public ReadOnly Property NumCot_apsim() As String
			Get
				Return ColumnNames.NumCot_apsim
			End Get
		End Property

		Public ReadOnly Property UsrAprov_apsim() As String
			Get
				Return ColumnNames.UsrAprov_apsim
			End Get
		End Property

		Public ReadOnly Property DataAprov_apsim() As String
			Get
				Return ColumnNames.DataAprov_apsim
			End Get
		End Property

		Public ReadOnly Property CodCargo_apsim() As String
			Get
				Return ColumnNames.CodCargo_apsim
			End Get
		End Property

		Public ReadOnly Property CodDep_apsim() As String
			Get
				Return ColumnNames.CodDep_apsim
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_apsim() As String
			Get
				Return ColumnNames.NumJusAprov_apsim
			End Get
		End Property

		Public ReadOnly Property Num_apsim() As String
			Get
				Return ColumnNames.Num_apsim
			End Get
		End Property

	End Class
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Each property calls UAUADODBUtil.CriaADODBAParameter every time it is read, so each command
	''' or clause that reads one gets that call's result.
	''' </summary>
	<ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property Empresa_apsim() As UAUADODB.Parameter
			Get
				' Fixed-size types pass 0 as the size. Only the VarChar columns give a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_apsim", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSim_apsim() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSim_apsim", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCot_apsim() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCot_apsim", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAprov_apsim() As UAUADODB.Parameter
			Get
				' UsrAprov_apsim is declared as VarChar with length 8, and the two code columns
				' below with length 5.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_apsim", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAprov_apsim() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_apsim", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodCargo_apsim() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_apsim", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodDep_apsim() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodDep_apsim", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumJusAprov_apsim() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumJusAprov_apsim", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_apsim() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_apsim", SqlDbType.Int, 0)
			End Get
		End Property

	End Class
	#End Region	
	
	#Region "Keys"
	''' <summary>
	''' Holds one ADO Field slot per column. Every typed property hands its slot to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields
		
		Public Property Empresa_apsim As UAUADODB.Field
		Public Property NumSim_apsim As UAUADODB.Field
		Public Property NumCot_apsim As UAUADODB.Field
		Public Property UsrAprov_apsim As UAUADODB.Field
		Public Property DataAprov_apsim As UAUADODB.Field
		Public Property CodCargo_apsim As UAUADODB.Field
		Public Property CodDep_apsim As UAUADODB.Field
		Public Property NumJusAprov_apsim As UAUADODB.Field
		Public Property Num_apsim As UAUADODB.Field

	End Class

	''' <summary>
	''' A single instance per entity, shared by every property getter and setter.
	''' </summary>
	Private fields as New MyFields()
	
	#End Region	

	' Auxiliar
	Public Sub Item(ByVal Index As Integer)

		' Index is zero-based against the current rows. An index at or past RowCount moves
		' to the last row. With RowCount 5 and Index 7, there are four MoveNext calls and
		' the view ends on the last row.
		If Index >= RowCount Then
			
			' Rewind moves to the first row before any stepping, so the result depends only on
			' Index, not on where the view stood.
			Rewind()
			
			' With RowCount 0 this loop runs from 0 to -2 and never executes, so an empty view is
			' only rewound.
			For i as Integer = 0 To RowCount - 2
				MoveNext()
			Next
			
			Return
		
		ElseIf Index <= 0 Then
			
			' Zero or any negative index leaves the view on the first row.
			Rewind()
			
			Return
			
		End If	
		
		' Otherwise the view steps forward Index times. Index 2 gives two MoveNext calls and ends
		' on the third row.
		Rewind()
		
		For i as Integer = 0 To Index - 1
			MoveNext()
		Next
		
	End Sub	

	''' <summary>
	''' Backing field for Joins. Once created, it is also the list registered with Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	#Region "JoinsProxy"
	''' <summary>
	''' A join list whose indexer returns JoinClause wrappers instead of raw JoinParameter entries.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause over the stored entry on each access, or Nothing when the alias
		''' is not in the list.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				Dim join as JoinClause
				If Me.Contains(JoinedAlias) Then
					join = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					join = Nothing
				End If

				Return join
			End Get
		End Property

	End Class
	#End Region	

	''' <summary>
	''' Creates the proxy once and hands it to Query.SetJoins, so joins added through this property
	''' are the ones the query sees.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				Query.SetJoins(Me._joins)
			End If

			Return Me._joins
		End Get
	End Property

	#Region "Agregados"
	
	''' <summary>
	''' Common validation for AddNew, Insert and Alter. At present it consists of the
	''' required-column check.
	''' </summary>
	Private Sub ValidaDados(ByVal objAprovacaoSimulacaoInfo As AprovacaoSimulacaoInfo)

		Try
		
			ValidaDadosNotNull(objAprovacaoSimulacaoInfo)
		
		Catch Ex As Exception

			Throw
		
		End Try
	
	End Sub

	Private Sub ValidaDELETE(ByVal Num_apsim As Integer)
		
	End Sub
	
	''' <summary>
	''' Collects the names of required columns that have no value and reports them all in one
	''' exception.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAprovacaoSimulacaoInfo As AprovacaoSimulacaoInfo)

		Dim StrColumns As String = ""
		
		Try
		
			' UsrAprov_apsim counts as missing when it is Nothing.
			If objAprovacaoSimulacaoInfo.UsrAprov_apsim Is Nothing Then
				StrColumns = StrColumns & "UsrAprov_apsim,"
			End If
				
			' A DataAprov_apsim equal to the given literal is treated as never set.
			If objAprovacaoSimulacaoInfo.DataAprov_apsim = "#12:00:00 AM#" Then
				StrColumns = StrColumns & "DataAprov_apsim,"
			End If
				
			' With both values missing, StrColumns is "UsrAprov_apsim,DataAprov_apsim," and the
			' exception carries that list, trailing comma included.
			If StrColumns <> "" Then
				Throw New ExceptionValoresInvalidos("", StrColumns)
			End If

		Catch Ex As Exception

			Throw
		
		End Try
	
	End Sub

	''' <summary>
	''' Works as an upsert on the loaded rows: it reuses the row whose key matches the info, or adds
	''' a new row, and then copies the info's values into that row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAprovacaoSimulacaoInfo As AprovacaoSimulacaoInfo)
	
		Try

			ValidaDados(objAprovacaoSimulacaoInfo)
			
			'Verifica se existe registros na Collection
			If Me.RowCount <> 0 Then
				
				' This moves the view. After the call, EOF means no loaded row has the info's key.
				Me.FindByPrimaryKey(objAprovacaoSimulacaoInfo)
				   
				   'Caso nao encontra cria um novo registro, caso contrario atualiza o encontrado
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
				   
			Else
				' With no loaded rows there is nothing to search, so a new row is added directly.
				MyBase.AddNew()
			End If
			   
			' Num_apsim is not copied. On a new row it stays unset for the database to generate,
			' and on a found row it already matches.
			Me.Empresa_apsim = objAprovacaoSimulacaoInfo.Empresa_apsim
			Me.NumSim_apsim = objAprovacaoSimulacaoInfo.NumSim_apsim
			Me.NumCot_apsim = objAprovacaoSimulacaoInfo.NumCot_apsim
			Me.UsrAprov_apsim = objAprovacaoSimulacaoInfo.UsrAprov_apsim
			Me.DataAprov_apsim = objAprovacaoSimulacaoInfo.DataAprov_apsim
			' Optional columns keep their NULL state. A column that is NULL in the info is set
			' NULL here rather than copied as a default value.
			If objAprovacaoSimulacaoInfo.IsColumnNull(objAprovacaoSimulacaoInfo.ColumnNames().CodCargo_apsim) Then
				Me.SetColumnNull(objAprovacaoSimulacaoInfo.ColumnNames().CodCargo_apsim)
			Else
				Me.CodCargo_apsim = objAprovacaoSimulacaoInfo.CodCargo_apsim
			End If
			If objAprovacaoSimulacaoInfo.IsColumnNull(objAprovacaoSimulacaoInfo.ColumnNames().CodDep_apsim) Then
				Me.SetColumnNull(objAprovacaoSimulacaoInfo.ColumnNames().CodDep_apsim)
			Else
				Me.CodDep_apsim = objAprovacaoSimulacaoInfo.CodDep_apsim
			End If
			If objAprovacaoSimulacaoInfo.IsColumnNull(objAprovacaoSimulacaoInfo.ColumnNames().NumJusAprov_apsim) Then
				Me.SetColumnNull(objAprovacaoSimulacaoInfo.ColumnNames().NumJusAprov_apsim)
			Else
				Me.NumJusAprov_apsim = objAprovacaoSimulacaoInfo.NumJusAprov_apsim
			End If

		Catch Ex As Exception

			Throw
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Validates the info, lets the base insert it, and returns its key.
	''' </summary>
	Public Overloads Function Insert(ByVal objAprovacaoSimulacaoInfo As AprovacaoSimulacaoInfo) As Integer
		
		Try
		
			ValidaDados(objAprovacaoSimulacaoInfo)
			
			MyBase.Insert(objAprovacaoSimulacaoInfo)

			' Num_apsim is read from the info after the base insert, so any key value the base
			' writes back into the info is what the caller gets.
			Return objAprovacaoSimulacaoInfo.Num_apsim
			
		Catch Ex As Exception
		
			Throw
			
		End Try
		
	End Function

	''' <summary>
	''' Validates before passing the info to the base Alter, so invalid data never reaches the
	''' update.
	''' </summary>
	Public Overloads Sub Alter(ByVal objAprovacaoSimulacaoInfo As AprovacaoSimulacaoInfo)
	
		Try
		
			ValidaDados(objAprovacaoSimulacaoInfo)

			MyBase.Alter(objAprovacaoSimulacaoInfo)
			
		Catch Ex As Exception
			
			Throw
			
		End Try
		
	End Sub

	''' <summary>
	''' Builds an info holding only the key and passes it to the Info overload. Only Num_apsim
	''' matters for deletion.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_apsim As Integer)

		Try

			ValidaDELETE(Num_apsim)

			Dim objAprovacaoSimulacao As New AprovacaoSimulacaoInfo()

			objAprovacaoSimulacao.Num_apsim = Num_apsim
			
			Delete(objAprovacaoSimulacao)
			
		Catch Ex As Exception
			
			Throw
		
		End Try

	End Sub

	Public Overloads Sub Delete(ByVal objAprovacaoSimulacaoInfo As AprovacaoSimulacaoInfo)
	
		Dim objAprovacaoSimulacao As New AprovacaoSimulacao()
		
		Try

			ValidaDELETE(objAprovacaoSimulacaoInfo.Num_apsim)
		
			' The base Delete acts on the info first. The block below then removes the matching
			' row from the loaded rows, if one is there.
			MyBase.Delete(objAprovacaoSimulacaoInfo)
			
			'Apaga no Banco
			If Me.RowCount <> 0 Then
				
				' The position and filter are saved before FindByPrimaryKey moves the view, and
				' restored afterwards, so the caller's current row and filter survive the delete.
				Me.ArmazenarPosicaoEFiltro()
		
				Dim objAprovacaoSimulacaoInfo1 As New AprovacaoSimulacaoInfo()
				
				' The lookup uses an info carrying only the key, so a match depends on Num_apsim
				' alone.
				objAprovacaoSimulacaoInfo1.Num_apsim = objAprovacaoSimulacaoInfo.Num_apsim
				
				Me.FindByPrimaryKey(objAprovacaoSimulacaoInfo1)
			
				If Not Me.DefaultView.EOF Then
					' Deletes only the current row found by the lookup and accepts that change at
					' once, so the local rows reflect the delete.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a match was found, so the saved position and filter are
				' always restored.
				Me.RestaurarPosicaoFiltro()
				
			End If
				
		Catch Ex As Exception
					
			Throw
		
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new AprovacaoSimulacaoInfo. Callers position the view first,
	''' for example with Item.
	''' </summary>
	Public Function GetInfoData() As AprovacaoSimulacaoInfo

		Dim objAprovacaoSimulacaoInfo As AprovacaoSimulacaoInfo = New AprovacaoSimulacaoInfo()
	
		' Fields are copied unless the view has no current row, which is when BOF or EOF is
		' true. Then an info holding only default values is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objAprovacaoSimulacaoInfo.Empresa_apsim = Me.Empresa_apsim
			objAprovacaoSimulacaoInfo.NumSim_apsim = Me.NumSim_apsim
			objAprovacaoSimulacaoInfo.NumCot_apsim = Me.NumCot_apsim
			objAprovacaoSimulacaoInfo.UsrAprov_apsim = Me.UsrAprov_apsim
			objAprovacaoSimulacaoInfo.DataAprov_apsim = Me.DataAprov_apsim
			' A NULL optional column is skipped, so the info keeps its own default for that
			' member.
			If Not Me.IsColumnNull("CodCargo_apsim") Then
				objAprovacaoSimulacaoInfo.CodCargo_apsim = Me.CodCargo_apsim
			End If
			If Not Me.IsColumnNull("CodDep_apsim") Then
				objAprovacaoSimulacaoInfo.CodDep_apsim = Me.CodDep_apsim
			End If
			If Not Me.IsColumnNull("NumJusAprov_apsim") Then
				objAprovacaoSimulacaoInfo.NumJusAprov_apsim = Me.NumJusAprov_apsim
			End If
			' The key is copied as well, so the returned info can be passed straight to Alter or
			' Delete.
			objAprovacaoSimulacaoInfo.Num_apsim = Me.Num_apsim

		End If

		Return objAprovacaoSimulacaoInfo

	End Function
	
	#End Region
	
End Class
