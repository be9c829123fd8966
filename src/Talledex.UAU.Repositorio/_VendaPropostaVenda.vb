' Maps the VendaPropostaVenda table onto a recordset-backed entity derived from SqlClientEntity,
' exposing each column as typed and string properties that read and write the current row. The
' Where, Aggregate and Joins builders all register parameters on the one Query object inherited
' from the base class, so conditions set through them accumulate until the matching reset or clear
' call. Parameters builds one typed ADO parameter per column, and CreateParameters lists them in a
' fixed order with Num_vpv last, which the insert, update and delete command builders depend on.
' The methods that take a VendaPropostaVendaInfo validate it, call the base class, and keep the
' locally loaded rows in step with the database.
Imports System.Collections.Specialized

''' <summary>
''' 	Abstract class _VendaPropostaVenda
'''	</summary>	
Public MustInherit Class _VendaPropostaVenda
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
		' commands, and every where-parameter registration, so it must be set before any of them
		' run.
		Me.QuerySource = "VendaPropostaVenda"
	End Sub

#Region "Where Clause"
   ''' <summary>
   ''' Fluent where builder bound to one entity: each column property creates a WhereParameter on
   ''' first read and registers it on the entity's Query, then returns that same object so callers
   ''' can set its value and operator.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class WhereClause

       ''' <summary>
       ''' The entity is held only to reach its Query and QuerySource, and the tear-off reaches it
       ''' through this private field.
       ''' </summary>
       Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
           Me._entity = entity
       End Sub
	
       ''' <summary>
       ''' The tear-off is created once per clause and keeps no state except the link back to this
       ''' clause, so sharing it is harmless.
       ''' </summary>
       Public ReadOnly Property TearOff As TearOffWhereParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = new TearOffWhereParameter(Me)
               End If

               return _tearOff
           End Get
       End Property

       Private _tearOff As TearOffWhereParameter

#Region "TearOff's"
		''' <summary>
		''' Uncached builder: every property read builds a new WhereParameter and registers it.
		''' Reading TearOff.DataCad_vpv twice therefore adds two separate conditions on the same
		''' column, which is how a column gets more than one condition, for example a lower and an
		''' upper date bound.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Num_vpv() As Talledex.UAU.DAL.WhereParameter
				Get
					' The column name and a typed parameter from Parameters are paired here, and
					' the parameter is registered under QuerySource so it belongs to this entity's
					' table.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_vpv, Parameters.Num_vpv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_vpv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_vpv, Parameters.Empresa_vpv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vpv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_vpv, Parameters.Obra_vpv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVenda_vpv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumVenda_vpv, Parameters.NumVenda_vpv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProposta_vpv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumProposta_vpv, Parameters.NumProposta_vpv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vpv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_vpv, Parameters.DataCad_vpv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vpv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_vpv, Parameters.UsrCad_vpv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

       ''' <summary>
       ''' Cached path: the first read registers a parameter through TearOff, and later reads return
       ''' that same object without registering again. For example, setting Where.Num_vpv's value
       ''' and then reading Where.Num_vpv again still leaves one condition on the query.
       ''' </summary>
       Public ReadOnly Property Num_vpv() As Talledex.UAU.DAL.WhereParameter 
           Get
               If _Num_vpv_W Is Nothing Then
                   _Num_vpv_W = TearOff.Num_vpv
               End If
               Return _Num_vpv_W
           End Get
       End Property

       Public ReadOnly Property Empresa_vpv() As Talledex.UAU.DAL.WhereParameter 
           Get
               If _Empresa_vpv_W Is Nothing Then
                   _Empresa_vpv_W = TearOff.Empresa_vpv
               End If
               Return _Empresa_vpv_W
           End Get
       End Property

       Public ReadOnly Property Obra_vpv() As Talledex.UAU.DAL.WhereParameter 
           Get
               If _Obra_vpv_W Is Nothing Then
                   _Obra_vpv_W = TearOff.Obra_vpv
               End If
               Return _Obra_vpv_W
           End Get
       End Property

       Public ReadOnly Property NumVenda_vpv() As Talledex.UAU.DAL.WhereParameter 
           Get
               If _NumVenda_vpv_W Is Nothing Then
                   _NumVenda_vpv_W = TearOff.NumVenda_vpv
               End If
               Return _NumVenda_vpv_W
           End Get
       End Property

       Public ReadOnly Property NumProposta_vpv() As Talledex.UAU.DAL.WhereParameter 
           Get
               If _NumProposta_vpv_W Is Nothing Then
                   _NumProposta_vpv_W = TearOff.NumProposta_vpv
               End If
               Return _NumProposta_vpv_W
           End Get
       End Property

       Public ReadOnly Property DataCad_vpv() As Talledex.UAU.DAL.WhereParameter 
           Get
               If _DataCad_vpv_W Is Nothing Then
                   _DataCad_vpv_W = TearOff.DataCad_vpv
               End If
               Return _DataCad_vpv_W
           End Get
       End Property

       Public ReadOnly Property UsrCad_vpv() As Talledex.UAU.DAL.WhereParameter 
           Get
               If _UsrCad_vpv_W Is Nothing Then
                   _UsrCad_vpv_W = TearOff.UsrCad_vpv
               End If
               Return _UsrCad_vpv_W
           End Get
       End Property

       ''' <summary>
       ''' One cache slot per column. A slot that is not Nothing means its parameter is already
       ''' registered on the Query, so these slots must be cleared together with the Query's where
       ''' list.
       ''' </summary>
       Private _Num_vpv_W As Talledex.UAU.DAL.WhereParameter = Nothing
       Private _Empresa_vpv_W As Talledex.UAU.DAL.WhereParameter = Nothing
       Private _Obra_vpv_W As Talledex.UAU.DAL.WhereParameter = Nothing
       Private _NumVenda_vpv_W As Talledex.UAU.DAL.WhereParameter = Nothing
       Private _NumProposta_vpv_W As Talledex.UAU.DAL.WhereParameter = Nothing
       Private _DataCad_vpv_W As Talledex.UAU.DAL.WhereParameter = Nothing
       Private _UsrCad_vpv_W As Talledex.UAU.DAL.WhereParameter = Nothing

       ''' <summary>
       ''' Clears the cached slots and also flushes the where parameters from the Query. Doing only
       ''' one of the two would leave them out of step: either stale conditions stay in the query,
       ''' or cached objects are returned that the query no longer holds.
       ''' </summary>
       Public Sub WhereClauseReset()

           _Num_vpv_W = Nothing
           _Empresa_vpv_W = Nothing
           _Obra_vpv_W = Nothing
           _NumVenda_vpv_W = Nothing
           _NumProposta_vpv_W = Nothing
           _DataCad_vpv_W = Nothing
           _UsrCad_vpv_W = Nothing
               Me._entity.Query.FlushWhereParameters()

       End Sub
   
       Private _entity As Talledex.UAU.DAL.BusinessEntity
   End Class	

   ''' <summary>
   ''' The clause is created once per entity and reused, so its cached parameters persist across
   ''' loads until WhereClauseReset is called.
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
   ''' Mirrors WhereClause for aggregate columns. Each cached property registers an
   ''' AggregateParameter once, and TearOff registers a new one on every read.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class AggregateClause

       Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

       Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property Num_vpv() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_vpv, Parameters.Num_vpv)
				' Unlike the where tear-off, the parameter is added without QuerySource, so
				' aggregate parameters are not tied to a table name in this call.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_vpv() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_vpv, Parameters.Empresa_vpv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_vpv() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_vpv, Parameters.Obra_vpv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVenda_vpv() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumVenda_vpv, Parameters.NumVenda_vpv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProposta_vpv() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumProposta_vpv, Parameters.NumProposta_vpv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_vpv() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_vpv, Parameters.DataCad_vpv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_vpv() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_vpv, Parameters.UsrCad_vpv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
