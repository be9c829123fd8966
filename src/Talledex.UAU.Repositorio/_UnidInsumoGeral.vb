' Maps the UnidInsumoGeral table onto an ADO-backed entity. Typed and string-form properties read
' and write the six columns of the current row, and the Load, Insert, Alter and Delete methods
' turn that row or an info object into SQL commands. All of these commands are built from one
' shared set of parameter definitions. Query criteria are assembled through the Where, Aggregate
' and Joins members, which record WhereParameter, AggregateParameter or JoinCondition objects on
' the base Query before a load runs. Each column is named consistently in ColumnNames, in
' Parameters (with a leading '@'), in the MyFields lookups and in GetPrimaryKeyFields, so renaming
' a column means changing all of them together. CodIns_UnIns and CodUn_UnIns together form the key
' used by LoadByPrimaryKey, the DELETE command and the local-view lookups in AddNew and Delete.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Must be inherited; it supplies the table-specific SQL, parameter definitions and column mapping
''' through the overrides of SqlClientEntity's command and key hooks.
''' </summary>
Public MustInherit Class _UnidInsumoGeral
	Inherits SqlClientEntity

	Public Sub New()
		' The SQL builders read QuerySource instead of repeating the table name; only the join
		' conditions pass the literal "UnidInsumoGeral" themselves.
		Me.QuerySource = "UnidInsumoGeral"
	End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Collects equality filters for the entity's query. Each column property hands back one cached
    ''' WhereParameter, so reading it twice registers the filter only once; TearOff is the way to
    ''' add a second filter on the same column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created lazily and kept for the clause's lifetime; it holds only a back-reference to
		''' this clause, so one shared instance is enough.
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
		<ComVisible(False)>
		Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read builds a fresh WhereParameter with the Equal operand and registers it on
			''' the query at once, so reading this property three times adds three separate filters
			''' for the same column. The WhereClause properties below avoid that by caching the
			''' first one.
			''' </summary>
			Public ReadOnly Property CodIns_UnIns() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_UnIns, Parameters.CodIns_UnIns, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodUn_UnIns() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodUn_UnIns, Parameters.CodUn_UnIns, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Padrao_UnIns() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Padrao_UnIns, Parameters.Padrao_UnIns, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_UnIns() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_UnIns, Parameters.UsrCad_UnIns, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_UnIns() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_UnIns, Parameters.DataCad_UnIns, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_UnIns() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_UnIns, Parameters.AtInat_UnIns, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property CodIns_UnIns() As WhereParameter 
			Get
				' Only the first read goes through TearOff; later reads return the same object, so
				' callers can change its value or operand without registering another filter.
				If _CodIns_UnIns_W Is Nothing Then
					_CodIns_UnIns_W = TearOff.CodIns_UnIns
				End If
				Return _CodIns_UnIns_W
			End Get
		End Property

		Public ReadOnly Property CodUn_UnIns() As WhereParameter 
			Get
				If _CodUn_UnIns_W Is Nothing Then
					_CodUn_UnIns_W = TearOff.CodUn_UnIns
				End If
				Return _CodUn_UnIns_W
			End Get
		End Property

		Public ReadOnly Property Padrao_UnIns() As WhereParameter 
			Get
				If _Padrao_UnIns_W Is Nothing Then
					_Padrao_UnIns_W = TearOff.Padrao_UnIns
				End If
				Return _Padrao_UnIns_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_UnIns() As WhereParameter 
			Get
				If _UsrCad_UnIns_W Is Nothing Then
					_UsrCad_UnIns_W = TearOff.UsrCad_UnIns
				End If
				Return _UsrCad_UnIns_W
			End Get
		End Property

		Public ReadOnly Property DataCad_UnIns() As WhereParameter 
			Get
				If _DataCad_UnIns_W Is Nothing Then
					_DataCad_UnIns_W = TearOff.DataCad_UnIns
				End If
				Return _DataCad_UnIns_W
			End Get
		End Property

		Public ReadOnly Property AtInat_UnIns() As WhereParameter 
			Get
				If _AtInat_UnIns_W Is Nothing Then
					_AtInat_UnIns_W = TearOff.AtInat_UnIns
				End If
				Return _AtInat_UnIns_W
			End Get
		End Property

		Private _CodIns_UnIns_W As WhereParameter = Nothing
		Private _CodUn_UnIns_W As WhereParameter = Nothing
		Private _Padrao_UnIns_W As WhereParameter = Nothing
		Private _UsrCad_UnIns_W As WhereParameter = Nothing
		Private _DataCad_UnIns_W As WhereParameter = Nothing
		Private _AtInat_UnIns_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the cached fields alone would leave the old filters on the query, and flushing
		''' the query alone would leave these fields pointing at parameters no longer registered, so
		''' both steps are done together.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodIns_UnIns_W = Nothing
		_CodUn_UnIns_W = Nothing
		_Padrao_UnIns_W = Nothing
		_UsrCad_UnIns_W = Nothing
		_DataCad_UnIns_W = Nothing
		_AtInat_UnIns_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity as BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	


    ''' <summary>
    ''' One clause per entity, created on first read; its per-column caches persist until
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
    ''' <summary>
    ''' Follows the same pattern as WhereClause, for aggregate parameters: each column is cached
    ''' when read through the clause, and is registered anew on every read through TearOff.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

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
	
		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read registers a new AggregateParameter on the query; there is no check for an
		''' existing one on the same column.
		''' </summary>
		Public ReadOnly Property CodIns_UnIns() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_UnIns, Parameters.CodIns_UnIns)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodUn_UnIns() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodUn_UnIns, Parameters.CodUn_UnIns)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Padrao_UnIns() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Padrao_UnIns, Parameters.Padrao_UnIns)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_UnIns() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_UnIns, Parameters.UsrCad_UnIns)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_UnIns() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_UnIns, Parameters.DataCad_UnIns)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_UnIns() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_UnIns, Parameters.AtInat_UnIns)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property CodIns_UnIns() As AggregateParameter 
			Get
				If _CodIns_UnIns_W Is Nothing Then
					_CodIns_UnIns_W = TearOff.CodIns_UnIns
				End If
				Return _CodIns_UnIns_W
			End Get
		End Property

		Public ReadOnly Property CodUn_UnIns() As AggregateParameter 
			Get
				If _CodUn_UnIns_W Is Nothing Then
					_CodUn_UnIns_W = TearOff.CodUn_UnIns
				End If
				Return _CodUn_UnIns_W
			End Get
		End Property

		Public ReadOnly Property Padrao_UnIns() As AggregateParameter 
			Get
				If _Padrao_UnIns_W Is Nothing Then
					_Padrao_UnIns_W = TearOff.Padrao_UnIns
				End If
				Return _Padrao_UnIns_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_UnIns() As AggregateParameter 
			Get
				If _UsrCad_UnIns_W Is Nothing Then
					_UsrCad_UnIns_W = TearOff.UsrCad_UnIns
				End If
				Return _UsrCad_UnIns_W
			End Get
		End Property

		Public ReadOnly Property DataCad_UnIns() As AggregateParameter 
			Get
				If _DataCad_UnIns_W Is Nothing Then
					_DataCad_UnIns_W = TearOff.DataCad_UnIns
				End If
				Return _DataCad_UnIns_W
			End Get
		End Property

		Public ReadOnly Property AtInat_UnIns() As AggregateParameter 
			Get
				If _AtInat_UnIns_W Is Nothing Then
					_AtInat_UnIns_W = TearOff.AtInat_UnIns
				End If
				Return _AtInat_UnIns_W
			End Get
		End Property

		Private _CodIns_UnIns_W As AggregateParameter = Nothing
		Private _CodUn_UnIns_W As AggregateParameter = Nothing
		Private _Padrao_UnIns_W As AggregateParameter = Nothing
		Private _UsrCad_UnIns_W As AggregateParameter = Nothing
		Private _DataCad_UnIns_W As AggregateParameter = Nothing
		Private _AtInat_UnIns_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the caches and the query's aggregate list together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodIns_UnIns_W = Nothing
		_CodUn_UnIns_W = Nothing
		_Padrao_UnIns_W = Nothing
		_UsrCad_UnIns_W = Nothing
		_DataCad_UnIns_W = Nothing
		_AtInat_UnIns_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity as BusinessEntity
		Private _tearOff As TearOffAggregateParameter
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
	''' The column list and placeholders come from the parameters in CreateParameters order, so the
	''' nth "?" binds to the nth parameter. With the six parameters the text is INSERT INTO
	''' [UnidInsumoGeral] ([CodIns_UnIns],[CodUn_UnIns],...,[AtInat_UnIns]) VALUES (?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim Command As Command = New CommandClass()
		Dim columns As StringBuilder = New StringBuilder
		Dim values As StringBuilder = New StringBuilder
		Command.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(Command)
		
		For Each parameter As parameter In Command.Parameters
			columns.Append("[")
			' Parameter names carry an '@' prefix, and stripping it yields the column name; for
			' example, "@Padrao_UnIns" becomes Padrao_UnIns.
			columns.Append(parameter.Name.Replace("@","")) ' Remove '@'
			columns.Append("],")
			values.Append("?,")
		Next parameter

		
		' ToString(0, Length - 1) drops the trailing comma left by the loop. This relies on at
		' least one parameter having been appended; with none, the length would be -1 and ToString
		' would throw.
		Command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1) , values.ToString(0, values.Length - 1))
				Return Command
	End Function
	
	Protected Overrides Function GetUpdateCommand() As Command
		Dim Command As Command = New CommandClass()
		Command.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(Command)
		' All six parameters are passed, so GetSQLUpdate builds the statement from the full column
		' set in CreateParameters order.
		Command.CommandText = Me.GetSQLUpdate(Command.Parameters)
		Return Command
	End Function
	
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sb As StringBuilder = New StringBuilder
		
		Dim Command As Command = New CommandClass()
		Command.CommandType = CommandTypeEnum.adCmdText

		' Only the two key columns become parameters here, appended in the same order in which
		' GetPrimaryKeyFields lists them.
		Command.Parameters.Append(Parameters.CodIns_UnIns)
		Command.Parameters.Append(Parameters.CodUn_UnIns)
		' The declaration text produced by CriaDeclaracaoParametros for these two parameters comes
		' first, and the DELETE statement is appended after it.
		Command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(Command)
				Command.CommandText = Command.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		
		Return Command
		
	End Function

	''' <summary>
	''' This order fixes the column order of the INSERT and the parameter order handed to
	''' GetSQLUpdate. Adding a column means adding it here as well as in Parameters, ColumnNames,
	''' MyFields and the typed properties.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		 
		Cmd.Parameters.Append(Parameters.CodIns_UnIns)
		Cmd.Parameters.Append(Parameters.CodUn_UnIns)
		Cmd.Parameters.Append(Parameters.Padrao_UnIns)
		Cmd.Parameters.Append(Parameters.UsrCad_UnIns)
		Cmd.Parameters.Append(Parameters.DataCad_UnIns)
		Cmd.Parameters.Append(Parameters.AtInat_UnIns)
	End Sub
	
	''' <summary>
	''' Defines each column's parameter: its name with '@', its SQL type and its size (10, 5 and 8
	''' for the VarChar columns, 0 for the TinyInt and DateTime ones). Each property calls
	''' CriaADODBAParameter on every read instead of storing a result.
	''' </summary>
	<ComVisibleAttribute(false)>
	Public Class Parameters
			
		
		Public Shared ReadOnly Property CodIns_UnIns As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIns_UnIns", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
			
		
		Public Shared ReadOnly Property CodUn_UnIns As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodUn_UnIns", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
			
		
		Public Shared ReadOnly Property Padrao_UnIns As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Padrao_UnIns", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
			
		
		Public Shared ReadOnly Property UsrCad_UnIns As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_UnIns", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
			
		
		Public Shared ReadOnly Property DataCad_UnIns As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_UnIns", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
			
		
		Public Shared ReadOnly Property AtInat_UnIns As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_UnIns", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
			
	End Class
	
	
	''' <summary>
	''' Column names as compile-time constants; they serve as keys for the where, aggregate and join
	''' conditions and for the null checks in the string-form properties.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		
		Public Const CodIns_UnIns As String = "CodIns_UnIns"
		Public Const CodUn_UnIns As String = "CodUn_UnIns"
		Public Const Padrao_UnIns As String = "Padrao_UnIns"
		Public Const UsrCad_UnIns As String = "UsrCad_UnIns"
		Public Const DataCad_UnIns As String = "DataCad_UnIns"
		Public Const AtInat_UnIns As String = "AtInat_UnIns"

	End Class
	
	''' <summary>
	''' Instance wrapper over ColumnNames for COM callers, which cannot reach shared constants;
	''' ColumnNamesCOM hands out one lazily created instance.
	''' </summary>
	<ComClass()>
	Public Class UnidInsumoGeralColumnNames
		
		Public ReadOnly Property CodIns_UnIns As String
			Get
				Return ColumnNames.CodIns_UnIns
			End Get
		End Property
		
		Public ReadOnly Property CodUn_UnIns As String
			Get
				Return ColumnNames.CodUn_UnIns
			End Get
		End Property
		
		Public ReadOnly Property Padrao_UnIns As String
			Get
				Return ColumnNames.Padrao_UnIns
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_UnIns As String
			Get
				Return ColumnNames.UsrCad_UnIns
			End Get
		End Property
		
		Public ReadOnly Property DataCad_UnIns As String
			Get
				Return ColumnNames.DataCad_UnIns
			End Get
		End Property
		
		Public ReadOnly Property AtInat_UnIns As String
			Get
				Return ColumnNames.AtInat_UnIns
			End Get
		End Property

	End Class
	
	''' <summary>
	''' Holds one Field reference per column; each typed property passes its slot, together with the
	''' column name, to GetField.
	''' </summary>
	Private class MyFields
				
        		Public Property CodIns_UnIns() As Field
			Get
				Return Me._CodIns_UnIns
			End Get
			Set 
				Me._CodIns_UnIns = value
			End Set
		End Property
        Private _CodIns_UnIns as Field
		
        		Public Property CodUn_UnIns() As Field
			Get
				Return Me._CodUn_UnIns
			End Get
			Set 
				Me._CodUn_UnIns = value
			End Set
		End Property
        Private _CodUn_UnIns as Field
		
        		Public Property Padrao_UnIns() As Field
			Get
				Return Me._Padrao_UnIns
			End Get
			Set 
				Me._Padrao_UnIns = value
			End Set
		End Property
        Private _Padrao_UnIns as Field
		
        		Public Property UsrCad_UnIns() As Field
			Get
				Return Me._UsrCad_UnIns
			End Get
			Set 
				Me._UsrCad_UnIns = value
			End Set
		End Property
        Private _UsrCad_UnIns as Field
		
        		Public Property DataCad_UnIns() As Field
			Get
				Return Me._DataCad_UnIns
			End Get
			Set 
				Me._DataCad_UnIns = value
			End Set
		End Property
        Private _DataCad_UnIns as Field
		
        		Public Property AtInat_UnIns() As Field
			Get
				Return Me._AtInat_UnIns
			End Get
			Set 
				Me._AtInat_UnIns = value
			End Set
		End Property
        Private _AtInat_UnIns as Field
		
	End Class
#Region "String Properties"

			''' <summary>
			''' Typed accessors for the current row: GetField resolves the column from this entity's
			''' MyFields slot and name, then the base GetString/SetString style converters read or
			''' write it.
			''' </summary>
			Public Overridable Property CodIns_UnIns As string
			Get
				Return Me.GetString(Me.GetField(Me.fields.CodIns_UnIns, "CodIns_UnIns"))
			End Get
			Set 
				Me.SetString(Me.GetField(Me.fields.CodIns_UnIns, "CodIns_UnIns"), Value)
			End Set
		End Property

		Public Overridable Property CodUn_UnIns As string
			Get
				Return Me.GetString(Me.GetField(Me.fields.CodUn_UnIns, "CodUn_UnIns"))
			End Get
			Set 
				Me.SetString(Me.GetField(Me.fields.CodUn_UnIns, "CodUn_UnIns"), Value)
			End Set
		End Property

		Public Overridable Property Padrao_UnIns As byte
			Get
				Return Me.GetByte(Me.GetField(Me.fields.Padrao_UnIns, "Padrao_UnIns"))
			End Get
			Set 
				Me.SetByte(Me.GetField(Me.fields.Padrao_UnIns, "Padrao_UnIns"), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_UnIns As string
			Get
				Return Me.GetString(Me.GetField(Me.fields.UsrCad_UnIns, "UsrCad_UnIns"))
			End Get
			Set 
				Me.SetString(Me.GetField(Me.fields.UsrCad_UnIns, "UsrCad_UnIns"), Value)
			End Set
		End Property

		Public Overridable Property DataCad_UnIns As DateTime
			Get
				Return Me.GetDateTime(Me.GetField(Me.fields.DataCad_UnIns, "DataCad_UnIns"))
			End Get
			Set 
				Me.SetDateTime(Me.GetField(Me.fields.DataCad_UnIns, "DataCad_UnIns"), Value)
			End Set
		End Property

		Public Overridable Property AtInat_UnIns As byte
			Get
				Return Me.GetByte(Me.GetField(Me.fields.AtInat_UnIns, "AtInat_UnIns"))
			End Get
			Set 
				Me.SetByte(Me.GetField(Me.fields.AtInat_UnIns, "AtInat_UnIns"), Value)
			End Set
		End Property


#End Region  

#Region "String Properties"

		''' <summary>
		''' String-form accessors: a NULL column reads as String.Empty, and assigning String.Empty
		''' stores NULL rather than an empty value. Any other text is converted by the matching
		''' SetXAsString helper and written through the typed property. As a result, a stored empty
		''' string and a NULL both read back as "".
		''' </summary>
		Public Overridable Property s_CodIns_UnIns As String
			Get
				If Me.IsColumnNull(ColumnNames.CodIns_UnIns) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(Me.fields.CodIns_UnIns, "CodIns_UnIns"))
				End If
			End Get
			Set 
				If String.Empty = Value
					Me.SetColumnNull(ColumnNames.CodIns_UnIns)
				Else
					Me.CodIns_UnIns = Me.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodUn_UnIns As String
			Get
				If Me.IsColumnNull(ColumnNames.CodUn_UnIns) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(Me.fields.CodUn_UnIns, "CodUn_UnIns"))
				End If
			End Get
			Set 
				If String.Empty = Value
					Me.SetColumnNull(ColumnNames.CodUn_UnIns)
				Else
					Me.CodUn_UnIns = Me.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Padrao_UnIns As String
			Get
				If Me.IsColumnNull(ColumnNames.Padrao_UnIns) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(Me.fields.Padrao_UnIns, "Padrao_UnIns"))
				End If
			End Get
			Set 
				If String.Empty = Value
					Me.SetColumnNull(ColumnNames.Padrao_UnIns)
				Else
					' For byte columns the text passes through SetByteAsString before reaching the
					' typed setter, so that converter decides what happens to non-numeric text or
					' to numbers above 255.
					Me.Padrao_UnIns = Me.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_UnIns As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_UnIns) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_UnIns, "UsrCad_UnIns"))
				End If
			End Get
			Set 
				If String.Empty = Value
					Me.SetColumnNull(ColumnNames.UsrCad_UnIns)
				Else
					Me.UsrCad_UnIns = Me.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_UnIns As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_UnIns) Then
					Return String.Empty
				Else
					Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_UnIns, "DataCad_UnIns"))
				End If
			End Get
			Set 
				If String.Empty = Value
					Me.SetColumnNull(ColumnNames.DataCad_UnIns)
				Else
					Me.DataCad_UnIns = Me.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_AtInat_UnIns As String
			Get
				If Me.IsColumnNull(ColumnNames.AtInat_UnIns) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(Me.fields.AtInat_UnIns, "AtInat_UnIns"))
				End If
			End Get
			Set 
				If String.Empty = Value
					Me.SetColumnNull(ColumnNames.AtInat_UnIns)
				Else
					Me.AtInat_UnIns = Me.SetByteAsString(Value)
				End If
			End Set
		End Property


