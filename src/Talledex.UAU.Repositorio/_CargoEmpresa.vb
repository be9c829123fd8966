''' <summary>
''' Maps to the database table CargoEmpresa. 
''' </summary>
Public MustInherit Class _CargoEmpresa
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' The constructor sets QuerySource to the table name, and every SQL string built in this class
	''' reads it. LoadAll, LoadByPrimaryKey, the insert and delete commands, and the where
	''' registration all take the table from here, so changing it moves every statement to another
	''' table.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "CargoEmpresa"
	End Sub

	''' <summary>
	''' Only delegates to the base AddNew. It is declared Overloads so that it sits beside the
	''' AddNew overload that takes a CargoEmpresaInfo, which validates and fills the row.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Selects every row of QuerySource with no filter. The text has no placeholders, so the
	''' parameter list passed to LoadFromSql is left as Nothing. The result is whatever LoadFromSql
	''' returns.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim lista As System.Collections.Specialized.ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lista, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row whose two key columns match the arguments. The key values go into a
	''' ListDictionary keyed by the parameter objects from the Parameters class. A prefix is built
	''' from that list, the SELECT is added to it, and the base key condition is appended at the
	''' return. LoadFromSql gets the same list, so the values reach the statement.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodCargo_CarEmp As String, ByVal CodEmp_CarEmp As Short) As Boolean
		Dim lista As New System.Collections.Specialized.ListDictionary
		Dim where As String = ""

		' The two keys are added in the same order as the key names in GetPrimaryKeyFields and the
		' key parameters in GetDeleteCommand. Keep these lists in step if a key column changes.
		lista.Add(_CargoEmpresa.Parameters.CodCargo_CarEmp, CodCargo_CarEmp)
		lista.Add(_CargoEmpresa.Parameters.CodEmp_CarEmp, CodEmp_CarEmp)

		' The prefix comes from CriaDeclaracaoParametros using the same list that later carries
		' the values, so the SELECT is placed after it.
		Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(lista)
		' The local where is still empty here, so the text ends in "WHERE ". For example, with
		' QuerySource "CargoEmpresa" it ends "SELECT * FROM [CargoEmpresa] WHERE ". The real
		' condition from GetWherePrimaryKey is appended when LoadFromSql is called.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & where, lista, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Cache for ColumnNamesCOM. It is created on first request and then reused for the life of the
	''' entity.
	''' </summary>
	Private _columnNamesCom As CargoEmpresaColumnNames
	''' <summary>
	''' Gives COM callers the column names as read-only properties. Each property returns the same
	''' text as the matching ColumnNames constant.
	''' </summary>
	Public Function ColumnNamesCOM() As CargoEmpresaColumnNames
		If _columnNamesCom Is Nothing Then
			_columnNamesCom = New CargoEmpresaColumnNames()
		End If
		Return _columnNamesCom
	End Function