#End Region	

       ''' <summary>
       ''' The first read registers through TearOff and caches the parameter, so repeated reads of
       ''' Aggregate.Num_vpv add only one aggregate for that column.
       ''' </summary>
       Public ReadOnly Property Num_vpv() As Talledex.UAU.DAL.AggregateParameter 
           Get
               If _Num_vpv_W Is Nothing Then
                   _Num_vpv_W = TearOff.Num_vpv
               End If
               Return _Num_vpv_W
           End Get
       End Property

       Public ReadOnly Property Empresa_vpv() As Talledex.UAU.DAL.AggregateParameter 
           Get
               If _Empresa_vpv_W Is Nothing Then
                   _Empresa_vpv_W = TearOff.Empresa_vpv
               End If
               Return _Empresa_vpv_W
           End Get
       End Property

       Public ReadOnly Property Obra_vpv() As Talledex.UAU.DAL.AggregateParameter 
           Get
               If _Obra_vpv_W Is Nothing Then
                   _Obra_vpv_W = TearOff.Obra_vpv
               End If
               Return _Obra_vpv_W
           End Get
       End Property

       Public ReadOnly Property NumVenda_vpv() As Talledex.UAU.DAL.AggregateParameter 
           Get
               If _NumVenda_vpv_W Is Nothing Then
                   _NumVenda_vpv_W = TearOff.NumVenda_vpv
               End If
               Return _NumVenda_vpv_W
           End Get
       End Property

       Public ReadOnly Property NumProposta_vpv() As Talledex.UAU.DAL.AggregateParameter 
           Get
               If _NumProposta_vpv_W Is Nothing Then
                   _NumProposta_vpv_W = TearOff.NumProposta_vpv
               End If
               Return _NumProposta_vpv_W
           End Get
       End Property

       Public ReadOnly Property DataCad_vpv() As Talledex.UAU.DAL.AggregateParameter 
           Get
               If _DataCad_vpv_W Is Nothing Then
                   _DataCad_vpv_W = TearOff.DataCad_vpv
               End If
               Return _DataCad_vpv_W
           End Get
       End Property

       Public ReadOnly Property UsrCad_vpv() As Talledex.UAU.DAL.AggregateParameter 
           Get
               If _UsrCad_vpv_W Is Nothing Then
                   _UsrCad_vpv_W = TearOff.UsrCad_vpv
               End If
               Return _UsrCad_vpv_W
           End Get
       End Property

       Private _Num_vpv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
       Private _Empresa_vpv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
       Private _Obra_vpv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
       Private _NumVenda_vpv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
       Private _NumProposta_vpv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
       Private _DataCad_vpv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
       Private _UsrCad_vpv_W As Talledex.UAU.DAL.AggregateParameter = Nothing

       ''' <summary>
       ''' Resets both the cached slots and the Query's aggregate list, for the same reason as
       ''' WhereClauseReset.
       ''' </summary>
       Public Sub AggregateClauseReset()

       _Num_vpv_W = Nothing
       _Empresa_vpv_W = Nothing
       _Obra_vpv_W = Nothing
       _NumVenda_vpv_W = Nothing
       _NumProposta_vpv_W = Nothing
       _DataCad_vpv_W = Nothing
       _UsrCad_vpv_W = Nothing
           Me._entity.Query.FlushAggregateParameters()

       End Sub
   
       Private _entity As Talledex.UAU.DAL.BusinessEntity
   End Class	

   ''' <summary>
   ''' Created once per entity and reused, so aggregates persist until AggregateClauseReset is
   ''' called.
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
	''' Loads every row of QuerySource with no parameters. The Boolean comes straight from
	''' LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean

           Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
           
	End Function

	''' <summary>
	''' Builds a parameter declaration prefix from the key value, appends a SELECT on QuerySource,
	''' and then adds the primary-key predicate returned by GetWherePrimaryKey before loading with
	''' the same parameter list.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_vpv As Int64) As Boolean

           Dim listParameters As ListDictionary = New ListDictionary()
		Dim WhereSql As String = ""
		
           ' The ListDictionary is keyed by the parameter object and holds the key value. The same
           ' dictionary feeds both CriaDeclaracaoParametros and LoadFromSql.
           listParameters.Add(_VendaPropostaVenda.Parameters.Num_vpv, Num_vpv)
		
		Dim parameter_sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' WhereSql is still empty at this point, so the text ends with "WHERE ". The real
		' predicate is appended two lines later.
		Dim sql As String = parameter_sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereSql
		
           WhereSql = Me.GetWherePrimaryKey()
           sql = sql + WhereSql
           Return MyBase.LoadFromSql(sql, listParameters)

	End Function

       ''' <summary>
       ''' Holds one lazily created instance, so ColumnNamesCOM always returns the same object for a
       ''' given entity.
       ''' </summary>
       Private avo As VendaPropostaVendaColumnNames
       Public Function ColumnNamesCOM() As VendaPropostaVendaColumnNames
           If avo Is Nothing Then
               avo = New VendaPropostaVendaColumnNames
           End If
           Return avo
       End Function

	#Region "VendaPropostaVendaColumnNames"

       ''' <summary>
       ''' COM-visible counterpart of ColumnNames that returns the same column strings through
       ''' instance properties. When a column is renamed, both classes must be changed together.
       ''' </summary>
       <ComClass()> _
       Public Class VendaPropostaVendaColumnNames

		Public ReadOnly Property Num_vpv() as string
			Get
				Return "Num_vpv"
			End Get
		End Property 
	
		Public ReadOnly Property Empresa_vpv() as string
			Get
				Return "Empresa_vpv"
			End Get
		End Property 
	
		Public ReadOnly Property Obra_vpv() as string
			Get
				Return "Obra_vpv"
			End Get
		End Property 
	
		Public ReadOnly Property NumVenda_vpv() as string
			Get
				Return "NumVenda_vpv"
			End Get
		End Property 
	
		Public ReadOnly Property NumProposta_vpv() as string
			Get
				Return "NumProposta_vpv"
			End Get
		End Property 
	
		Public ReadOnly Property DataCad_vpv() as string
			Get
				Return "DataCad_vpv"
			End Get
		End Property 
	
		Public ReadOnly Property UsrCad_vpv() as string
			Get
				Return "UsrCad_vpv"
			End Get
		End Property 
	
	End Class

	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Column names as constants. They are used as field lookup keys, as null-test keys, and as
	''' join-condition keys, so they must match the database column names exactly.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames
		
		Public Const Num_vpv As String = "Num_vpv"
		Public Const Empresa_vpv As String = "Empresa_vpv"
		Public Const Obra_vpv As String = "Obra_vpv"
		Public Const NumVenda_vpv As String = "NumVenda_vpv"
		Public Const NumProposta_vpv As String = "NumProposta_vpv"
		Public Const DataCad_vpv As String = "DataCad_vpv"
		Public Const UsrCad_vpv As String = "UsrCad_vpv"
	End Class
	#End Region	

	#Region "Properties" 
	''' <summary>
	''' Each typed property passes its slot in fields together with its column name to GetField, and
	''' then reads or writes through the matching typed accessor. Int64 here matches the BigInt
	''' declared for this column in Parameters.
	''' </summary>
	Public Overridable Property Num_vpv As Int64
           Get
               Return MyBase.GetLong(MyBase.GetField(fields.Num_vpv, ColumnNames.Num_vpv))
           End Get
           Set(ByVal Value As Int64)
               MyBase.SetLong(MyBase.GetField(fields.Num_vpv, ColumnNames.Num_vpv), Value)
           End Set
       End Property

	''' <summary>
	''' Int16 pairs with SmallInt in Parameters. Changing the column type means changing this
	''' property, its string form, and the parameter together.
	''' </summary>
	Public Overridable Property Empresa_vpv As Int16
           Get
               Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vpv, ColumnNames.Empresa_vpv))
           End Get
           Set(ByVal Value As Int16)
               MyBase.SetShort(MyBase.GetField(fields.Empresa_vpv, ColumnNames.Empresa_vpv), Value)
           End Set
       End Property

	''' <summary>
	''' String column declared as VarChar with size 5 in Parameters. The length is not checked at
	''' this point.
	''' </summary>
	Public Overridable Property Obra_vpv As String
           Get
               Return MyBase.GetString(MyBase.GetField(fields.Obra_vpv, ColumnNames.Obra_vpv))
           End Get
           Set(ByVal Value As String)
               MyBase.SetString(MyBase.GetField(fields.Obra_vpv, ColumnNames.Obra_vpv), Value)
           End Set
       End Property

	Public Overridable Property NumVenda_vpv As Int32
           Get
               Return MyBase.GetInteger(MyBase.GetField(fields.NumVenda_vpv, ColumnNames.NumVenda_vpv))
           End Get
           Set(ByVal Value As Int32)
               MyBase.SetInteger(MyBase.GetField(fields.NumVenda_vpv, ColumnNames.NumVenda_vpv), Value)
           End Set
       End Property

	Public Overridable Property NumProposta_vpv As Int32
           Get
               Return MyBase.GetInteger(MyBase.GetField(fields.NumProposta_vpv, ColumnNames.NumProposta_vpv))
           End Get
           Set(ByVal Value As Int32)
               MyBase.SetInteger(MyBase.GetField(fields.NumProposta_vpv, ColumnNames.NumProposta_vpv), Value)
           End Set
       End Property

	Public Overridable Property DataCad_vpv As DateTime
           Get
               Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vpv, ColumnNames.DataCad_vpv))
           End Get
           Set(ByVal Value As DateTime)
               MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vpv, ColumnNames.DataCad_vpv), Value)
           End Set
       End Property

	Public Overridable Property UsrCad_vpv As String
           Get
               Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vpv, ColumnNames.UsrCad_vpv))
           End Get
           Set(ByVal Value As String)
               MyBase.SetString(MyBase.GetField(fields.UsrCad_vpv, ColumnNames.UsrCad_vpv), Value)
           End Set
       End Property

#End Region  

	#Region "String Properties" 

       ''' <summary>
       ''' String views of the typed properties. A null column reads as String.Empty, an empty
       ''' string written back sets the column to null, and any other text is converted by the
       ''' matching SetXAsString helper and stored through the typed property.
       ''' </summary>
       Public Overridable Property s_Num_vpv As String
           Get
               If Me.IsColumnNull(ColumnNames.Num_vpv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_vpv, ColumnNames.Num_vpv))
               End If
           End Get
           Set(ByVal Value As String)
               ' Because VB string equality treats Nothing as equal to String.Empty, assigning
               ' Nothing also nulls the column. For example, s_Num_vpv = "" nulls it, while
               ' s_Num_vpv = "42" stores the converted value.
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.Num_vpv)
               Else
                   Me.Num_vpv = MyBase.SetLongAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Empresa_vpv As String
           Get
               If Me.IsColumnNull(ColumnNames.Empresa_vpv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vpv, ColumnNames.Empresa_vpv))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.Empresa_vpv)
               Else
                   Me.Empresa_vpv = MyBase.SetShortAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Obra_vpv As String
           Get
               If Me.IsColumnNull(ColumnNames.Obra_vpv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vpv, ColumnNames.Obra_vpv))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.Obra_vpv)
               Else
                   Me.Obra_vpv = MyBase.SetStringAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_NumVenda_vpv As String
           Get
               If Me.IsColumnNull(ColumnNames.NumVenda_vpv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVenda_vpv, ColumnNames.NumVenda_vpv))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.NumVenda_vpv)
               Else
                   Me.NumVenda_vpv = MyBase.SetIntegerAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_NumProposta_vpv As String
           Get
               If Me.IsColumnNull(ColumnNames.NumProposta_vpv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProposta_vpv, ColumnNames.NumProposta_vpv))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.NumProposta_vpv)
               Else
                   Me.NumProposta_vpv = MyBase.SetIntegerAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_DataCad_vpv As String
           Get
               If Me.IsColumnNull(ColumnNames.DataCad_vpv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vpv, ColumnNames.DataCad_vpv))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.DataCad_vpv)
               Else
                   Me.DataCad_vpv = MyBase.SetDateTimeAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_UsrCad_vpv As String
           Get
               If Me.IsColumnNull(ColumnNames.UsrCad_vpv) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vpv, ColumnNames.UsrCad_vpv))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull(ColumnNames.UsrCad_vpv)
               Else
                   Me.UsrCad_vpv = MyBase.SetStringAsString(Value)
               End If
           End Set
       End Property