#End Region

    ''' <summary>
    ''' Loads every row with no WHERE clause; unlike the other statements built here, this one does
    ''' not bracket the table name.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)

    End Function

    Public Overridable Overloads Function LoadByPrimaryKey(ByVal CodIns_UnIns As string,ByVal CodUn_UnIns As string) As Boolean

		' This local shares its name with the nested Parameters class (VB names are
		' case-insensitive). Inside this method, Parameters therefore means the ListDictionary,
		' and the class has to be reached as _UnidInsumoGeral.Parameters.
		Dim parameters As ListDictionary = New ListDictionary()

		Dim w As String = ""
		Parameters.Add(_UnidInsumoGeral.Parameters.CodIns_UnIns, CodIns_UnIns)
		Parameters.Add(_UnidInsumoGeral.Parameters.CodUn_UnIns, CodUn_UnIns)
		
		Dim sqlAccess As string = UAUADODBUtil.CriaDeclaracaoParametros(Parameters)
		                                        
		' w is still empty when it is concatenated here, so the text ends with "WHERE "; the key
		' condition is appended only in the return statement, through sqlAccess + w.
		sqlAccess = sqlAccess & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & w

        w = Me.GetWherePrimaryKey()

        ' The final text is the declarations, then SELECT * FROM [UnidInsumoGeral] WHERE followed
        ' by GetWherePrimaryKey's condition, with the two key values supplied through the
        ' dictionary. The method returns whatever LoadFromSql reports.
        Return MyBase.LoadFromSql(sqlAccess + w, Parameters)

     End Function
	 
	Private _ColumnNames As UnidInsumoGeralColumnNames
    Public Function ColumnNamesCOM() As UnidInsumoGeralColumnNames
        If _ColumnNames Is Nothing Then
			_ColumnNames = New UnidInsumoGeralColumnNames()
		End If
		Return _ColumnNames
     End Function

    ''' <summary>
    ''' The order of the key columns matches the order in which GetDeleteCommand and
    ''' LoadByPrimaryKey add their key parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String() 

		Return New String() { _
									"CodIns_UnIns", _
									"CodUn_UnIns" _
			}
    End Function
	
	Private fields As MyFields = New MyFields
	
	Public Overrides Sub AddNew()
		Mybase.AddNew()
	End Sub
	
	''' <summary>
	''' Positions the cursor by index from the first row. For example, Index 3 rewinds and then
	''' moves forward three times, landing on the fourth row. An index of zero or below stays on the
	''' first row. An index at or beyond RowCount ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim i As Integer = 0

            ' VB evaluates the Step expression once, before the loop starts, while i is 0, so the
            ' step is 1. This moves RowCount - 1 times from the first row, which leaves the
            ' cursor on the last row.
            For i = 0 To Me.RowCount - 2 Step i + 1
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else

                Me.Rewind()
                Dim i As Integer = 0

                For i = 0 To Index - 1 Step i + 1
                    Me.MoveNext()
                Next

            End If
        End If
    End Sub
	
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is created and registered with the query through SetJoins only on first read.
	''' Later reads return the same proxy, so joins added to it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			IF _joins Is Nothing Then
				_joins = New JoinsProxy()
				Mybase.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property	
#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy and exposes per-column equality join
    ''' conditions plus control over the columns returned from the joined table.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter

        End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		
		''' <summary>
		''' Join conditions are keyed by column name in the JoinParameter, so an existing condition
		''' for this column is reused. A new one, built with the Equal operand and this table's
		''' name, is added only when none exists. Unlike the where tear-offs, repeated reads never
		''' add duplicates.
		''' </summary>
		Public ReadOnly Property CodIns_UnIns() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_UnIns) Then
					where = Me._clause.JoinConditions(ColumnNames.CodIns_UnIns)
				Else 
					where = New JoinCondition(ColumnNames.CodIns_UnIns, Parameters.CodIns_UnIns, "", WhereParameter.Operand.Equal, False, Nothing, "UnidInsumoGeral")
					Me._clause.AddJoinCondition(where)
				End if
				Return where
			End Get
		End Property

		
		Public ReadOnly Property CodUn_UnIns() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodUn_UnIns) Then
					where = Me._clause.JoinConditions(ColumnNames.CodUn_UnIns)
				Else 
					where = New JoinCondition(ColumnNames.CodUn_UnIns, Parameters.CodUn_UnIns, "", WhereParameter.Operand.Equal, False, Nothing, "UnidInsumoGeral")
					Me._clause.AddJoinCondition(where)
				End if
				Return where
			End Get
		End Property

		
		Public ReadOnly Property Padrao_UnIns() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Padrao_UnIns) Then
					where = Me._clause.JoinConditions(ColumnNames.Padrao_UnIns)
				Else 
					where = New JoinCondition(ColumnNames.Padrao_UnIns, Parameters.Padrao_UnIns, "", WhereParameter.Operand.Equal, False, Nothing, "UnidInsumoGeral")
					Me._clause.AddJoinCondition(where)
				End if
				Return where
			End Get
		End Property

		
		Public ReadOnly Property UsrCad_UnIns() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_UnIns) Then
					where = Me._clause.JoinConditions(ColumnNames.UsrCad_UnIns)
				Else 
					where = New JoinCondition(ColumnNames.UsrCad_UnIns, Parameters.UsrCad_UnIns, "", WhereParameter.Operand.Equal, False, Nothing, "UnidInsumoGeral")
					Me._clause.AddJoinCondition(where)
				End if
				Return where
			End Get
		End Property

		
		Public ReadOnly Property DataCad_UnIns() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_UnIns) Then
					where = Me._clause.JoinConditions(ColumnNames.DataCad_UnIns)
				Else 
					where = New JoinCondition(ColumnNames.DataCad_UnIns, Parameters.DataCad_UnIns, "", WhereParameter.Operand.Equal, False, Nothing, "UnidInsumoGeral")
					Me._clause.AddJoinCondition(where)
				End if
				Return where
			End Get
		End Property

		
		Public ReadOnly Property AtInat_UnIns() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_UnIns) Then
					where = Me._clause.JoinConditions(ColumnNames.AtInat_UnIns)
				Else 
					where = New JoinCondition(ColumnNames.AtInat_UnIns, Parameters.AtInat_UnIns, "", WhereParameter.Operand.Equal, False, Nothing, "UnidInsumoGeral")
					Me._clause.AddJoinCondition(where)
				End if
				Return where
			End Get
		End Property


			Private _clause as JoinParameter

		End Class
		#End Region	

		''' <summary>
		''' Adds a column of the joined table to the result; call ClearResultColumn first when the
		''' default selection is to be replaced rather than extended.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(Columnname)
		End Sub

		''' <summary>
		''' Quando estiver utilizando join, possibilita limpar a lista de campos retornados. Espeficicar novos campos na seqüencia utilizando AddResultColumn.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the conditions and the cached per-column fields together; keeping the caches
		''' would make the properties return conditions that are no longer in the JoinParameter.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodIns_UnIns_J = Nothing
			Me._CodUn_UnIns_J = Nothing
			Me._Padrao_UnIns_J = Nothing
			Me._UsrCad_UnIns_J = Nothing
			Me._DataCad_UnIns_J = Nothing
			Me._AtInat_UnIns_J = Nothing
		End Sub

		''' <summary>
		''' Adiciona uma condição associando colunas de JoinClause diferentes
		''' </summary>
		''' <param name="FromJoinClause">JoinClause de origem, passar nothing caso use o próprio JoinClause</param>
		''' <param name="ColumnParameter">Coluna do JoinClause atua para associar</param>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' The lookup key is the bare column name when FromJoinClause is Nothing, and otherwise
			' the other clause's alias and the column, both bracketed. For example, alias U and
			' parameter "@CodUn_UnIns" give [U].[CodUn_UnIns]. If that key already exists, the
			' stored condition is returned as is and the Operand argument is not applied.
			Dim _join As String
			If FromJoinClause Is Nothing Then
				_join = ColumnParameter.Name.Replace("@","") 
			Else
				_join = "["& FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","")  & "]"
			End If
			
			if Me._joinparameter.JoinConditions.ContainsKey(_join) then
				return Me._joinparameter.JoinConditions(_join)
			Else
				Dim _return As JoinCondition = New JoinCondition(_join, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(_return)
				return _return
			End If
		End Function

		
		''' <summary>
		''' Caches the condition obtained from TearOff; since TearOff already reuses conditions by
		''' key, this cache only spares the dictionary lookup.
		''' </summary>
		Public ReadOnly Property CodIns_UnIns() As JoinCondition
			Get
				If _CodIns_UnIns_J Is Nothing Then
					_CodIns_UnIns_J = TearOff.CodIns_UnIns
				End If
				Return _CodIns_UnIns_J
			End Get
		End Property

		
		Public ReadOnly Property CodUn_UnIns() As JoinCondition
			Get
				If _CodUn_UnIns_J Is Nothing Then
					_CodUn_UnIns_J = TearOff.CodUn_UnIns
				End If
				Return _CodUn_UnIns_J
			End Get
		End Property

		
		Public ReadOnly Property Padrao_UnIns() As JoinCondition
			Get
				If _Padrao_UnIns_J Is Nothing Then
					_Padrao_UnIns_J = TearOff.Padrao_UnIns
				End If
				Return _Padrao_UnIns_J
			End Get
		End Property

		
		Public ReadOnly Property UsrCad_UnIns() As JoinCondition
			Get
				If _UsrCad_UnIns_J Is Nothing Then
					_UsrCad_UnIns_J = TearOff.UsrCad_UnIns
				End If
				Return _UsrCad_UnIns_J
			End Get
		End Property

		
		Public ReadOnly Property DataCad_UnIns() As JoinCondition
			Get
				If _DataCad_UnIns_J Is Nothing Then
					_DataCad_UnIns_J = TearOff.DataCad_UnIns
				End If
				Return _DataCad_UnIns_J
			End Get
		End Property

		
		Public ReadOnly Property AtInat_UnIns() As JoinCondition
			Get
				If _AtInat_UnIns_J Is Nothing Then
					_AtInat_UnIns_J = TearOff.AtInat_UnIns
				End If
				Return _AtInat_UnIns_J
			End Get
		End Property


		Private _CodIns_UnIns_J As JoinCondition = Nothing
		Private _CodUn_UnIns_J As JoinCondition = Nothing
		Private _Padrao_UnIns_J As JoinCondition = Nothing
		Private _UsrCad_UnIns_J As JoinCondition = Nothing
		Private _DataCad_UnIns_J As JoinCondition = Nothing
		Private _AtInat_UnIns_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

    End Class	
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits Global.Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Returns a new JoinClause on every access, so the per-column caches of a JoinClause do
		''' not carry over between indexer reads. An alias that is not present yields Nothing rather
		''' than an error.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause        
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))				
				End If 
				
				Return Nothing
			End Get
		End Property
	End Class
	#End Region	
	
''' <summary>
''' Runs the not-null checks; the Catch only rethrows, so any exception reaches the caller
''' unchanged.
''' </summary>
Private Sub ValidaDados(objUnidInsumoGeralInfo As UnidInsumoGeralInfo)

    Try	
		ValidaDadosNotNull(objUnidInsumoGeralInfo)

	Catch ex As System.Exception
		Throw
	End Try
End Sub

Private Sub ValidaDELETE(CodIns_UnIns As string ,CodUn_UnIns As string)

End Sub
''' <summary>
''' Collects the name of every missing required field into one comma-terminated list and throws
''' once, so a single call reports all the gaps. The two byte columns are not checked, since a byte
''' cannot be Nothing. For example, with CodUn_UnIns Nothing and DataCad_UnIns unset, the list is
''' "CodUn_UnIns,DataCad_UnIns,".
''' </summary>
Private Sub ValidaDadosNotNull(objUnidInsumoGeralInfo As UnidInsumoGeralInfo)
	
	Dim campoNaoInformado As String = ""

    Try	
		If objUnidInsumoGeralInfo.CodIns_UnIns Is Nothing Then
			campoNaoInformado = campoNaoInformado  + "CodIns_UnIns,"
		End If
		If objUnidInsumoGeralInfo.CodUn_UnIns Is Nothing Then
			campoNaoInformado = campoNaoInformado  + "CodUn_UnIns,"
		End If
		If objUnidInsumoGeralInfo.UsrCad_UnIns Is Nothing Then
			campoNaoInformado = campoNaoInformado  + "UsrCad_UnIns,"
		End If
		' A VB date literal with only a time part has the date 1/1/0001, so this test matches
		' DateTime's default value, which is what an unset DataCad_UnIns holds.
		If objUnidInsumoGeralInfo.DataCad_UnIns = #12:00:00 AM# Then
			campoNaoInformado = campoNaoInformado  + "DataCad_UnIns,"
		End If

		If campoNaoInformado <> "" Then
			Throw new ExceptionValoresInvalidos(ERROR_OBRIGATORIO , campoNaoInformado)
		End If
	Catch ex As System.Exception
		Throw
	End Try
End Sub

''' <summary>
''' Validates the data, then reuses an already loaded row with the same key or appends a new one,
''' and copies all six fields into that row. With rows loaded, FindByPrimaryKey positions the view:
''' EOF means no match, so a row is added; otherwise the matching row is overwritten in place and no
''' duplicate key appears locally. With no rows loaded, the search is skipped and a row is added
''' directly.
''' </summary>
Public Overloads Sub AddNew(objUnidInsumoGeralInfo As UnidInsumoGeralInfo)

    Try

		ValidaDados(objUnidInsumoGeralInfo)

		If Not Me.RowCount = 0 Then

			Me.FindByPrimaryKey(objUnidInsumoGeralInfo)

			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If

		Else
			MyBase.AddNew()
		End If


		Me.CodIns_UnIns = objUnidInsumoGeralInfo.CodIns_UnIns
		Me.CodUn_UnIns = objUnidInsumoGeralInfo.CodUn_UnIns
		Me.Padrao_UnIns = objUnidInsumoGeralInfo.Padrao_UnIns
		Me.UsrCad_UnIns = objUnidInsumoGeralInfo.UsrCad_UnIns
		Me.DataCad_UnIns = objUnidInsumoGeralInfo.DataCad_UnIns
		Me.AtInat_UnIns = objUnidInsumoGeralInfo.AtInat_UnIns

    Catch ex As System.Exception
        Throw 
    End Try