#Region "Where Clause"
	''' <summary>
	''' Builds filters for the entity's Query, one WhereParameter per column. Each column property
	''' registers its parameter on first read and caches it. WhereClauseReset drops the cache and
	''' flushes the query's where parameters together.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off helper is created once per WhereClause and kept. The cached column
		''' properties below use it to create their parameters.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
		   Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Every read of a property here creates a new WhereParameter and registers it with the
		''' entity's Query again. Reading the same property twice therefore adds two conditions. Use
		''' the WhereClause properties, which cache, unless a second condition on the same column is
		''' wanted.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Creates an Equal comparison on the column and registers it under the entity's
			''' QuerySource. The parameter object is returned so the caller can set its value or
			''' change the operand.
			''' </summary>
			Public ReadOnly Property CodCargo_CarEmp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodCargo_CarEmp, Parameters.CodCargo_CarEmp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmp_CarEmp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodEmp_CarEmp, Parameters.CodEmp_CarEmp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_CarEmp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataInicio_CarEmp, Parameters.DataInicio_CarEmp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_CarEmp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataTermino_CarEmp, Parameters.DataTermino_CarEmp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_CarEmp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_CarEmp, Parameters.AtInat_CarEmp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_CarEmp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_CarEmp, Parameters.Anexos_CarEmp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CarEmp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_CarEmp, Parameters.UsrAlt_CarEmp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_CarEmp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_CarEmp, Parameters.DataAlt_CarEmp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_CarEmp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descr_CarEmp, Parameters.Descr_CarEmp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCbo_CarEmp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodCbo_CarEmp, Parameters.CodCbo_CarEmp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference to the owning WhereClause. Its _entity gives the Query into which
			''' each new parameter is added.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers a condition through the tear-off. Later reads return the same
		''' object without adding to the query again, so setting a value twice changes one
		''' condition. The other column properties in this class behave the same way.
		''' </summary>
		Public ReadOnly Property CodCargo_CarEmp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodCargo_CarEmp_W Is Nothing Then
					_CodCargo_CarEmp_W = TearOff.CodCargo_CarEmp
				End If
				Return _CodCargo_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_CarEmp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodEmp_CarEmp_W Is Nothing Then
					_CodEmp_CarEmp_W = TearOff.CodEmp_CarEmp
				End If
				Return _CodEmp_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_CarEmp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataInicio_CarEmp_W Is Nothing Then
					_DataInicio_CarEmp_W = TearOff.DataInicio_CarEmp
				End If
				Return _DataInicio_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_CarEmp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataTermino_CarEmp_W Is Nothing Then
					_DataTermino_CarEmp_W = TearOff.DataTermino_CarEmp
				End If
				Return _DataTermino_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_CarEmp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AtInat_CarEmp_W Is Nothing Then
					_AtInat_CarEmp_W = TearOff.AtInat_CarEmp
				End If
				Return _AtInat_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property Anexos_CarEmp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Anexos_CarEmp_W Is Nothing Then
					_Anexos_CarEmp_W = TearOff.Anexos_CarEmp
				End If
				Return _Anexos_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CarEmp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrAlt_CarEmp_W Is Nothing Then
					_UsrAlt_CarEmp_W = TearOff.UsrAlt_CarEmp
				End If
				Return _UsrAlt_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_CarEmp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataAlt_CarEmp_W Is Nothing Then
					_DataAlt_CarEmp_W = TearOff.DataAlt_CarEmp
				End If
				Return _DataAlt_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property Descr_CarEmp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Descr_CarEmp_W Is Nothing Then
					_Descr_CarEmp_W = TearOff.Descr_CarEmp
				End If
				Return _Descr_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodCbo_CarEmp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodCbo_CarEmp_W Is Nothing Then
					_CodCbo_CarEmp_W = TearOff.CodCbo_CarEmp
				End If
				Return _CodCbo_CarEmp_W
			End Get
		End Property

		''' <summary>
		''' One cache slot for each column. Each is Nothing until the matching property is first
		''' read, and Nothing again after WhereClauseReset.
		''' </summary>
		Private _CodCargo_CarEmp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodEmp_CarEmp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataInicio_CarEmp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataTermino_CarEmp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AtInat_CarEmp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Anexos_CarEmp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrAlt_CarEmp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataAlt_CarEmp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Descr_CarEmp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodCbo_CarEmp_W As Talledex.UAU.DAL.WhereParameter = Nothing
	
		''' <summary>
		''' Clears the cached parameters and the query's where list together. If only the cache were
		''' cleared, the next read would register a second condition beside the old one. If only the
		''' query were flushed, cached objects that are no longer part of the query would keep being
		''' returned.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodCargo_CarEmp_W = Nothing
		_CodEmp_CarEmp_W = Nothing
		_DataInicio_CarEmp_W = Nothing
		_DataTermino_CarEmp_W = Nothing
		_AtInat_CarEmp_W = Nothing
		_Anexos_CarEmp_W = Nothing
		_UsrAlt_CarEmp_W = Nothing
		_DataAlt_CarEmp_W = Nothing
		_Descr_CarEmp_W = Nothing
		_CodCbo_CarEmp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the where parameters, passed in by the Where property.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first access with this entity as owner, then reused. Conditions therefore build
    ''' up across calls until WhereClauseReset runs.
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
	''' Works like WhereClause, but each column property registers an AggregateParameter through
	''' AddAggregateParameter. Unlike the where registration, no QuerySource is passed. Cached per
	''' column until AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
    Public Class AggregateClause

        Public Sub New(entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
		   Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' As with the where tear-off, each read here creates and registers a new aggregate
		''' parameter, so repeated reads add duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Builds the aggregate entry from the column name and its typed parameter, adds it to
			''' the query, and returns it for further setup by the caller.
			''' </summary>
			Public ReadOnly Property CodCargo_CarEmp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodCargo_CarEmp, Parameters.CodCargo_CarEmp)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodEmp_CarEmp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodEmp_CarEmp, Parameters.CodEmp_CarEmp)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataInicio_CarEmp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataInicio_CarEmp, Parameters.DataInicio_CarEmp)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataTermino_CarEmp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataTermino_CarEmp, Parameters.DataTermino_CarEmp)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property AtInat_CarEmp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_CarEmp, Parameters.AtInat_CarEmp)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Anexos_CarEmp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_CarEmp, Parameters.Anexos_CarEmp)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CarEmp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_CarEmp, Parameters.UsrAlt_CarEmp)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataAlt_CarEmp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_CarEmp, Parameters.DataAlt_CarEmp)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Descr_CarEmp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descr_CarEmp, Parameters.Descr_CarEmp)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodCbo_CarEmp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodCbo_CarEmp, Parameters.CodCbo_CarEmp)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
		#End Region

  
		''' <summary>
		''' The first read registers the aggregate and caches it. Later reads reuse it until
		''' AggregateClauseReset. The fields keep the _W suffix but hold aggregate parameters.
		''' </summary>
		Public ReadOnly Property CodCargo_CarEmp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodCargo_CarEmp_W Is Nothing Then
					_CodCargo_CarEmp_W = TearOff.CodCargo_CarEmp
				End If
				Return _CodCargo_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_CarEmp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodEmp_CarEmp_W Is Nothing Then
					_CodEmp_CarEmp_W = TearOff.CodEmp_CarEmp
				End If
				Return _CodEmp_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_CarEmp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataInicio_CarEmp_W Is Nothing Then
					_DataInicio_CarEmp_W = TearOff.DataInicio_CarEmp
				End If
				Return _DataInicio_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_CarEmp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataTermino_CarEmp_W Is Nothing Then
					_DataTermino_CarEmp_W = TearOff.DataTermino_CarEmp
				End If
				Return _DataTermino_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_CarEmp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _AtInat_CarEmp_W Is Nothing Then
					_AtInat_CarEmp_W = TearOff.AtInat_CarEmp
				End If
				Return _AtInat_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property Anexos_CarEmp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Anexos_CarEmp_W Is Nothing Then
					_Anexos_CarEmp_W = TearOff.Anexos_CarEmp
				End If
				Return _Anexos_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CarEmp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrAlt_CarEmp_W Is Nothing Then
					_UsrAlt_CarEmp_W = TearOff.UsrAlt_CarEmp
				End If
				Return _UsrAlt_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_CarEmp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataAlt_CarEmp_W Is Nothing Then
					_DataAlt_CarEmp_W = TearOff.DataAlt_CarEmp
				End If
				Return _DataAlt_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property Descr_CarEmp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Descr_CarEmp_W Is Nothing Then
					_Descr_CarEmp_W = TearOff.Descr_CarEmp
				End If
				Return _Descr_CarEmp_W
			End Get
		End Property

		Public ReadOnly Property CodCbo_CarEmp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodCbo_CarEmp_W Is Nothing Then
					_CodCbo_CarEmp_W = TearOff.CodCbo_CarEmp
				End If
				Return _CodCbo_CarEmp_W
			End Get
		End Property

		Private _CodCargo_CarEmp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodEmp_CarEmp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataInicio_CarEmp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataTermino_CarEmp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AtInat_CarEmp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Anexos_CarEmp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrAlt_CarEmp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataAlt_CarEmp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Descr_CarEmp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodCbo_CarEmp_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Drops every cached aggregate and flushes the query's aggregate list in one step, for the
		''' same reason as WhereClauseReset: both must change together or duplicates or detached
		''' objects appear.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodCargo_CarEmp_W = nothing
		_CodEmp_CarEmp_W = nothing
		_DataInicio_CarEmp_W = nothing
		_DataTermino_CarEmp_W = nothing
		_AtInat_CarEmp_W = nothing
		_Anexos_CarEmp_W = nothing
		_UsrAlt_CarEmp_W = nothing
		_DataAlt_CarEmp_W = nothing
		_Descr_CarEmp_W = nothing
		_CodCbo_CarEmp_W = nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity on first access. Aggregates stay in place between queries until
    ''' AggregateClauseReset is called.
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
	''' Builds a positional INSERT from the parameters that CreateParameters appends. Each parameter
	''' name, with "@" removed, becomes a bracketed column, and each adds one "?" placeholder in the
	''' same order, so the values bind by position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass
		Dim ParamSTR as New System.Text.StringBuilder
		Dim ValuesSTR as New System.Text.StringBuilder
		  

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		
		' With the ten parameters from CreateParameters, the result is "INSERT INTO [CargoEmpresa]
		' ([CodCargo_CarEmp],...,[CodCbo_CarEmp]) VALUES (?,...,?)" with ten placeholders.
		For Each Param as UAUADODB.Parameter in cmd.Parameters
			ParamSTR.Append("[")
			ParamSTR.Append(Param.Name.Replace("@",""))
			ParamSTR.Append("],")
			ValuesSTR.Append("?,")
		Next
		
        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
        ' appends ten parameters, so neither builder is empty when trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ParamSTR.ToString(0, ParamSTR.Length - 1), ValuesSTR.ToString(0, ValuesSTR.Length - 1))

		return cmd
	End Function

	''' <summary>
	''' Uses the same ten parameters as the insert. The statement text comes from the base
	''' GetSQLUpdate, which receives the parameter collection in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass
  
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function

	''' <summary>
	''' Only the two key parameters are appended, in key order. The text is the declaration prefix
	''' built from the command's parameters, followed by a DELETE on QuerySource limited by the base
	''' key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim STR as New System.Text.StringBuilder
		Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	    
		cmd.Parameters.Append( Parameters.CodCargo_CarEmp)
		cmd.Parameters.Append( Parameters.CodEmp_CarEmp)
		
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & GetWherePrimaryKey() 
		
		Return cmd
	End Function
	
	''' <summary>
	''' The order of these appends sets the column order and placeholder positions in the insert,
	''' and the parameter order handed to GetSQLUpdate. Reordering them changes which value binds to
	''' which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append( Parameters.CodCargo_CarEmp)
		cmd.Parameters.Append( Parameters.CodEmp_CarEmp)
		cmd.Parameters.Append( Parameters.DataInicio_CarEmp)
		cmd.Parameters.Append( Parameters.DataTermino_CarEmp)
		cmd.Parameters.Append( Parameters.AtInat_CarEmp)
		cmd.Parameters.Append( Parameters.Anexos_CarEmp)
		cmd.Parameters.Append( Parameters.UsrAlt_CarEmp)
		cmd.Parameters.Append( Parameters.DataAlt_CarEmp)
		cmd.Parameters.Append( Parameters.Descr_CarEmp)
		cmd.Parameters.Append( Parameters.CodCbo_CarEmp)
	End Sub
	
	''' <summary>
	''' The key column names, in the same order as the key parameters used in LoadByPrimaryKey and
	''' GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){ "CodCargo_CarEmp","CodEmp_CarEmp" }
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward. Any Index of 0 or
	''' less stays on the first row. For Index 3, the loop runs from 0 to 2, which is three MoveNext
	''' calls, landing on the fourth row. With no rows, any Index of 0 or more takes the first
	''' branch, and its loop from 0 to -2 does not run.
	''' </summary>
	Overloads Sub Item(ByVal Index as Integer)
		' Any Index at or past RowCount steps RowCount - 1 times from the first row, which leaves
		' the cursor on the last row.
		If  Index >= Me.RowCount Then
			Rewind()
			For posicao as Integer = 0 To Me.RowCount - 2 Step 1
				MoveNext()
			Next posicao
		ElseIf  Index <= 0 Then
			Rewind()
		Else
			Rewind()
			For posicao as Integer = 0 To Index - 1 Step 1
				MoveNext()
			Next posicao
		End If
	End Sub

	''' <summary>
	''' The join list is created on first access and handed once to Query.SetJoins. Later reads
	''' return the same instance, so joins added through it are the ones the query sees.
	''' </summary>
	Private _joins As JoinsProxy = nothing
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					Query.SetJoins(_joins)
				End If
				Return _joins
			End Get
		End Property
		
	''' <summary>
	''' The only validation applied before AddNew, Insert and Alter is the required-field check. The
	''' bare Throw rethrows the same exception with its stack trace intact.
	''' </summary>
	Private Sub ValidaDados(ByVal objCargoEmpresaInfo as CargoEmpresaInfo)
		Try
			ValidaDadosNotNull(objCargoEmpresaInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal CodCargo_CarEmp as String, ByVal CodEmp_CarEmp as Short)
		
	End Sub

	''' <summary>
	''' Collects the names of every required field that is missing into one comma-separated string.
	''' The check then throws once, so a caller learns of all missing fields together. For example,
	''' a missing CodCargo_CarEmp and UsrAlt_CarEmp give "CodCargo_CarEmp,UsrAlt_CarEmp,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCargoEmpresaInfo as CargoEmpresaInfo)
		Dim erro as String = ""
		Try
			If objCargoEmpresaInfo.CodCargo_CarEmp is Nothing Then
					erro += "CodCargo_CarEmp," 	  
			End If	

			If objCargoEmpresaInfo.DataInicio_CarEmp = "#12:00:00 AM#" Then
					erro += "DataInicio_CarEmp," 	  
			End If	

			If objCargoEmpresaInfo.UsrAlt_CarEmp is Nothing Then
					erro += "UsrAlt_CarEmp," 	  
			End If	

		' The exception is raised only when at least one name was collected. Its first argument is
		' an empty string and its second is the list of names.
		If erro <> "" Then
			Throw New ExceptionValoresInvalidos("",erro)
		End If
		Catch ex as Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Writes the info into the local recordset. When rows already exist, it first looks for the
	''' key. A new row is added only if the lookup ends at EOF, so a matching row is overwritten in
	''' place. An empty recordset skips the lookup and always adds a row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCargoEmpresaInfo as CargoEmpresaInfo)
		Try
			ValidaDados(objCargoEmpresaInfo)
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCargoEmpresaInfo)
				If Me.defaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If	
				' The required columns are copied without a null check. The nullable columns below
				' are set to null when the info marks them null, instead of copying its default
				' values.
				Me.CodCargo_CarEmp = objCargoEmpresaInfo.CodCargo_CarEmp
				Me.CodEmp_CarEmp = objCargoEmpresaInfo.CodEmp_CarEmp
				Me.DataInicio_CarEmp = objCargoEmpresaInfo.DataInicio_CarEmp
		If objCargoEmpresaInfo.IsColumnNull(objCargoEmpresaInfo.ColumnNames().DataTermino_CarEmp) Then
			 Me.SetColumnNull(objCargoEmpresaInfo.ColumnNames().DataTermino_CarEmp)
		Else
				Me.DataTermino_CarEmp = objCargoEmpresaInfo.DataTermino_CarEmp
		End If
				Me.AtInat_CarEmp = objCargoEmpresaInfo.AtInat_CarEmp
		If objCargoEmpresaInfo.IsColumnNull(objCargoEmpresaInfo.ColumnNames().Anexos_CarEmp) Then
			 Me.SetColumnNull(objCargoEmpresaInfo.ColumnNames().Anexos_CarEmp)
		Else
				Me.Anexos_CarEmp = objCargoEmpresaInfo.Anexos_CarEmp
		End If
				Me.UsrAlt_CarEmp = objCargoEmpresaInfo.UsrAlt_CarEmp
		If objCargoEmpresaInfo.IsColumnNull(objCargoEmpresaInfo.ColumnNames().DataAlt_CarEmp) Then
			 Me.SetColumnNull(objCargoEmpresaInfo.ColumnNames().DataAlt_CarEmp)
		Else
				Me.DataAlt_CarEmp = objCargoEmpresaInfo.DataAlt_CarEmp
		End If
		If objCargoEmpresaInfo.IsColumnNull(objCargoEmpresaInfo.ColumnNames().Descr_CarEmp) Then
			 Me.SetColumnNull(objCargoEmpresaInfo.ColumnNames().Descr_CarEmp)
		Else
				Me.Descr_CarEmp = objCargoEmpresaInfo.Descr_CarEmp
		End If
		If objCargoEmpresaInfo.IsColumnNull(objCargoEmpresaInfo.ColumnNames().CodCbo_CarEmp) Then
			 Me.SetColumnNull(objCargoEmpresaInfo.ColumnNames().CodCbo_CarEmp)
		Else
				Me.CodCbo_CarEmp = objCargoEmpresaInfo.CodCbo_CarEmp
		End If
		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info, then hands it to the base Insert. A failed validation throws before
	''' anything reaches the base class.
	''' </summary>
	Public Sub Insert(ByVal objCargoEmpresaInfo as CargoEmpresaInfo)
		Try
			Me.ValidaDados(objCargoEmpresaInfo)
	
			MyBase.Insert(objCargoEmpresaInfo)
			
		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, then passes the info to the base Alter. It goes through the same
	''' required-field check as Insert.
	''' </summary>
	Public Sub Alter(ByVal objCargoEmpresaInfo as CargoEmpresaInfo)
		Try
			Me.ValidaDados(objCargoEmpresaInfo)
		
			MyBase.Alter(objCargoEmpresaInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object that carries only the two key values, and forwards it to the overload
	''' that takes an info.
	''' </summary>
	Overloads Sub Delete(ByVal CodCargo_CarEmp as String, ByVal CodEmp_CarEmp as Short)
		Try
			Me.ValidaDELETE(CodCargo_CarEmp, CodEmp_CarEmp)

			Dim objCargoEmpresaInfo as CargoEmpresaInfo = New CargoEmpresaInfo()
			objCargoEmpresaInfo.CodCargo_CarEmp = CodCargo_CarEmp
			objCargoEmpresaInfo.CodEmp_CarEmp = CodEmp_CarEmp

			Delete(objCargoEmpresaInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first. If the local recordset has rows, it then removes the
	''' matching local row as well. It saves the cursor position and filter, finds the row by key,
	''' deletes and accepts it for the current row only, and then restores the position and filter.
	''' </summary>
	Overloads Sub Delete(ByVal objCargoEmpresaInfo as CargoEmpresaInfo)
		Dim objCargoEmpresaInfoAux As New CargoEmpresa
		Try
			Me.ValidaDELETE(objCargoEmpresaInfo.CodCargo_CarEmp, objCargoEmpresaInfo.CodEmp_CarEmp)
		
			MyBase.Delete(objCargoEmpresaInfo)
			' With no local rows there is nothing to remove locally, so the position and filter
			' are never saved or restored.
			If Me.RowCount = 0 Then
				Return
			End If
 
            Me.ArmazenarPosicaoEFiltro()

            ' A separate info object holding only the key is used for the lookup, so
            ' FindByPrimaryKey searches on the key columns alone.
            Dim objCargoEmpresaInfoAuxRelacionada As New CargoEmpresaInfo()
            objCargoEmpresaInfoAuxRelacionada.CodCargo_CarEmp = objCargoEmpresaInfo.CodCargo_CarEmp
            objCargoEmpresaInfoAuxRelacionada.CodEmp_CarEmp = objCargoEmpresaInfo.CodEmp_CarEmp

            Me.FindByPrimaryKey(objCargoEmpresaInfoAuxRelacionada)
            If Not (Me.defaultView.EOF) Then
                Me.defaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                ' Accepting the change only for the current row keeps any other pending edits in
                ' the recordset as they are.
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If
            ' This restores what ArmazenarPosicaoEFiltro saved, so the cursor and filter the
            ' caller had before the delete are back in place. The two calls must stay paired.
            Me.RestaurarPosicaoFiltro()

		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. If the cursor is at BOF or EOF, an empty info
	''' object is returned instead of raising an error. Nullable columns that are null in the row
	''' are not assigned, so they keep the info object's own defaults.
	''' </summary>
	Public Overloads function GetInfoData() as CargoEmpresaInfo
		Dim objCargoEmpresaInfo as CargoEmpresaInfo = New CargoEmpresaInfo()

		If Not(Me.defaultView.EOF) AndAlso Not(Me.defaultView.BOF)  THEN
			
			objCargoEmpresaInfo.CodCargo_CarEmp = Me.CodCargo_CarEmp
			objCargoEmpresaInfo.CodEmp_CarEmp = Me.CodEmp_CarEmp
			objCargoEmpresaInfo.DataInicio_CarEmp = Me.DataInicio_CarEmp
			If Not IsColumnNull(_CargoEmpresa.ColumnNames.DataTermino_CarEmp) Then
			   objCargoEmpresaInfo.DataTermino_CarEmp = Me.DataTermino_CarEmp
			End If
			objCargoEmpresaInfo.AtInat_CarEmp = Me.AtInat_CarEmp
			If Not IsColumnNull(_CargoEmpresa.ColumnNames.Anexos_CarEmp) Then
			   objCargoEmpresaInfo.Anexos_CarEmp = Me.Anexos_CarEmp
			End If
			objCargoEmpresaInfo.UsrAlt_CarEmp = Me.UsrAlt_CarEmp
			If Not IsColumnNull(_CargoEmpresa.ColumnNames.DataAlt_CarEmp) Then
			   objCargoEmpresaInfo.DataAlt_CarEmp = Me.DataAlt_CarEmp
			End If
			If Not IsColumnNull(_CargoEmpresa.ColumnNames.Descr_CarEmp) Then
			   objCargoEmpresaInfo.Descr_CarEmp = Me.Descr_CarEmp
			End If
			If Not IsColumnNull(_CargoEmpresa.ColumnNames.CodCbo_CarEmp) Then
			   objCargoEmpresaInfo.CodCbo_CarEmp = Me.CodCbo_CarEmp
			End If
		End If

		Return objCargoEmpresaInfo
	End Function

	''' <summary>
	''' Maps to the database table CargoEmpresa
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class Parameters

		''' <summary>
		''' Maps to database table CargoEmpresa column CodCargo_CarEmp
		''' Type = System.Data.SqlDbType.VarChar
		''' </summary>
		Public Shared ReadOnly Property CodCargo_CarEmp() As UAUADODB.Parameter
			Get
				' Each access calls CriaADODBAParameter again, with the column name prefixed by
				' "@", the SQL type and size 5. The "@" is stripped again where a column name is
				' needed, in the insert text and in AddJoinCondition.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.CodCargo_CarEmp, System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		''' <summary>
		''' Maps to database table CargoEmpresa column CodEmp_CarEmp
		''' Type = System.Data.SqlDbType.SmallInt
		''' </summary>
		Public Shared ReadOnly Property CodEmp_CarEmp() As UAUADODB.Parameter
			Get
				' Fixed-size types are created with size 0. Only the VarChar columns pass a
				' length: 5, 8, 255 and 10.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.CodEmp_CarEmp, System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		''' <summary>
		''' Maps to database table CargoEmpresa column DataInicio_CarEmp
		''' Type = System.Data.SqlDbType.DateTime
		''' </summary>
		Public Shared ReadOnly Property DataInicio_CarEmp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.DataInicio_CarEmp, System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		''' <summary>
		''' Maps to database table CargoEmpresa column DataTermino_CarEmp
		''' Type = System.Data.SqlDbType.DateTime
		''' </summary>
		Public Shared ReadOnly Property DataTermino_CarEmp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.DataTermino_CarEmp, System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		''' <summary>
		''' Maps to database table CargoEmpresa column AtInat_CarEmp
		''' Type = System.Data.SqlDbType.TinyInt
		''' </summary>
		Public Shared ReadOnly Property AtInat_CarEmp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.AtInat_CarEmp, System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		''' <summary>
		''' Maps to database table CargoEmpresa column Anexos_CarEmp
		''' Type = System.Data.SqlDbType.TinyInt
		''' </summary>
		Public Shared ReadOnly Property Anexos_CarEmp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Anexos_CarEmp, System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		''' <summary>
		''' Maps to database table CargoEmpresa column UsrAlt_CarEmp
		''' Type = System.Data.SqlDbType.VarChar
		''' </summary>
		Public Shared ReadOnly Property UsrAlt_CarEmp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.UsrAlt_CarEmp, System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		''' <summary>
		''' Maps to database table CargoEmpresa column DataAlt_CarEmp
		''' Type = System.Data.SqlDbType.DateTime
		''' </summary>
		Public Shared ReadOnly Property DataAlt_CarEmp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.DataAlt_CarEmp, System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		''' <summary>
		''' Maps to database table CargoEmpresa column Descr_CarEmp
		''' Type = System.Data.SqlDbType.VarChar
		''' </summary>
		Public Shared ReadOnly Property Descr_CarEmp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Descr_CarEmp, System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property
		''' <summary>
		''' Maps to database table CargoEmpresa column CodCbo_CarEmp
		''' Type = System.Data.SqlDbType.VarChar
		''' </summary>
		Public Shared ReadOnly Property CodCbo_CarEmp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.CodCbo_CarEmp, System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' COM-visible version of the column names. ComClass
	''' exposes only the generated interface, so adding members here changes that interface.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
    Public Class CargoEmpresaColumnNames

		''' <summary>
		''' Each property returns exactly the matching ColumnNames constant. Keep both lists in step
		''' when a column changes.
		''' </summary>
		Public ReadOnly Property CodCargo_CarEmp() As String
			Get
				Return "CodCargo_CarEmp"
			End Get
		End Property

		Public ReadOnly Property CodEmp_CarEmp() As String
			Get
				Return "CodEmp_CarEmp"
			End Get
		End Property

		Public ReadOnly Property DataInicio_CarEmp() As String
			Get
				Return "DataInicio_CarEmp"
			End Get
		End Property

		Public ReadOnly Property DataTermino_CarEmp() As String
			Get
				Return "DataTermino_CarEmp"
			End Get
		End Property

		Public ReadOnly Property AtInat_CarEmp() As String
			Get
				Return "AtInat_CarEmp"
			End Get
		End Property

		Public ReadOnly Property Anexos_CarEmp() As String
			Get
				Return "Anexos_CarEmp"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CarEmp() As String
			Get
				Return "UsrAlt_CarEmp"
			End Get
		End Property

		Public ReadOnly Property DataAlt_CarEmp() As String
			Get
				Return "DataAlt_CarEmp"
			End Get
		End Property

		Public ReadOnly Property Descr_CarEmp() As String
			Get
				Return "Descr_CarEmp"
			End Get
		End Property

		Public ReadOnly Property CodCbo_CarEmp() As String
			Get
				Return "CodCbo_CarEmp"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants used as the lookup keys for GetField, IsColumnNull, SetColumnNull and the
	''' join-condition dictionary. They must match the table's column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
    Public Class ColumnNames
		
        Public Const CodCargo_CarEmp As String = "CodCargo_CarEmp"
        Public Const CodEmp_CarEmp As String = "CodEmp_CarEmp"
        Public Const DataInicio_CarEmp As String = "DataInicio_CarEmp"
        Public Const DataTermino_CarEmp As String = "DataTermino_CarEmp"
        Public Const AtInat_CarEmp As String = "AtInat_CarEmp"
        Public Const Anexos_CarEmp As String = "Anexos_CarEmp"
        Public Const UsrAlt_CarEmp As String = "UsrAlt_CarEmp"
        Public Const DataAlt_CarEmp As String = "DataAlt_CarEmp"
        Public Const Descr_CarEmp As String = "Descr_CarEmp"
        Public Const CodCbo_CarEmp As String = "CodCbo_CarEmp"
	End Class

	''' <summary>
	''' One Field slot per column. Each slot is passed to GetField together with its column name.
	''' </summary>
	Private Class MyFields
		Public property CodCargo_CarEmp As UAUADODB.Field
		Public property CodEmp_CarEmp As UAUADODB.Field
		Public property DataInicio_CarEmp As UAUADODB.Field
		Public property DataTermino_CarEmp As UAUADODB.Field
		Public property AtInat_CarEmp As UAUADODB.Field
		Public property Anexos_CarEmp As UAUADODB.Field
		Public property UsrAlt_CarEmp As UAUADODB.Field
		Public property DataAlt_CarEmp As UAUADODB.Field
		Public property Descr_CarEmp As UAUADODB.Field
		Public property CodCbo_CarEmp As UAUADODB.Field
	End Class
	''' <summary>
	''' A single holder per entity instance, shared by all the typed and string accessors below.
	''' </summary>
	Private	fields  As MyFields = New MyFields()

	''' <summary>
	''' The typed accessors read and write the current row's field through the base Get and Set
	''' helpers for each type. The field is resolved by GetField from the slot and column name.
	''' </summary>
	Public Overridable Property CodCargo_CarEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCargo_CarEmp, ColumnNames.CodCargo_CarEmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCargo_CarEmp, ColumnNames.CodCargo_CarEmp), Value)
		End Set
	End Property

	Public Overridable Property CodEmp_CarEmp As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_CarEmp, ColumnNames.CodEmp_CarEmp))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CodEmp_CarEmp, ColumnNames.CodEmp_CarEmp), Value)
		End Set
	End Property

	Public Overridable Property DataInicio_CarEmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_CarEmp, ColumnNames.DataInicio_CarEmp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_CarEmp, ColumnNames.DataInicio_CarEmp), Value)
		End Set
	End Property

	Public Overridable Property DataTermino_CarEmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_CarEmp, ColumnNames.DataTermino_CarEmp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_CarEmp, ColumnNames.DataTermino_CarEmp), Value)
		End Set
	End Property

	Public Overridable Property AtInat_CarEmp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_CarEmp, ColumnNames.AtInat_CarEmp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_CarEmp, ColumnNames.AtInat_CarEmp), Value)
		End Set
	End Property

	Public Overridable Property Anexos_CarEmp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_CarEmp, ColumnNames.Anexos_CarEmp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_CarEmp, ColumnNames.Anexos_CarEmp), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_CarEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_CarEmp, ColumnNames.UsrAlt_CarEmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_CarEmp, ColumnNames.UsrAlt_CarEmp), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_CarEmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_CarEmp, ColumnNames.DataAlt_CarEmp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_CarEmp, ColumnNames.DataAlt_CarEmp), Value)
		End Set
	End Property

	Public Overridable Property Descr_CarEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_CarEmp, ColumnNames.Descr_CarEmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_CarEmp, ColumnNames.Descr_CarEmp), Value)
		End Set
	End Property

	Public Overridable Property CodCbo_CarEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCbo_CarEmp, ColumnNames.CodCbo_CarEmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCbo_CarEmp, ColumnNames.CodCbo_CarEmp), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ accessors give a string view of a column. A null column reads as String.Empty, and
	''' assigning String.Empty sets the column to null. Any other text is converted by the matching
	''' SetXAsString helper and stored through the typed property.
	''' </summary>
	Public Overridable Property s_CodCargo_CarEmp As String
		Get
			If IsColumnNull(_CargoEmpresa.ColumnNames.CodCargo_CarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_CarEmp, ColumnNames.CodCargo_CarEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(_CargoEmpresa.ColumnNames.CodCargo_CarEmp)
			Else
				CodCargo_CarEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For example, assigning "" to s_CodEmp_CarEmp nulls the column, while "12" goes through
	''' SetShortAsString before it is written to CodEmp_CarEmp.
	''' </summary>
	Public Overridable Property s_CodEmp_CarEmp As String
		Get
			If IsColumnNull(_CargoEmpresa.ColumnNames.CodEmp_CarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_CarEmp, ColumnNames.CodEmp_CarEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(_CargoEmpresa.ColumnNames.CodEmp_CarEmp)
			Else
				CodEmp_CarEmp = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicio_CarEmp As String
		Get
			If IsColumnNull(_CargoEmpresa.ColumnNames.DataInicio_CarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_CarEmp, ColumnNames.DataInicio_CarEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(_CargoEmpresa.ColumnNames.DataInicio_CarEmp)
			Else
				DataInicio_CarEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataTermino_CarEmp As String
		Get
			If IsColumnNull(_CargoEmpresa.ColumnNames.DataTermino_CarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_CarEmp, ColumnNames.DataTermino_CarEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(_CargoEmpresa.ColumnNames.DataTermino_CarEmp)
			Else
				DataTermino_CarEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtInat_CarEmp As String
		Get
			If IsColumnNull(_CargoEmpresa.ColumnNames.AtInat_CarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_CarEmp, ColumnNames.AtInat_CarEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(_CargoEmpresa.ColumnNames.AtInat_CarEmp)
			Else
				AtInat_CarEmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_CarEmp As String
		Get
			If IsColumnNull(_CargoEmpresa.ColumnNames.Anexos_CarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_CarEmp, ColumnNames.Anexos_CarEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(_CargoEmpresa.ColumnNames.Anexos_CarEmp)
			Else
				Anexos_CarEmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_CarEmp As String
		Get
			If IsColumnNull(_CargoEmpresa.ColumnNames.UsrAlt_CarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_CarEmp, ColumnNames.UsrAlt_CarEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(_CargoEmpresa.ColumnNames.UsrAlt_CarEmp)
			Else
				UsrAlt_CarEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_CarEmp As String
		Get
			If IsColumnNull(_CargoEmpresa.ColumnNames.DataAlt_CarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_CarEmp, ColumnNames.DataAlt_CarEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(_CargoEmpresa.ColumnNames.DataAlt_CarEmp)
			Else
				DataAlt_CarEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_CarEmp As String
		Get
			If IsColumnNull(_CargoEmpresa.ColumnNames.Descr_CarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_CarEmp, ColumnNames.Descr_CarEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(_CargoEmpresa.ColumnNames.Descr_CarEmp)
			Else
				Descr_CarEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCbo_CarEmp As String
		Get
			If IsColumnNull(_CargoEmpresa.ColumnNames.CodCbo_CarEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCbo_CarEmp, ColumnNames.CodCbo_CarEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(_CargoEmpresa.ColumnNames.CodCbo_CarEmp)
			Else
				CodCbo_CarEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	
	#Region "Where Clause Join"
	''' <summary>
	''' Wraps one JoinParameter. Conditions are added either by column through the cached properties
	''' or explicitly through AddJoinCondition. Both paths share the JoinParameter's JoinConditions
	''' dictionary.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class JoinClause

			Public Sub New(ByVal JParameter as Talledex.UAU.DAL.JoinParameter)
				Me._joinparameter = JParameter
			End Sub

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		''' <summary>
		''' Created on first access and bound to the same JoinParameter as this clause.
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
		''' Passes the column name to the JoinParameter to add it to the results taken from the
		''' joined table.
		''' </summary>
		Public Sub AddResultColumn(Byval ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the JoinParameter's conditions and all cached column conditions together. The
		''' column properties therefore build new conditions after the clear instead of returning
		''' removed ones.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.CLear()
			_CodCargo_CarEmp_J = Nothing
			_CodEmp_CarEmp_J = Nothing
			_DataInicio_CarEmp_J = Nothing
			_DataTermino_CarEmp_J = Nothing
			_AtInat_CarEmp_J = Nothing
			_Anexos_CarEmp_J = Nothing
			_UsrAlt_CarEmp_J = Nothing
			_DataAlt_CarEmp_J = Nothing
			_Descr_CarEmp_J = Nothing
			_CodCbo_CarEmp_J = Nothing
		End Sub
		
		''' <summary>
		''' The key is the bare column name, taken from the parameter name without "@", when
		''' FromJoinClause is Nothing. Otherwise it is "[alias].[column]" using the other clause's
		''' alias. An existing key returns the stored condition unchanged, so the Operand passed in
		''' is then ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, Byval ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) as Talledex.UAU.DAL.JoinCondition
            Dim newKey As String
			
			If FromJoinClause  Is Nothing Then
				' With no source clause, "@CodCargo_CarEmp" gives the key "CodCargo_CarEmp". This
				' is the same key the tear-off properties use, so both reach one entry.
				newKey= ColumnParameter.Name.Replace("@","")
			Else
				newKey = "[" & FromJoinClause._joinparameter.JoinedAlias() & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			
			If Me._joinparameter.JoinConditions.ContainsKey(newKey) Then
					Return Me._joinparameter.JoinConditions(newKey)
			End If
			
			' A new condition stores the key, the parameter and the operand, and is registered
			' with the JoinParameter before it is returned.
			Dim jc as New Talledex.UAU.DAL.JoinCondition(newKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(jc)
			Return jc
		End Function


		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' The first read gets or creates the condition through the tear-off. Later reads on this
		''' wrapper return the cached object.
		''' </summary>
		Public ReadOnly Property CodCargo_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodCargo_CarEmp_J Is Nothing Then
					_CodCargo_CarEmp_J = TearOff.CodCargo_CarEmp
				End If
				Return _CodCargo_CarEmp_J
			End Get
		End Property

		Public ReadOnly Property CodEmp_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodEmp_CarEmp_J Is Nothing Then
					_CodEmp_CarEmp_J = TearOff.CodEmp_CarEmp
				End If
				Return _CodEmp_CarEmp_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataInicio_CarEmp_J Is Nothing Then
					_DataInicio_CarEmp_J = TearOff.DataInicio_CarEmp
				End If
				Return _DataInicio_CarEmp_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataTermino_CarEmp_J Is Nothing Then
					_DataTermino_CarEmp_J = TearOff.DataTermino_CarEmp
				End If
				Return _DataTermino_CarEmp_J
			End Get
		End Property

		Public ReadOnly Property AtInat_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _AtInat_CarEmp_J Is Nothing Then
					_AtInat_CarEmp_J = TearOff.AtInat_CarEmp
				End If
				Return _AtInat_CarEmp_J
			End Get
		End Property

		Public ReadOnly Property Anexos_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Anexos_CarEmp_J Is Nothing Then
					_Anexos_CarEmp_J = TearOff.Anexos_CarEmp
				End If
				Return _Anexos_CarEmp_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrAlt_CarEmp_J Is Nothing Then
					_UsrAlt_CarEmp_J = TearOff.UsrAlt_CarEmp
				End If
				Return _UsrAlt_CarEmp_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataAlt_CarEmp_J Is Nothing Then
					_DataAlt_CarEmp_J = TearOff.DataAlt_CarEmp
				End If
				Return _DataAlt_CarEmp_J
			End Get
		End Property

		Public ReadOnly Property Descr_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Descr_CarEmp_J Is Nothing Then
					_Descr_CarEmp_J = TearOff.Descr_CarEmp
				End If
				Return _Descr_CarEmp_J
			End Get
		End Property

		Public ReadOnly Property CodCbo_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodCbo_CarEmp_J Is Nothing Then
					_CodCbo_CarEmp_J = TearOff.CodCbo_CarEmp
				End If
				Return _CodCbo_CarEmp_J
			End Get
		End Property

		Private _CodCargo_CarEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodEmp_CarEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataInicio_CarEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataTermino_CarEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _AtInat_CarEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Anexos_CarEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrAlt_CarEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataAlt_CarEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descr_CarEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodCbo_CarEmp_J As Talledex.UAU.DAL.JoinCondition = Nothing

	#Region "Where Properties Join"
		''' <summary>
		''' Each property looks up its column name in the JoinParameter's conditions and returns the
		''' stored entry if there is one. Otherwise it creates an Equal condition tagged with
		''' "CargoEmpresa" and adds it, so repeated reads never add a second condition for the same
		''' column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property CodCargo_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where as Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_CarEmp) Then
					where = Me._clause.JoinConditions(ColumnNames.CodCargo_CarEmp)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodCargo_CarEmp, Parameters.CodCargo_CarEmp,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"CargoEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEmp_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where as Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_CarEmp) Then
					where = Me._clause.JoinConditions(ColumnNames.CodEmp_CarEmp)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodEmp_CarEmp, Parameters.CodEmp_CarEmp,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"CargoEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicio_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where as Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_CarEmp) Then
					where = Me._clause.JoinConditions(ColumnNames.DataInicio_CarEmp)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataInicio_CarEmp, Parameters.DataInicio_CarEmp,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"CargoEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataTermino_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where as Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_CarEmp) Then
					where = Me._clause.JoinConditions(ColumnNames.DataTermino_CarEmp)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataTermino_CarEmp, Parameters.DataTermino_CarEmp,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"CargoEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where as Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_CarEmp) Then
					where = Me._clause.JoinConditions(ColumnNames.AtInat_CarEmp)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_CarEmp, Parameters.AtInat_CarEmp,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"CargoEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where as Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_CarEmp) Then
					where = Me._clause.JoinConditions(ColumnNames.Anexos_CarEmp)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Anexos_CarEmp, Parameters.Anexos_CarEmp,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"CargoEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where as Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_CarEmp) Then
					where = Me._clause.JoinConditions(ColumnNames.UsrAlt_CarEmp)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlt_CarEmp, Parameters.UsrAlt_CarEmp,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"CargoEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where as Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_CarEmp) Then
					where = Me._clause.JoinConditions(ColumnNames.DataAlt_CarEmp)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataAlt_CarEmp, Parameters.DataAlt_CarEmp,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"CargoEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where as Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_CarEmp) Then
					where = Me._clause.JoinConditions(ColumnNames.Descr_CarEmp)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descr_CarEmp, Parameters.Descr_CarEmp,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"CargoEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCbo_CarEmp() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where as Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCbo_CarEmp) Then
					where = Me._clause.JoinConditions(ColumnNames.CodCbo_CarEmp)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodCbo_CarEmp, Parameters.CodCbo_CarEmp,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"CargoEmpresa")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
	#End Region	

	End Class
	#End Region

	#Region "Where Clause Join Proxy"
	''' <summary>
	''' A list of joins indexed by alias. Each lookup of a known alias wraps the stored
	''' JoinParameter in a new JoinClause, so that wrapper's cache is not kept between lookups.
	''' Duplicate conditions are avoided by the dictionary checks in TearOffJoinParameter. An
	''' unknown alias returns Nothing.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					return new JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return nothing
			End Get
		End Property
	End Class
	#End Region

End Class