#End Region  	

	''' <summary>
	''' Forwards directly to the base AddNew. The overload below, which takes an info object, adds
	''' validation and find-or-add behaviour on top of it.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access instead of caching a result. Names
	''' carry the "@" prefix, which the insert and join code strip to recover column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters
		
		Public Shared ReadOnly Property Num_vpv As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_vpv", SqlDbType.BigInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Empresa_vpv As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_vpv", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_vpv As UAUADODB.Parameter
			Get
				' Size is given only for the VarChar columns: 5 here and 8 for UsrCad_vpv. The
				' fixed-width types pass 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_vpv", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVenda_vpv As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVenda_vpv", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumProposta_vpv As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProposta_vpv", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_vpv As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_vpv", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_vpv As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_vpv", SqlDbType.VarChar, 8)
			End Get
		End Property			
	
	End Class
	#End Region	

	''' <summary>
	''' Builds a positional INSERT that leaves out the identity column Num_vpv and then reads back
	''' SCOPE_IDENTITY into the Num_vpv parameter, switched to an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim sbColumnName As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim sbColumnValue As System.Text.StringBuilder = New System.Text.StringBuilder()

           cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
	
		' Every parameter except Num_vpv adds one column and one "?". With the six other columns,
		' this gives "[Empresa_vpv],...,[UsrCad_vpv]," and "?,?,?,?,?,?,". ToString(0, Length - 1)
		' later removes the trailing comma from each.
		For Each p As UAUADODB.Parameter In cmd.Parameters
               If p.Name <> _VendaPropostaVenda.Parameters.Num_vpv.Name Then
		        sbColumnName.Append("[" + p.Name.Replace("@", "") + "],")
		        sbColumnValue.Append("?,")
               End If
		Next


           Dim parPrimaryKey As UAUADODB.Parameter = New UAUADODB.Parameter()
           ' The key parameter is looked up by name in the command's own collection, so the output
           ' direction is set on the instance that the command actually sends.
           parPrimaryKey = cmd.Parameters(_VendaPropostaVenda.Parameters.Num_vpv.Name)
           parPrimaryKey.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

           ' With QuerySource at its constructor value, this yields INSERT INTO
           ' [VendaPropostaVenda] (six columns) VALUES (?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY().
           ' The ? markers are filled by position, so the final one binds to Num_vpv only because
           ' CreateParameters appends it last.
           cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                                               New Object() {Me.QuerySource, sbColumnName.ToString(0, sbColumnName.Length - 1), sbColumnValue.ToString(0, sbColumnValue.Length - 1), "?"})

		Return cmd
	
	End Function


	''' <summary>
	''' Uses the same parameter list as insert and leaves the SQL text to GetSQLUpdate, which
	''' receives the parameters in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

           cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
	
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	
	End Function	

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim sbWhere As System.Text.StringBuilder = new System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

           cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the key parameter is appended, so the declaration prefix and the GetWherePrimaryKey
		' predicate refer to Num_vpv alone.
		cmd.Parameters.Append(_VendaPropostaVenda.Parameters.Num_vpv)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd

	End Function	

	''' <summary>
	''' The order here is the binding order for the positional "?" markers in the insert. Moving
	''' Num_vpv away from the end would bind the identity output to a data column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_VendaPropostaVenda.Parameters.Empresa_vpv)
		cmd.Parameters.Append(_VendaPropostaVenda.Parameters.Obra_vpv)
		cmd.Parameters.Append(_VendaPropostaVenda.Parameters.NumVenda_vpv)
		cmd.Parameters.Append(_VendaPropostaVenda.Parameters.NumProposta_vpv)
		cmd.Parameters.Append(_VendaPropostaVenda.Parameters.DataCad_vpv)
		cmd.Parameters.Append(_VendaPropostaVenda.Parameters.UsrCad_vpv)
	cmd.Parameters.Append(_VendaPropostaVenda.Parameters.Num_vpv)
	
	End Sub	


	''' <summary>
	''' Num_vpv is both the only primary-key field and the identity field. This matches the column
	''' skipped by the insert and the parameter used by the delete and by LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"Num_vpv"}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		Return "Num_vpv"
	End Function

           Public Sub Item(ByVal Index As Integer)
               ' Any index at or past RowCount moves through every row, leaving the cursor on
               ' the last row. For example, with 3 rows, Index 5 makes 2 MoveNext calls.
               If Index >= MyBase.RowCount Then
                   MyBase.Rewind()
                   For i As Integer = 0 To MyBase.RowCount - 2
                       MyBase.MoveNext()
                   Next
               ElseIf Index <= 0 Then
                   MyBase.Rewind()
               Else
                   ' Rewind and then Index MoveNext calls select the row at that zero-based
                   ' position. For example, Index 2 moves twice and lands on the third row.
                   MyBase.Rewind()
                   For i As Integer = 0 To (Index - 1) Step 1
                       MyBase.MoveNext()
                   Next
               End If
           End Sub

       ''' <summary>
       ''' The proxy is created and handed to Query.SetJoins on first access only, so every later
       ''' join built through it is already attached to the query.
       ''' </summary>
       Public ReadOnly Property Joins() As JoinsProxy
           Get
               If _joins Is Nothing Then
                   _joins = New JoinsProxy()
                   MyBase.Query.SetJoins(_joins)
               End If
               Return _joins
           End Get
       End Property

       Private _joins As JoinsProxy = Nothing

       ''' <summary>
       ''' Wraps one JoinParameter. Conditions are stored in its JoinConditions dictionary and keyed
       ''' by column name, so a key that is already present returns the existing condition instead
       ''' of adding a new one.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
           Public Class JoinClause

           Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
               Me._joinparameter = JParameter
           End Sub

           Public ReadOnly Property TearOff As TearOffJoinParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = New TearOffJoinParameter(Me._joinparameter)
                   End If

                   Return _tearOff
               End Get
           End Property

           Private _tearOff As TearOffJoinParameter

           ''' <summary>
           ''' Adds a column of the joined table to the result set through the wrapped
           ''' JoinParameter.
           ''' </summary>
           Public Sub AddResultColumn(ByVal ColumnName As String)
               Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
           End Sub

           Public Sub ClearResultColumn()
               Me._joinparameter.ClearResultColumnFromJoinedTable()
           End Sub


           ''' <summary>
           ''' Clears the stored conditions and the cached per-column slots together, so that a
           ''' cached property never returns a condition that has been removed from the dictionary.
           ''' </summary>
           Protected Sub ClearJoinConditions()
               Me._joinparameter.JoinConditions.Clear()
               Me._Num_vpv_J = Nothing
               Me._Empresa_vpv_J = Nothing
               Me._Obra_vpv_J = Nothing
               Me._NumVenda_vpv_J = Nothing
               Me._NumProposta_vpv_J = Nothing
               Me._DataCad_vpv_J = Nothing
               Me._UsrCad_vpv_J = Nothing
           End Sub

           Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
               Dim JoinCdt As Talledex.UAU.DAL.JoinCondition
               Dim KeyStr As String
               If FromJoinClause Is Nothing Then
                   KeyStr = ColumnParameter.Name.Replace("@", "")
               Else
                   KeyStr = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
               End If
               ' A bare key such as "Obra_vpv" is the same key the per-column tear-off uses, so
               ' AddJoinCondition(Nothing, Parameters.Obra_vpv) and the Obra_vpv property both
               ' resolve to one entry.
               If Me._joinparameter.JoinConditions.ContainsKey(KeyStr) Then
                   JoinCdt = Me._joinparameter.JoinConditions(KeyStr)
               Else
                   JoinCdt = New Talledex.UAU.DAL.JoinCondition(KeyStr, ColumnParameter, Nothing, Operand)
                   Me._joinparameter.AddJoinCondition(JoinCdt)
               End If
               Return JoinCdt
           End Function

           ''' <summary>
           ''' Caches the condition the tear-off finds or creates. The tear-off itself never
           ''' duplicates an entry, because it checks the dictionary first.
           ''' </summary>
           Public ReadOnly Property Num_vpv() As Talledex.UAU.DAL.JoinCondition
               Get
                   If _Num_vpv_J Is Nothing Then
                       _Num_vpv_J = TearOff.Num_vpv
                   End If
                   Return _Num_vpv_J
               End Get
           End Property

           Public ReadOnly Property Empresa_vpv() As Talledex.UAU.DAL.JoinCondition
               Get
                   If _Empresa_vpv_J Is Nothing Then
                       _Empresa_vpv_J = TearOff.Empresa_vpv
                   End If
                   Return _Empresa_vpv_J
               End Get
           End Property

           Public ReadOnly Property Obra_vpv() As Talledex.UAU.DAL.JoinCondition
               Get
                   If _Obra_vpv_J Is Nothing Then
                       _Obra_vpv_J = TearOff.Obra_vpv
                   End If
                   Return _Obra_vpv_J
               End Get
           End Property

           Public ReadOnly Property NumVenda_vpv() As Talledex.UAU.DAL.JoinCondition
               Get
                   If _NumVenda_vpv_J Is Nothing Then
                       _NumVenda_vpv_J = TearOff.NumVenda_vpv
                   End If
                   Return _NumVenda_vpv_J
               End Get
           End Property

           Public ReadOnly Property NumProposta_vpv() As Talledex.UAU.DAL.JoinCondition
               Get
                   If _NumProposta_vpv_J Is Nothing Then
                       _NumProposta_vpv_J = TearOff.NumProposta_vpv
                   End If
                   Return _NumProposta_vpv_J
               End Get
           End Property

           Public ReadOnly Property DataCad_vpv() As Talledex.UAU.DAL.JoinCondition
               Get
                   If _DataCad_vpv_J Is Nothing Then
                       _DataCad_vpv_J = TearOff.DataCad_vpv
                   End If
                   Return _DataCad_vpv_J
               End Get
           End Property

           Public ReadOnly Property UsrCad_vpv() As Talledex.UAU.DAL.JoinCondition
               Get
                   If _UsrCad_vpv_J Is Nothing Then
                       _UsrCad_vpv_J = TearOff.UsrCad_vpv
                   End If
                   Return _UsrCad_vpv_J
               End Get
           End Property

           Private _Num_vpv_J As Talledex.UAU.DAL.JoinCondition = Nothing
           Private _Empresa_vpv_J As Talledex.UAU.DAL.JoinCondition = Nothing
           Private _Obra_vpv_J As Talledex.UAU.DAL.JoinCondition = Nothing
           Private _NumVenda_vpv_J As Talledex.UAU.DAL.JoinCondition = Nothing
           Private _NumProposta_vpv_J As Talledex.UAU.DAL.JoinCondition = Nothing
           Private _DataCad_vpv_J As Talledex.UAU.DAL.JoinCondition = Nothing
           Private _UsrCad_vpv_J As Talledex.UAU.DAL.JoinCondition = Nothing

           Private _joinparameter As Talledex.UAU.DAL.JoinParameter