End Sub
  
Public Sub Insert(objUnidInsumoGeralInfo As UnidInsumoGeralInfo)

	Try		
		' Validation runs before the base Insert, so an info object with a missing required field
		' raises ExceptionValoresInvalidos before MyBase.Insert is called.
		ValidaDados(objUnidInsumoGeralInfo)
		Mybase.Insert(objUnidInsumoGeralInfo)
    Catch ex As System.Exception
        Throw
    End Try
	
End Sub

Public Sub Alter(objUnidInsumoGeralInfo As UnidInsumoGeralInfo)
    Try
		' Alter applies the same required-field rules as Insert before handing the object to the
		' base class.
		ValidaDados(objUnidInsumoGeralInfo)
        MyBase.Alter(objUnidInsumoGeralInfo) 
    Catch ex As System.Exception
         Throw 
    End Try
	
End Sub

Public Overloads Sub Delete(CodIns_UnIns As string ,CodUn_UnIns As string)
    Try
		ValidaDELETE(CodIns_UnIns ,CodUn_UnIns)
		' The info carries only the two key values; the other fields stay at their defaults. That
		' is enough because the Delete overload it calls never runs ValidaDados.
		Dim _Info As UnidInsumoGeralInfo = New UnidInsumoGeralInfo()
		
		_Info.CodIns_UnIns = CodIns_UnIns 
		_Info.CodUn_UnIns = CodUn_UnIns
		Delete(_Info)
		
			
    Catch ex As System.Exception
        Throw 
    End Try

End Sub

Public Overloads Sub Delete(ByVal objUnidInsumoGeralInfo As UnidInsumoGeralInfo)

    Dim objUnidInsumoGeral As UnidInsumoGeral = New UnidInsumoGeral()

    Try

	ValidaDELETE( objUnidInsumoGeralInfo.CodIns_UnIns, objUnidInsumoGeralInfo.CodUn_UnIns )
        ' The base class deletes first; the local view is adjusted only afterwards, and only when
        ' rows are loaded.
        Mybase.Delete(objUnidInsumoGeralInfo)

        'Apaga do DefaultView 
        If Not Me.RowCount = 0 Then

            ' The position and filter are saved because FindByPrimaryKey moves the cursor;
            ' RestaurarPosicaoFiltro puts them back once the local row is gone.
            Me.ArmazenarPosicaoEFiltro()

			' A fresh info holding just the key is used for the lookup, so any other values in the
			' caller's object play no part in finding the row.
			Dim _info As New UnidInsumoGeralInfo()
			
			_info.CodIns_UnIns = objUnidInsumoGeralInfo.CodIns_UnIns
			_info.CodUn_UnIns = objUnidInsumoGeralInfo.CodUn_UnIns

			Me.FindByPrimaryKey(_info)


            If Not Me.DefaultView.EOF Then
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                ' The local deletion is accepted immediately for the current row, since the
                ' database row was already removed by MyBase.Delete above.
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            Me.RestaurarPosicaoFiltro()

        End If

    Catch ex As System.Exception
        Throw 
    End Try
End Sub

''' <summary>
''' The reverse of AddNew(info): it copies the six columns of the current row into a new info
''' object.
''' </summary>
Public Function GetInfoData() As UnidInsumoGeralInfo

    Dim objInfo As UnidInsumoGeralInfo = New UnidInsumoGeralInfo()

	' An info object is always returned. Its fields are copied only when the view reports
	' neither BOF nor EOF, that is, when ADO has a current row.
	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF  Then
		objInfo.CodIns_UnIns = Me.CodIns_UnIns
		objInfo.CodUn_UnIns = Me.CodUn_UnIns
		objInfo.Padrao_UnIns = Me.Padrao_UnIns
		objInfo.UsrCad_UnIns = Me.UsrCad_UnIns
		objInfo.DataCad_UnIns = Me.DataCad_UnIns
		objInfo.AtInat_UnIns = Me.AtInat_UnIns
	End If

	Return objInfo
End Function
End Class