#Region "JoinParameter TearOff's"
           ''' <summary>
           ''' Find-or-create helper over JoinConditions. Each property looks up its ColumnNames key
           ''' and, if the key is absent, adds an Equal condition tagged with the VendaPropostaVenda
           ''' table name.
           ''' </summary>
           <System.Runtime.InteropServices.ComVisible(False)> _
               Public Class TearOffJoinParameter


               Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                   MyClass._clause = clause
               End Sub

               Public ReadOnly Property Num_vpv() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim joincondition As Talledex.UAU.DAL.JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.Num_vpv) Then
                           joincondition = _clause.JoinConditions(ColumnNames.Num_vpv)
                       Else
                           ' Built with an empty string, the Equal operand, False and Nothing as
                           ' the remaining arguments, with the table name last. Only the key and
                           ' parameter differ between the column properties.
                           joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_vpv, _VendaPropostaVenda.Parameters.Num_vpv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaPropostaVenda")
                           _clause.AddJoinCondition(joincondition)
                       End If
                       Return joincondition
                   End Get
               End Property

               Public ReadOnly Property Empresa_vpv() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim joincondition As Talledex.UAU.DAL.JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vpv) Then
                           joincondition = _clause.JoinConditions(ColumnNames.Empresa_vpv)
                       Else
                           joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_vpv, _VendaPropostaVenda.Parameters.Empresa_vpv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaPropostaVenda")
                           _clause.AddJoinCondition(joincondition)
                       End If
                       Return joincondition
                   End Get
               End Property

               Public ReadOnly Property Obra_vpv() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim joincondition As Talledex.UAU.DAL.JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_vpv) Then
                           joincondition = _clause.JoinConditions(ColumnNames.Obra_vpv)
                       Else
                           joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Obra_vpv, _VendaPropostaVenda.Parameters.Obra_vpv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaPropostaVenda")
                           _clause.AddJoinCondition(joincondition)
                       End If
                       Return joincondition
                   End Get
               End Property

               Public ReadOnly Property NumVenda_vpv() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim joincondition As Talledex.UAU.DAL.JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.NumVenda_vpv) Then
                           joincondition = _clause.JoinConditions(ColumnNames.NumVenda_vpv)
                       Else
                           joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumVenda_vpv, _VendaPropostaVenda.Parameters.NumVenda_vpv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaPropostaVenda")
                           _clause.AddJoinCondition(joincondition)
                       End If
                       Return joincondition
                   End Get
               End Property

               Public ReadOnly Property NumProposta_vpv() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim joincondition As Talledex.UAU.DAL.JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.NumProposta_vpv) Then
                           joincondition = _clause.JoinConditions(ColumnNames.NumProposta_vpv)
                       Else
                           joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumProposta_vpv, _VendaPropostaVenda.Parameters.NumProposta_vpv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaPropostaVenda")
                           _clause.AddJoinCondition(joincondition)
                       End If
                       Return joincondition
                   End Get
               End Property

               Public ReadOnly Property DataCad_vpv() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim joincondition As Talledex.UAU.DAL.JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_vpv) Then
                           joincondition = _clause.JoinConditions(ColumnNames.DataCad_vpv)
                       Else
                           joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_vpv, _VendaPropostaVenda.Parameters.DataCad_vpv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaPropostaVenda")
                           _clause.AddJoinCondition(joincondition)
                       End If
                       Return joincondition
                   End Get
               End Property

               Public ReadOnly Property UsrCad_vpv() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim joincondition As Talledex.UAU.DAL.JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_vpv) Then
                           joincondition = _clause.JoinConditions(ColumnNames.UsrCad_vpv)
                       Else
                           joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_vpv, _VendaPropostaVenda.Parameters.UsrCad_vpv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VendaPropostaVenda")
                           _clause.AddJoinCondition(joincondition)
                       End If
                       Return joincondition
                   End Get
               End Property

               Private _clause As Talledex.UAU.DAL.JoinParameter
           End Class
#End Region	

       End Class

       ''' <summary>
       ''' Alias-indexed view over the joins list kept by the base class. Lookups return Nothing
       ''' when the alias is unknown.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class JoinsProxy
           Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

           Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
               Get
                   If (MyBase.Contains(JoinedAlias)) Then
                       ' A new JoinClause is built on each lookup, so its cached slots start empty
                       ' every time. The conditions themselves live in the shared JoinParameter
                       ' and are found again through their keys.
                       Return New JoinClause(MyBase.Item(JoinedAlias))
                   Else
                       Return Nothing
                   End If
               End Get
           End Property

       End Class

       ''' <summary>
       ''' Validation entry point used by AddNew, Insert and Alter. The bare Throw rethrows the
       ''' original exception with its stack trace unchanged.
       ''' </summary>
       Private Sub ValidaDados(ByVal objVendaPropostaVendaInfo As VendaPropostaVendaInfo)
           Try
               ValidaDadosNotNull(objVendaPropostaVendaInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Private Sub ValidaDELETE(ByVal Num_vpv As Int64)
       End Sub

       ''' <summary>
       ''' Collects the name of each required field that is unset, each followed by a comma, and
       ''' throws once if any were found. Obra_vpv and UsrCad_vpv fail only when they are Nothing,
       ''' so empty strings pass.
       ''' </summary>
       Private Sub ValidaDadosNotNull(ByVal objVendaPropostaVendaInfo As VendaPropostaVendaInfo)
           Dim strMsg As String = ""
           Try
               If objVendaPropostaVendaInfo.Obra_vpv Is Nothing Then strMsg &= "Obra_vpv,"
               ' DataCad_vpv counts as missing when it equals the value CDate produces from the
               ' midnight literal, which is the reference the code uses for an unset date.
               If objVendaPropostaVendaInfo.DataCad_vpv = CDate("#12:00:00 AM#") Then strMsg &= "DataCad_vpv,"
               If objVendaPropostaVendaInfo.UsrCad_vpv Is Nothing Then strMsg &= "UsrCad_vpv,"

               If strMsg <> "" Then
                   ' For example, with Obra_vpv and UsrCad_vpv both Nothing, the second argument
                   ' is "Obra_vpv,UsrCad_vpv,", including the trailing comma.
                   Throw New ExceptionValoresInvalidos("", strMsg)
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Find-or-add into the locally loaded rows. When rows exist and one has the same key, that
       ''' row is overwritten in place; otherwise a new row is added. The fields are then copied
       ''' from the info object.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objVendaPropostaVendaInfo As VendaPropostaVendaInfo)
           Try
               ValidaDados(objVendaPropostaVendaInfo)

               ' With no rows loaded, the key search is skipped and a row is always added.
               If RowCount <> 0 Then
                   Me.FindByPrimaryKey(objVendaPropostaVendaInfo)
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If
               Else
                   MyBase.AddNew()
               End If

               ' Num_vpv is not copied because it is the identity column. A new row gets its key
               ' from the database on insert.
               Me.Empresa_vpv = objVendaPropostaVendaInfo.Empresa_vpv
               Me.Obra_vpv = objVendaPropostaVendaInfo.Obra_vpv
               Me.NumVenda_vpv = objVendaPropostaVendaInfo.NumVenda_vpv
               Me.NumProposta_vpv = objVendaPropostaVendaInfo.NumProposta_vpv
               Me.DataCad_vpv = objVendaPropostaVendaInfo.DataCad_vpv
               Me.UsrCad_vpv = objVendaPropostaVendaInfo.UsrCad_vpv
               Exit Sub

           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Validates the info object, passes it to the base Insert, and returns the info's Num_vpv
       ''' read after that call.
       ''' </summary>
       Public Function Insert(ByVal objVendaPropostaVendaInfo As VendaPropostaVendaInfo) As Int32
           Try
               ValidaDados(objVendaPropostaVendaInfo)

               MyBase.Insert(objVendaPropostaVendaInfo)
               ' CInt raises OverflowException when the Int64 key is larger than Int32.MaxValue.
               Return CInt(objVendaPropostaVendaInfo.Num_vpv)
           Catch ex As Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Same validation as Insert, after which the update is left to the base Alter.
       ''' </summary>
       Public Sub Alter(ByVal objVendaPropostaVendaInfo As VendaPropostaVendaInfo)
           Try
               ValidaDados(objVendaPropostaVendaInfo)

               MyBase.Alter(objVendaPropostaVendaInfo)

           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Wraps the key in an info object that has only Num_vpv set and delegates to the overload
       ''' below, which needs nothing else.
       ''' </summary>
       Public Sub Delete(ByVal Num_vpv As Int64)
           Try
               ValidaDELETE(Num_vpv)

               Dim objVendaPropostaVendaInfo As New VendaPropostaVendaInfo
               objVendaPropostaVendaInfo.Num_vpv = Num_vpv
               Me.Delete(objVendaPropostaVendaInfo)

           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Deletes through the base class first and then removes the same row from the loaded
       ''' recordset, so the local data matches the database without a reload.
       ''' </summary>
       Public Sub Delete(ByVal objVendaPropostaVendaInfo As VendaPropostaVendaInfo)
           Dim dao As New VendaPropostaVenda
           Try
               ValidaDELETE(objVendaPropostaVendaInfo.Num_vpv)

               MyBase.Delete(objVendaPropostaVendaInfo)
               If Me.RowCount <> 0 Then
                   ' The position and filter are saved before FindByPrimaryKey moves the cursor,
                   ' and restored afterwards whether or not a row was found.
                   Me.ArmazenarPosicaoEFiltro()

                   Dim objVendaPropostaVenda As New VendaPropostaVendaInfo
                   objVendaPropostaVenda.Num_vpv = objVendaPropostaVendaInfo.Num_vpv
                   Me.FindByPrimaryKey(objVendaPropostaVenda)
                   If Not Me.DefaultView.EOF Then

                       ' Removes only the current row and accepts that change, so the local
                       ' deletion is not reported again as a pending change.
                       Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                       Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                   End If
                   Me.RestaurarPosicaoFiltro()
               End If
               Exit Sub

           Catch ex As Exception
               Throw
           End Try
       End Sub


       Public Function GetInfoData() As VendaPropostaVendaInfo

           Dim objVendaPropostaVendaInfo As New VendaPropostaVendaInfo

           ' Fields are copied only when there is a current row, that is, when the view is at
           ' neither BOF nor EOF. Otherwise, a blank info object is returned.
           If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
               ' Unlike AddNew, Num_vpv is copied here, so the returned object carries the key
               ' needed for Alter or Delete.
               objVendaPropostaVendaInfo.Num_vpv = Me.Num_vpv
               objVendaPropostaVendaInfo.Empresa_vpv = Me.Empresa_vpv
               objVendaPropostaVendaInfo.Obra_vpv = Me.Obra_vpv
               objVendaPropostaVendaInfo.NumVenda_vpv = Me.NumVenda_vpv
               objVendaPropostaVendaInfo.NumProposta_vpv = Me.NumProposta_vpv
               objVendaPropostaVendaInfo.DataCad_vpv = Me.DataCad_vpv
               objVendaPropostaVendaInfo.UsrCad_vpv = Me.UsrCad_vpv
           End If

           Return objVendaPropostaVendaInfo

       End Function	


       ''' <summary>
       ''' One holder per entity whose slots are passed to GetField by every typed and string
       ''' property.
       ''' </summary>
       Private fields As MyFields = New MyFields()
	
	''' <summary>
	''' One UAUADODB.Field slot per column, matching the seven columns in ColumnNames.
	''' </summary>
	Private Class MyFields
		Public Property Num_vpv() As UAUADODB.Field
		Public Property Empresa_vpv() As UAUADODB.Field
		Public Property Obra_vpv() As UAUADODB.Field
		Public Property NumVenda_vpv() As UAUADODB.Field
		Public Property NumProposta_vpv() As UAUADODB.Field
		Public Property DataCad_vpv() As UAUADODB.Field
		Public Property UsrCad_vpv() As UAUADODB.Field
	End Class
End Class
