' Maps the Pedidos table onto a recordset-backed entity built on SqlClientEntity. It offers typed
' and string accessors for the table's eleven columns, loaders, and the insert, update and delete
' commands the base class runs. Every SQL statement takes its table name from QuerySource, which
' the constructor sets to "Pedidos", and takes its parameter objects from the nested Parameters
' class, whose names minus "@" double as column names. The Where, Aggregate and Joins properties
' lazily create helper objects that register conditions on the shared MyBase.Query when a column
' property is first read, so reading such a property is itself the act of adding a condition. The
' PedidosInfo methods validate an info object, then either write it into a row of this entity or
' hand it to the base Insert, Alter and Delete.
Imports System
Imports System.Data
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Encapsulates the 'Pedidos' table
''' </summary>
Public MustInherit Class _Pedidos
	Inherits SqlClientEntity

	''' <summary>
	''' One UAUADODB.Field slot per column. Each typed property hands its slot to MyBase.GetField
	''' together with the column name, so a slot and its name must stay paired when a column is
	''' added or renamed.
	''' </summary>
	Private fields As New MyFields()

#Region "UAUADODB_X Object Initialization"

       ''' <summary>
       ''' QuerySource must be set before any load or command is built. LoadAll, LoadByPrimaryKey,
       ''' the command builders and every where parameter read it for the table name.
       ''' </summary>
       Public Sub New() 
		Me.QuerySource = "Pedidos"
	End Sub

	''' <summary>
	''' Only forwards to the base. The PedidosInfo overload further down is where column values are
	''' filled in.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads every row of the table with a plain text command. Nothing is passed as the parameter
	''' list because the statement has no placeholders, and the Boolean comes straight from
	''' LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public overridable Function LoadByPrimaryKey(ByVal cod_ped As Integer, ByVal Empresa_ped As Short, ByVal Obra_ped As String) As Boolean

		' Parameters are added in the order Empresa_ped, Obra_ped, Cod_ped. The declaration text
		' built from them is the first part of the statement.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		parametros.Add(_Pedidos.Parameters.Empresa_ped, Empresa_ped)
		parametros.Add(_Pedidos.Parameters.Obra_ped, Obra_ped)
		parametros.Add(_Pedidos.Parameters.Cod_ped, cod_ped)
		
		Dim sql As String
		sql = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point wherePrimaryKey is still empty, so the statement ends in "WHERE ". The key
		' condition from GetWherePrimaryKey is joined on in the LoadFromSql call below, which
		' makes the final text declarations, SELECT, WHERE and key condition, in that order.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = GetWherePrimaryKey()
		
		
		Return MyBase.LoadFromSql(sql & wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

       ''' <summary>
       ''' Exposes, as instance properties for COM callers of ColumnNamesCOM, the same strings the
       ''' ColumnNames constants hold. Each property returns the matching constant unchanged.
       ''' </summary>
       <ComClass()>
       Public Class PedidosColumnNames

           Public Readonly Property Empresa_ped() As String
               Get
                   Return ColumnNames.Empresa_ped

               End Get
           End Property

           Public Readonly Property Obra_ped() As String
               Get
                   Return ColumnNames.Obra_ped

               End Get
           End Property

           Public Readonly Property Cod_ped() As String
               Get
                   Return ColumnNames.Cod_ped

               End Get
           End Property

           Public Readonly Property DtPedido_ped() As String
               Get
                   Return ColumnNames.DtPedido_ped

               End Get
           End Property

           Public Readonly Property Quem_ped() As String
               Get
                   Return ColumnNames.Quem_ped

               End Get
           End Property

           Public Readonly Property Tipo_ped() As String
               Get
                   Return ColumnNames.Tipo_ped

               End Get
           End Property

           Public Readonly Property ObsPedido_ped() As String
               Get
                   Return ColumnNames.ObsPedido_ped

               End Get
           End Property

           Public Readonly Property Anexos_ped() As String
               Get
                   Return ColumnNames.Anexos_ped

               End Get
           End Property

           Public Readonly Property CasaDecQtde_Ped() As String
               Get
                   Return ColumnNames.CasaDecQtde_Ped

               End Get
           End Property

           Public Readonly Property CasaDecPreco_Ped() As String
               Get
                   Return ColumnNames.CasaDecPreco_Ped

               End Get
           End Property

           Public Readonly Property Origem_ped() As String
               Get
                   Return ColumnNames.Origem_ped

               End Get
           End Property

       End Class

       ''' <summary>
       ''' A Static local in an instance method lives per instance in VB. Each entity therefore
       ''' builds one PedidosColumnNames on its first call and returns that same object on every
       ''' later call.
       ''' </summary>
       Public Function ColumnNamesCOM() As PedidosColumnNames
           Static myPedidosColumnNames As PedidosColumnNames
           If (myPedidosColumnNames is Nothing) Then
               myPedidosColumnNames = New PedidosColumnNames()
           End If

           Return myPedidosColumnNames
       End Function

       ''' <summary>
       ''' Hidden from COM. These constants are the column names used by the typed and string
       ''' properties, the where, aggregate and join helpers, and GetPrimaryKeyFields, so a rename
       ''' here reaches all of them.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)>
       Public Class ColumnNames

           Public Const Empresa_ped As String = "Empresa_ped"
           Public Const Obra_ped As String = "Obra_ped"
           Public Const Cod_ped As String = "Cod_ped"
           Public Const DtPedido_ped As String = "DtPedido_ped"
           Public Const Quem_ped As String = "Quem_ped"
           Public Const Tipo_ped As String = "Tipo_ped"
           Public Const ObsPedido_ped As String = "ObsPedido_ped"
           Public Const Anexos_ped As String = "Anexos_ped"
           Public Const CasaDecQtde_Ped As String = "CasaDecQtde_Ped"
           Public Const CasaDecPreco_Ped As String = "CasaDecPreco_Ped"
           Public Const Origem_ped As String = "Origem_ped"

       End Class
#End Region

#Region "Where Clause"
       Private class MyFields
           Public Property Empresa_ped As UAUADODB.Field

           Public Property Obra_ped As UAUADODB.Field

           Public Property Cod_ped As UAUADODB.Field

           Public Property DtPedido_ped As UAUADODB.Field

           Public Property Quem_ped As UAUADODB.Field

           Public Property Tipo_ped As UAUADODB.Field

           Public Property ObsPedido_ped As UAUADODB.Field

           Public Property Anexos_ped As UAUADODB.Field

           Public Property CasaDecQtde_Ped As UAUADODB.Field

           Public Property CasaDecPreco_Ped As UAUADODB.Field

           Public Property Origem_ped As UAUADODB.Field

       End Class

       ''' <summary>
       ''' Per-column filter builder reached through the Where property. The first read of a column
       ''' property asks TearOff for a new WhereParameter, which is registered on the entity's Query
       ''' at that moment. The result is cached, so later reads return the same object instead of
       ''' registering another one.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)>
       Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Every read of one of these properties builds a new equality WhereParameter and adds it
		''' to the entity's Query, with no caching. It is the caching properties of WhereClause that
		''' keep repeated reads of one column from adding it twice.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Empresa_ped() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ped, Parameters.Empresa_ped, WhereParameter.Operand.Equal)
					' The parameter is registered under the entity's QuerySource, so the condition
					' is tied to the Pedidos table in the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ped() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ped, Parameters.Obra_ped, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_ped() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_ped, Parameters.Cod_ped, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtPedido_ped() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtPedido_ped, Parameters.DtPedido_ped, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_ped() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_ped, Parameters.Quem_ped, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_ped() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ped, Parameters.Tipo_ped, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsPedido_ped() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsPedido_ped, Parameters.ObsPedido_ped, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_ped() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ped, Parameters.Anexos_ped, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CasaDecQtde_Ped() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CasaDecQtde_Ped, Parameters.CasaDecQtde_Ped, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CasaDecPreco_Ped() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CasaDecPreco_Ped, Parameters.CasaDecPreco_Ped, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_ped() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_ped, Parameters.Origem_ped, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Empresa_ped() As WhereParameter 
			Get
				' Example: reading Where.Empresa_ped twice adds one WhereParameter to the query
				' and returns it both times. After WhereClauseReset, a third read adds a fresh
				' one.
				If _Empresa_ped_W Is Nothing Then
					_Empresa_ped_W = TearOff.Empresa_ped
				End If
				Return _Empresa_ped_W
			End Get
		End Property

		Public ReadOnly Property Obra_ped() As WhereParameter 
			Get
				If _Obra_ped_W Is Nothing Then
					_Obra_ped_W = TearOff.Obra_ped
				End If
				Return _Obra_ped_W
			End Get
		End Property

		Public ReadOnly Property Cod_ped() As WhereParameter 
			Get
				If _Cod_ped_W Is Nothing Then
					_Cod_ped_W = TearOff.Cod_ped
				End If
				Return _Cod_ped_W
			End Get
		End Property

		Public ReadOnly Property DtPedido_ped() As WhereParameter 
			Get
				If _DtPedido_ped_W Is Nothing Then
					_DtPedido_ped_W = TearOff.DtPedido_ped
				End If
				Return _DtPedido_ped_W
			End Get
		End Property

		Public ReadOnly Property Quem_ped() As WhereParameter 
			Get
				If _Quem_ped_W Is Nothing Then
					_Quem_ped_W = TearOff.Quem_ped
				End If
				Return _Quem_ped_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ped() As WhereParameter 
			Get
				If _Tipo_ped_W Is Nothing Then
					_Tipo_ped_W = TearOff.Tipo_ped
				End If
				Return _Tipo_ped_W
			End Get
		End Property

		Public ReadOnly Property ObsPedido_ped() As WhereParameter 
			Get
				If _ObsPedido_ped_W Is Nothing Then
					_ObsPedido_ped_W = TearOff.ObsPedido_ped
				End If
				Return _ObsPedido_ped_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ped() As WhereParameter 
			Get
				If _Anexos_ped_W Is Nothing Then
					_Anexos_ped_W = TearOff.Anexos_ped
				End If
				Return _Anexos_ped_W
			End Get
		End Property

		Public ReadOnly Property CasaDecQtde_Ped() As WhereParameter 
			Get
				If _CasaDecQtde_Ped_W Is Nothing Then
					_CasaDecQtde_Ped_W = TearOff.CasaDecQtde_Ped
				End If
				Return _CasaDecQtde_Ped_W
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_Ped() As WhereParameter 
			Get
				If _CasaDecPreco_Ped_W Is Nothing Then
					_CasaDecPreco_Ped_W = TearOff.CasaDecPreco_Ped
				End If
				Return _CasaDecPreco_Ped_W
			End Get
		End Property

		Public ReadOnly Property Origem_ped() As WhereParameter 
			Get
				If _Origem_ped_W Is Nothing Then
					_Origem_ped_W = TearOff.Origem_ped
				End If
				Return _Origem_ped_W
			End Get
		End Property


		Private _Empresa_ped_W As WhereParameter = Nothing
		Private _Obra_ped_W As WhereParameter = Nothing
		Private _Cod_ped_W As WhereParameter = Nothing
		Private _DtPedido_ped_W As WhereParameter = Nothing
		Private _Quem_ped_W As WhereParameter = Nothing
		Private _Tipo_ped_W As WhereParameter = Nothing
		Private _ObsPedido_ped_W As WhereParameter = Nothing
		Private _Anexos_ped_W As WhereParameter = Nothing
		Private _CasaDecQtde_Ped_W As WhereParameter = Nothing
		Private _CasaDecPreco_Ped_W As WhereParameter = Nothing
		Private _Origem_ped_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the query's where parameters together. Clearing only the
		''' caches would let the next read add a second parameter for a column the query still
		''' holds. Flushing only the query would leave the caches pointing at parameters no longer
		''' in it.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_ped_W = Nothing
		_Obra_ped_W = Nothing
		_Cod_ped_W = Nothing
		_DtPedido_ped_W = Nothing
		_Quem_ped_W = Nothing
		_Tipo_ped_W = Nothing
		_ObsPedido_ped_W = Nothing
		_Anexos_ped_W = Nothing
		_CasaDecQtde_Ped_W = Nothing
		_CasaDecPreco_Ped_W = Nothing
		_Origem_ped_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query the tear-off reaches through _clause._entity; set once by the
		''' constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	''' <summary>
	''' Created on the first use of TearOff and then shared by all column properties of this clause.
	''' </summary>
	Private _tearOff As TearOffWhereParameter

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				return _tearOff
			End Get
		End Property
	End Class

	''' <summary>
	''' One WhereClause per entity, created on the first read of Where. Its caches therefore persist
	''' across calls until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
#End Region	


#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate columns. The first read of a column property registers an
	''' AggregateParameter on the entity's Query through TearOff and caches it, so repeated reads
	''' return the same parameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
			
		Public ReadOnly Property Empresa_ped() As AggregateParameter 
			Get
				If _Empresa_ped_W Is Nothing Then
					' Example: Aggregate.Empresa_ped read three times registers one
					' AggregateParameter. Only after AggregateClauseReset does the next read
					' register another.
					_Empresa_ped_W = TearOff.Empresa_ped
				End If
				Return _Empresa_ped_W
			End Get
		End Property

		Public ReadOnly Property Obra_ped() As AggregateParameter 
			Get
				If _Obra_ped_W Is Nothing Then
					_Obra_ped_W = TearOff.Obra_ped
				End If
				Return _Obra_ped_W
			End Get
		End Property

		Public ReadOnly Property Cod_ped() As AggregateParameter 
			Get
				If _Cod_ped_W Is Nothing Then
					_Cod_ped_W = TearOff.Cod_ped
				End If
				Return _Cod_ped_W
			End Get
		End Property

		Public ReadOnly Property DtPedido_ped() As AggregateParameter 
			Get
				If _DtPedido_ped_W Is Nothing Then
					_DtPedido_ped_W = TearOff.DtPedido_ped
				End If
				Return _DtPedido_ped_W
			End Get
		End Property

		Public ReadOnly Property Quem_ped() As AggregateParameter 
			Get
				If _Quem_ped_W Is Nothing Then
					_Quem_ped_W = TearOff.Quem_ped
				End If
				Return _Quem_ped_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ped() As AggregateParameter 
			Get
				If _Tipo_ped_W Is Nothing Then
					_Tipo_ped_W = TearOff.Tipo_ped
				End If
				Return _Tipo_ped_W
			End Get
		End Property

		Public ReadOnly Property ObsPedido_ped() As AggregateParameter 
			Get
				If _ObsPedido_ped_W Is Nothing Then
					_ObsPedido_ped_W = TearOff.ObsPedido_ped
				End If
				Return _ObsPedido_ped_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ped() As AggregateParameter 
			Get
				If _Anexos_ped_W Is Nothing Then
					_Anexos_ped_W = TearOff.Anexos_ped
				End If
				Return _Anexos_ped_W
			End Get
		End Property

		Public ReadOnly Property CasaDecQtde_Ped() As AggregateParameter 
			Get
				If _CasaDecQtde_Ped_W Is Nothing Then
					_CasaDecQtde_Ped_W = TearOff.CasaDecQtde_Ped
				End If
				Return _CasaDecQtde_Ped_W
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_Ped() As AggregateParameter 
			Get
				If _CasaDecPreco_Ped_W Is Nothing Then
					_CasaDecPreco_Ped_W = TearOff.CasaDecPreco_Ped
				End If
				Return _CasaDecPreco_Ped_W
			End Get
		End Property

		Public ReadOnly Property Origem_ped() As AggregateParameter 
			Get
				If _Origem_ped_W Is Nothing Then
					_Origem_ped_W = TearOff.Origem_ped
				End If
				Return _Origem_ped_W
			End Get
		End Property


		Private _Empresa_ped_W As AggregateParameter = Nothing
		Private _Obra_ped_W As AggregateParameter = Nothing
		Private _Cod_ped_W As AggregateParameter = Nothing
		Private _DtPedido_ped_W As AggregateParameter = Nothing
		Private _Quem_ped_W As AggregateParameter = Nothing
		Private _Tipo_ped_W As AggregateParameter = Nothing
		Private _ObsPedido_ped_W As AggregateParameter = Nothing
		Private _Anexos_ped_W As AggregateParameter = Nothing
		Private _CasaDecQtde_Ped_W As AggregateParameter = Nothing
		Private _CasaDecPreco_Ped_W As AggregateParameter = Nothing
		Private _Origem_ped_W As AggregateParameter = Nothing


		''' <summary>
		''' Follows the same pairing rule as WhereClauseReset: the caches and the query's aggregate
		''' list are cleared together, so neither keeps a parameter the other has dropped.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_ped_W = Nothing
		_Obra_ped_W = Nothing
		_Cod_ped_W = Nothing
		_DtPedido_ped_W = Nothing
		_Quem_ped_W = Nothing
		_Tipo_ped_W = Nothing
		_ObsPedido_ped_W = Nothing
		_Anexos_ped_W = Nothing
		_CasaDecQtde_Ped_W = Nothing
		_CasaDecPreco_Ped_W = Nothing
		_Origem_ped_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				return _tearOff
			End Get
		End Property
	
		''' <summary>
		''' Each property read creates a new AggregateParameter for the column and adds it to the
		''' query. Unlike the where tear-off, no table name is passed with it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

	
			Public ReadOnly Property Empresa_ped() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ped, Parameters.Empresa_ped)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ped() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ped, Parameters.Obra_ped)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_ped() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_ped, Parameters.Cod_ped)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtPedido_ped() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtPedido_ped, Parameters.DtPedido_ped)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_ped() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_ped, Parameters.Quem_ped)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_ped() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ped, Parameters.Tipo_ped)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsPedido_ped() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsPedido_ped, Parameters.ObsPedido_ped)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_ped() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ped, Parameters.Anexos_ped)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CasaDecQtde_Ped() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasaDecQtde_Ped, Parameters.CasaDecQtde_Ped)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CasaDecPreco_Ped() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasaDecPreco_Ped, Parameters.CasaDecPreco_Ped)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_ped() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_ped, Parameters.Origem_ped)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
	End Class

	''' <summary>
	''' Created on the first read of Aggregate and kept for the life of the entity, along with its
	''' caches.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

#End Region	

	''' <summary>
	''' Builds a positional INSERT from the parameter list that CreateParameters appends. Each
	''' parameter name without "@" becomes a bracketed column with a matching "?" placeholder, so
	''' column order and placeholder order agree by construction. Example: after the first two
	''' parameters the builders hold "[Empresa_ped],[Obra_ped]," and "?,?,".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim sqlInsert As New Text.StringBuilder
           Dim sql As New Text.StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		Dim p As UAUADODB.Parameter

		For Each p In cmd.Parameters
			sqlInsert.Append("[")
			' Replace strips every "@". For the column list to be right, a parameter name must
			' therefore be exactly the column name with "@" in front.
			sqlInsert.Append(p.Name.Replace("@", ""))
			sqlInsert.Append("],")
			sql.Append("?,")

		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. This needs at least
		' one parameter, which CreateParameters always supplies. The result reads INSERT INTO
		' [Pedidos] ([Empresa_ped],...,[Origem_ped]) VALUES (?,...,?), with eleven entries on each
		' side.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlInsert.ToString(0, sqlInsert.Length - 1), sql.ToString(0, sql.Length - 1))
		Return cmd

		End Function

	''' <summary>
	''' Uses the same eleven parameters as the insert and leaves the statement text to the base
	''' GetSQLUpdate. GetSQLUpdate receives the collection after CreateParameters has filled it, so
	''' it sees the parameters in that method's append order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Appends only the three key parameters, in the order Empresa_ped, Obra_ped, Cod_ped, which is
	''' the same order LoadByPrimaryKey uses. The declaration text built from them comes first in
	''' the command.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_Pedidos.Parameters.Empresa_ped)
		cmd.Parameters.Append(_Pedidos.Parameters.Obra_ped)
		cmd.Parameters.Append(_Pedidos.Parameters.Cod_ped)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' += appends to the declaration text set on the line before. The command ends as
		' declarations, then DELETE FROM [Pedidos] WHERE, then the key condition.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' Appends all eleven column parameters in table order. GetInsertCommand derives both its
	''' column list and its placeholders from this order, and GetUpdateCommand passes the same
	''' collection on. A new column therefore needs an Append here as well as a Parameters property.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_Pedidos.Parameters.Empresa_ped)
		cmd.Parameters.Append(_Pedidos.Parameters.Obra_ped)
		cmd.Parameters.Append(_Pedidos.Parameters.Cod_ped)
		cmd.Parameters.Append(_Pedidos.Parameters.DtPedido_ped)
		cmd.Parameters.Append(_Pedidos.Parameters.Quem_ped)
		cmd.Parameters.Append(_Pedidos.Parameters.Tipo_ped)
		cmd.Parameters.Append(_Pedidos.Parameters.ObsPedido_ped)
		cmd.Parameters.Append(_Pedidos.Parameters.Anexos_ped)
		cmd.Parameters.Append(_Pedidos.Parameters.CasaDecQtde_Ped)
		cmd.Parameters.Append(_Pedidos.Parameters.CasaDecPreco_Ped)
		cmd.Parameters.Append(_Pedidos.Parameters.Origem_ped)
	End Sub

Protected Overrides function GetPrimaryKeyFields() As String()
       
       ' The key column names are listed in the order Cod_ped, Empresa_ped, Obra_ped.
       Return New String() {ColumnNames.Cod_ped, ColumnNames.Empresa_ped, ColumnNames.Obra_ped}
End Function


''' <summary>
''' Positions the cursor on zero-based row Index and always starts from Rewind. Values out of range
''' are clamped to the first or the last row.
''' </summary>
Public Sub Item(ByVal Index As Integer)
	Dim i As Integer
	Dim Count As Integer
	' An index at or past RowCount walks RowCount - 1 steps from the start and leaves the
	' cursor on the last row. Example: with RowCount 3 and Index 5, MoveNext runs 2 times.
	If Index >= MyBase.RowCount Then
		MyBase.Rewind()
		' With RowCount 0, any non-negative Index takes this branch. Count is then -2, so the loop
		' body never runs.
		Count = MyBase.RowCount - 2
		For i = 0 To Count
			MyBase.MoveNext()
		Next
	ElseIf Index <= 0 Then
		' Index 0, or any negative index, leaves the cursor on the first row.
		MyBase.Rewind()
	Else
		MyBase.Rewind()
		' The loop's last value is Index - 1, so MoveNext runs Index times. Example: Index 2 moves
		' from the first row to the third, which is zero-based row 2.
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End If
End Sub

#Region "Parameters"
	
       ''' <summary>
       ''' Holds one parameter factory per column. Each property calls CriaADODBAParameter on every
       ''' read and stores nothing here. Size is 0 for the fixed-width types and the declared length
       ''' for VarChar and NText.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)>
       Public class Parameters
       Public Shared ReadOnly Property Empresa_ped() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ped", System.Data.SqlDbType.SmallInt, 0)
           End Get
       End Property

       Public Shared ReadOnly Property Obra_ped() As UAUADODB.Parameter
           Get
               ' Obra_ped is declared VarChar with size 5; Quem_ped below uses size 8.
               Return UAUADODBUtil.CriaADODBAParameter("@Obra_ped", System.Data.SqlDbType.VarChar, 5)
           End Get
       End Property

       Public Shared ReadOnly Property Cod_ped() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Cod_ped", System.Data.SqlDbType.Int, 0)
           End Get
       End Property

       Public Shared ReadOnly Property DtPedido_ped() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@DtPedido_ped", System.Data.SqlDbType.DateTime, 0)
           End Get
       End Property

       Public Shared ReadOnly Property Quem_ped() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Quem_ped", System.Data.SqlDbType.VarChar, 8)
           End Get
       End Property

       Public Shared ReadOnly Property Tipo_ped() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ped", System.Data.SqlDbType.TinyInt, 0)
           End Get
       End Property

       Public Shared ReadOnly Property ObsPedido_ped() As UAUADODB.Parameter
           Get
               ' 1073741823 is 2^30 - 1, the largest length an NText value can have in SQL Server.
               Return UAUADODBUtil.CriaADODBAParameter("@ObsPedido_ped", System.Data.SqlDbType.NText, 1073741823)
           End Get
       End Property

       Public Shared ReadOnly Property Anexos_ped() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ped", System.Data.SqlDbType.TinyInt, 0)
           End Get
       End Property

       Public Shared ReadOnly Property CasaDecQtde_Ped() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@CasaDecQtde_Ped", System.Data.SqlDbType.TinyInt, 0)
           End Get
       End Property

       Public Shared ReadOnly Property CasaDecPreco_Ped() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@CasaDecPreco_Ped", System.Data.SqlDbType.TinyInt, 0)
           End Get
       End Property

       Public Shared ReadOnly Property Origem_ped() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Origem_ped", System.Data.SqlDbType.TinyInt, 0)
           End Get
       End Property

       end class
#End Region	


#Region "Properties" 
       ''' <summary>
       ''' These are typed accessors over the current row. GetField resolves the column's Field from
       ''' its slot in fields and its name, and the base Get/Set helper for the type converts the
       ''' value. The .NET types follow the SQL types in Parameters: SmallInt maps to Short, Int to
       ''' Integer, TinyInt to Byte and DateTime to DateTime.
       ''' </summary>
       Public Overridable Property Empresa_ped() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ped, ColumnNames.Empresa_ped))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ped, ColumnNames.Empresa_ped), Value)
		End Set
	End Property

	Public Overridable Property Obra_ped() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_ped, ColumnNames.Obra_ped))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_ped, ColumnNames.Obra_ped), Value)
		End Set
	End Property

	Public Overridable Property Cod_ped() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Cod_ped, ColumnNames.Cod_ped))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Cod_ped, ColumnNames.Cod_ped), Value)
		End Set
	End Property

	Public Overridable Property DtPedido_ped() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtPedido_ped, ColumnNames.DtPedido_ped))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DtPedido_ped, ColumnNames.DtPedido_ped), Value)
		End Set
	End Property

	Public Overridable Property Quem_ped() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Quem_ped, ColumnNames.Quem_ped))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Quem_ped, ColumnNames.Quem_ped), Value)
		End Set
	End Property

	''' <summary>
	''' Tipo_ped and the other TinyInt columns are read and written as Byte, so only values 0 to 255
	''' fit the typed setter.
	''' </summary>
	Public Overridable Property Tipo_ped() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_ped, ColumnNames.Tipo_ped))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_ped, ColumnNames.Tipo_ped), Value)
		End Set
	End Property

	Public Overridable Property ObsPedido_ped() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ObsPedido_ped, ColumnNames.ObsPedido_ped))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ObsPedido_ped, ColumnNames.ObsPedido_ped), Value)
		End Set
	End Property

	Public Overridable Property Anexos_ped() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_ped, ColumnNames.Anexos_ped))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_ped, ColumnNames.Anexos_ped), Value)
		End Set
	End Property

	Public Overridable Property CasaDecQtde_Ped() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CasaDecQtde_Ped, ColumnNames.CasaDecQtde_Ped))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.CasaDecQtde_Ped, ColumnNames.CasaDecQtde_Ped), Value)
		End Set
	End Property

	Public Overridable Property CasaDecPreco_Ped() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CasaDecPreco_Ped, ColumnNames.CasaDecPreco_Ped))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.CasaDecPreco_Ped, ColumnNames.CasaDecPreco_Ped), Value)
		End Set
	End Property

	Public Overridable Property Origem_ped() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Origem_ped, ColumnNames.Origem_ped))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Origem_ped, ColumnNames.Origem_ped), Value)
		End Set
	End Property


#End Region  

#Region "String Properties" 
	''' <summary>
	''' The s_ properties map an empty string to a database null in both directions. Reading a null
	''' column returns String.Empty, and assigning String.Empty calls SetColumnNull instead of
	''' parsing.
	''' </summary>
	Public Overridable Property s_Empresa_ped() As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_ped) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ped, ColumnNames.Empresa_ped))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_ped)
			Else
				' Example: s_Empresa_ped = "3" is parsed by SetShortAsString, and the result then
				' goes through the typed Empresa_ped setter, the same path a direct typed
				' assignment takes.
				Me.Empresa_ped = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns this means a zero-length value cannot be stored through the s_ property.
	''' Assigning "" to s_Obra_ped always makes the column null instead.
	''' </summary>
	Public Overridable Property s_Obra_ped() As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_ped) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_ped, ColumnNames.Obra_ped))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_ped)
			Else
				Me.Obra_ped = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cod_ped() As String
		Get
			If Me.IsColumnNull(ColumnNames.Cod_ped) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Cod_ped, ColumnNames.Cod_ped))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Cod_ped)
			Else
				Me.Cod_ped = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtPedido_ped() As String
		Get
			If Me.IsColumnNull(ColumnNames.DtPedido_ped) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtPedido_ped, ColumnNames.DtPedido_ped))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DtPedido_ped)
			Else
				' The text is converted by SetDateTimeAsString before it reaches the typed
				' DtPedido_ped setter. Any text that converter rejects fails here, before the row
				' changes.
				Me.DtPedido_ped = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Quem_ped() As String
		Get
			If Me.IsColumnNull(ColumnNames.Quem_ped) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Quem_ped, ColumnNames.Quem_ped))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Quem_ped)
			Else
				Me.Quem_ped = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_ped() As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_ped) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_ped, ColumnNames.Tipo_ped))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Tipo_ped)
			Else
				Me.Tipo_ped = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObsPedido_ped() As String
		Get
			If Me.IsColumnNull(ColumnNames.ObsPedido_ped) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObsPedido_ped, ColumnNames.ObsPedido_ped))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ObsPedido_ped)
			Else
				Me.ObsPedido_ped = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_ped() As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_ped) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_ped, ColumnNames.Anexos_ped))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_ped)
			Else
				Me.Anexos_ped = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CasaDecQtde_Ped() As String
		Get
			If Me.IsColumnNull(ColumnNames.CasaDecQtde_Ped) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.CasaDecQtde_Ped, ColumnNames.CasaDecQtde_Ped))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CasaDecQtde_Ped)
			Else
				Me.CasaDecQtde_Ped = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CasaDecPreco_Ped() As String
		Get
			If Me.IsColumnNull(ColumnNames.CasaDecPreco_Ped) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.CasaDecPreco_Ped, ColumnNames.CasaDecPreco_Ped))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CasaDecPreco_Ped)
			Else
				Me.CasaDecPreco_Ped = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Origem_ped() As String
		Get
			If Me.IsColumnNull(ColumnNames.Origem_ped) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Origem_ped, ColumnNames.Origem_ped))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Origem_ped)
			Else
				Me.Origem_ped = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property


#End Region  

#Region "Where Clause"
   
       ''' <summary>
       ''' Wraps one JoinParameter from the query's join list and is reached through Joins(alias).
       ''' Each column property returns a JoinCondition for its column, either the one already
       ''' stored under the column name in JoinConditions or a new one that is created and added.
       ''' The result is then cached in this wrapper's _J fields.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)>
       Public Class JoinClause

#Region "TearOff's"
		''' <summary>
		''' Works on the JoinParameter directly rather than on the wrapper, and looks up
		''' JoinConditions by the bare column name before creating anything. Repeated reads for one
		''' column therefore return the stored condition, even across different JoinClause wrappers
		''' of the same join.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		        Public ReadOnly Property Empresa_ped() As JoinCondition
			        Get
				        Dim where As JoinCondition
                           If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ped) then
                               where = Me._clause.JoinConditions(ColumnNames.Empresa_ped)
                           Else
			                ' The fixed text "Pedidos" is passed here, not the entity's
			                ' QuerySource.
			                where = New JoinCondition(ColumnNames.Empresa_ped, Parameters.Empresa_ped, "", WhereParameter.Operand.Equal, False, Nothing, "Pedidos") 
				            Me._clause.AddJoinCondition(where)
                           End If
				        Return where
			        End Get
		        End Property

		        Public ReadOnly Property Obra_ped() As JoinCondition
			        Get
				        Dim where As JoinCondition
                           If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_ped) then
                               where = Me._clause.JoinConditions(ColumnNames.Obra_ped)
                           Else
			                where = New JoinCondition(ColumnNames.Obra_ped, Parameters.Obra_ped, "", WhereParameter.Operand.Equal, False, Nothing, "Pedidos") 
				            Me._clause.AddJoinCondition(where)
                           End If
				        Return where
			        End Get
		        End Property

		        Public ReadOnly Property Cod_ped() As JoinCondition
			        Get
				        Dim where As JoinCondition
                           If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_ped) then
                               where = Me._clause.JoinConditions(ColumnNames.Cod_ped)
                           Else
			                where = New JoinCondition(ColumnNames.Cod_ped, Parameters.Cod_ped, "", WhereParameter.Operand.Equal, False, Nothing, "Pedidos") 
				            Me._clause.AddJoinCondition(where)
                           End If
				        Return where
			        End Get
		        End Property

		        Public ReadOnly Property DtPedido_ped() As JoinCondition
			        Get
				        Dim where As JoinCondition
                           If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtPedido_ped) then
                               where = Me._clause.JoinConditions(ColumnNames.DtPedido_ped)
                           Else
			                where = New JoinCondition(ColumnNames.DtPedido_ped, Parameters.DtPedido_ped, "", WhereParameter.Operand.Equal, False, Nothing, "Pedidos") 
				            Me._clause.AddJoinCondition(where)
                           End If
				        Return where
			        End Get
		        End Property

		        Public ReadOnly Property Quem_ped() As JoinCondition
			        Get
				        Dim where As JoinCondition
                           If Me._clause.JoinConditions.ContainsKey(ColumnNames.Quem_ped) then
                               where = Me._clause.JoinConditions(ColumnNames.Quem_ped)
                           Else
			                where = New JoinCondition(ColumnNames.Quem_ped, Parameters.Quem_ped, "", WhereParameter.Operand.Equal, False, Nothing, "Pedidos") 
				            Me._clause.AddJoinCondition(where)
                           End If
				        Return where
			        End Get
		        End Property

		        Public ReadOnly Property Tipo_ped() As JoinCondition
			        Get
				        Dim where As JoinCondition
                           If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_ped) then
                               where = Me._clause.JoinConditions(ColumnNames.Tipo_ped)
                           Else
			                where = New JoinCondition(ColumnNames.Tipo_ped, Parameters.Tipo_ped, "", WhereParameter.Operand.Equal, False, Nothing, "Pedidos") 
				            Me._clause.AddJoinCondition(where)
                           End If
				        Return where
			        End Get
		        End Property

		        Public ReadOnly Property ObsPedido_ped() As JoinCondition
			        Get
				        Dim where As JoinCondition
                           If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObsPedido_ped) then
                               where = Me._clause.JoinConditions(ColumnNames.ObsPedido_ped)
                           Else
			                where = New JoinCondition(ColumnNames.ObsPedido_ped, Parameters.ObsPedido_ped, "", WhereParameter.Operand.Equal, False, Nothing, "Pedidos") 
				            Me._clause.AddJoinCondition(where)
                           End If
				        Return where
			        End Get
		        End Property

		        Public ReadOnly Property Anexos_ped() As JoinCondition
			        Get
				        Dim where As JoinCondition
                           If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_ped) then
                               where = Me._clause.JoinConditions(ColumnNames.Anexos_ped)
                           Else
			                where = New JoinCondition(ColumnNames.Anexos_ped, Parameters.Anexos_ped, "", WhereParameter.Operand.Equal, False, Nothing, "Pedidos") 
				            Me._clause.AddJoinCondition(where)
                           End If
				        Return where
			        End Get
		        End Property

		        Public ReadOnly Property CasaDecQtde_Ped() As JoinCondition
			        Get
				        Dim where As JoinCondition
                           If Me._clause.JoinConditions.ContainsKey(ColumnNames.CasaDecQtde_Ped) then
                               where = Me._clause.JoinConditions(ColumnNames.CasaDecQtde_Ped)
                           Else
			                where = New JoinCondition(ColumnNames.CasaDecQtde_Ped, Parameters.CasaDecQtde_Ped, "", WhereParameter.Operand.Equal, False, Nothing, "Pedidos") 
				            Me._clause.AddJoinCondition(where)
                           End If
				        Return where
			        End Get
		        End Property

		        Public ReadOnly Property CasaDecPreco_Ped() As JoinCondition
			        Get
				        Dim where As JoinCondition
                           If Me._clause.JoinConditions.ContainsKey(ColumnNames.CasaDecPreco_Ped) then
                               where = Me._clause.JoinConditions(ColumnNames.CasaDecPreco_Ped)
                           Else
			                where = New JoinCondition(ColumnNames.CasaDecPreco_Ped, Parameters.CasaDecPreco_Ped, "", WhereParameter.Operand.Equal, False, Nothing, "Pedidos") 
				            Me._clause.AddJoinCondition(where)
                           End If
				        Return where
			        End Get
		        End Property

		        Public ReadOnly Property Origem_ped() As JoinCondition
			        Get
				        Dim where As JoinCondition
                           If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_ped) then
                               where = Me._clause.JoinConditions(ColumnNames.Origem_ped)
                           Else
			                where = New JoinCondition(ColumnNames.Origem_ped, Parameters.Origem_ped, "", WhereParameter.Operand.Equal, False, Nothing, "Pedidos") 
				            Me._clause.AddJoinCondition(where)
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

           Public Sub AddResultColumn(ByVal ColumnName As String)
               Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
           End Sub

           Public Sub ClearResultColumn()
               Me._joinparameter.ClearResultColumnFromJoinedTable()
           End Sub

           ''' <summary>
           ''' Clears the stored conditions and sets the _J caches of this wrapper back to
           ''' Nothing.
           ''' </summary>
           Protected Sub ClearJoinConditions()
               ' The dictionary is emptied first, so later tear-off lookups by column name find
               ' nothing and create fresh conditions. The caches are cleared with it so none of
               ' them keeps returning a condition that has been removed.
               Me._joinparameter.JoinConditions.Clear()
               Me._Empresa_ped_J = Nothing
               Me._Obra_ped_J = Nothing
               Me._Cod_ped_J = Nothing
               Me._DtPedido_ped_J = Nothing
               Me._Quem_ped_J = Nothing
               Me._Tipo_ped_J = Nothing
               Me._ObsPedido_ped_J = Nothing
               Me._Anexos_ped_J = Nothing
               Me._CasaDecQtde_Ped_J = Nothing
               Me._CasaDecPreco_Ped_J = Nothing
               Me._Origem_ped_J = Nothing

           End Sub

           Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
               Dim parameterName As String
               Dim joinCondition As JoinCondition

               'If From Clause is not null so add Alias from its table to the left side of condition
               If FromJoinClause is Nothing Then
                   parameterName = ColumnParameter.Name.Replace("@", "")
               Else
                   parameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"    
               End If

               ' When the key already exists, the stored condition is returned as it is. The
               ' Operand argument is then not applied.
               If (Me._joinparameter.JoinConditions.ContainsKey(parameterName)) Then
			    joinCondition = Me._joinparameter.JoinConditions(parameterName)
		    Else
		        joinCondition = new JoinCondition(parameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
   		        Me._joinparameter.AddJoinCondition(joinCondition)
		    End If

               Return joinCondition
	    End Function
		
		''' <summary>
		''' The _J cache lives only in this wrapper. JoinsProxy builds a new JoinClause on each
		''' indexer read, so a later Joins(alias).Empresa_ped starts uncached and finds the stored
		''' condition through the tear-off's dictionary lookup.
		''' </summary>
		Public ReadOnly Property Empresa_ped() As JoinCondition
			Get
				If _Empresa_ped_J Is Nothing Then
					_Empresa_ped_J = TearOff.Empresa_ped
				End If
				Return _Empresa_ped_J
			End Get
		End Property

		Public ReadOnly Property Obra_ped() As JoinCondition
			Get
				If _Obra_ped_J Is Nothing Then
					_Obra_ped_J = TearOff.Obra_ped
				End If
				Return _Obra_ped_J
			End Get
		End Property

		Public ReadOnly Property Cod_ped() As JoinCondition
			Get
				If _Cod_ped_J Is Nothing Then
					_Cod_ped_J = TearOff.Cod_ped
				End If
				Return _Cod_ped_J
			End Get
		End Property

		Public ReadOnly Property DtPedido_ped() As JoinCondition
			Get
				If _DtPedido_ped_J Is Nothing Then
					_DtPedido_ped_J = TearOff.DtPedido_ped
				End If
				Return _DtPedido_ped_J
			End Get
		End Property

		Public ReadOnly Property Quem_ped() As JoinCondition
			Get
				If _Quem_ped_J Is Nothing Then
					_Quem_ped_J = TearOff.Quem_ped
				End If
				Return _Quem_ped_J
			End Get
		End Property

		Public ReadOnly Property Tipo_ped() As JoinCondition
			Get
				If _Tipo_ped_J Is Nothing Then
					_Tipo_ped_J = TearOff.Tipo_ped
				End If
				Return _Tipo_ped_J
			End Get
		End Property

		Public ReadOnly Property ObsPedido_ped() As JoinCondition
			Get
				If _ObsPedido_ped_J Is Nothing Then
					_ObsPedido_ped_J = TearOff.ObsPedido_ped
				End If
				Return _ObsPedido_ped_J
			End Get
		End Property

		Public ReadOnly Property Anexos_ped() As JoinCondition
			Get
				If _Anexos_ped_J Is Nothing Then
					_Anexos_ped_J = TearOff.Anexos_ped
				End If
				Return _Anexos_ped_J
			End Get
		End Property

		Public ReadOnly Property CasaDecQtde_Ped() As JoinCondition
			Get
				If _CasaDecQtde_Ped_J Is Nothing Then
					_CasaDecQtde_Ped_J = TearOff.CasaDecQtde_Ped
				End If
				Return _CasaDecQtde_Ped_J
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_Ped() As JoinCondition
			Get
				If _CasaDecPreco_Ped_J Is Nothing Then
					_CasaDecPreco_Ped_J = TearOff.CasaDecPreco_Ped
				End If
				Return _CasaDecPreco_Ped_J
			End Get
		End Property

		Public ReadOnly Property Origem_ped() As JoinCondition
			Get
				If _Origem_ped_J Is Nothing Then
					_Origem_ped_J = TearOff.Origem_ped
				End If
				Return _Origem_ped_J
			End Get
		End Property

	    Private _Empresa_ped_J As JoinCondition = Nothing
	    Private _Obra_ped_J As JoinCondition = Nothing
	    Private _Cod_ped_J As JoinCondition = Nothing
	    Private _DtPedido_ped_J As JoinCondition = Nothing
	    Private _Quem_ped_J As JoinCondition = Nothing
	    Private _Tipo_ped_J As JoinCondition = Nothing
	    Private _ObsPedido_ped_J As JoinCondition = Nothing
	    Private _Anexos_ped_J As JoinCondition = Nothing
	    Private _CasaDecQtde_Ped_J As JoinCondition = Nothing
	    Private _CasaDecPreco_Ped_J As JoinCondition = Nothing
	    Private _Origem_ped_J as JoinCondition = Nothing
   
		Private  _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Built from the JoinParameter, not from Me, so it reads and writes the same
		''' JoinConditions that AddJoinCondition and ClearJoinConditions use.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

       End Class
	''' <summary>
	''' Join list handed to the query. The default indexer wraps the stored JoinParameter for an
	''' alias in a new JoinClause on every read. It returns Nothing for an alias the list does not
	''' contain, so callers must check before reading column properties.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins is Nothing Then
				_joins = new JoinsProxy()
				' The proxy is registered with the query at the moment it is created, so the query
				' and this property share one list from then on.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
#End Region	

#Region "Metodos de InfoHelp"

       ''' <summary>
       ''' Runs the not-null checks and lets any exception reach the caller unchanged. The bare
       ''' Throw keeps the original stack trace.
       ''' </summary>
       Private Sub ValidaDados(ByVal objPedidosInfo As PedidosInfo)
           Try
               ValidaDadosNotNull(objPedidosInfo)

           Catch ex As Exception
		    Throw 
	    End Try
       End Sub


       Private Sub ValidaDelete(ByVal cod_ped As Integer, ByVal Empresa_ped As Short, ByVal Obra_ped As String) 

       End Sub


       ''' <summary>
       ''' Collects the name of each failing column into one comma-terminated list, then throws a
       ''' single ExceptionValoresInvalidos carrying it. Example: with only Obra_ped Nothing the
       ''' list is "Obra_ped,"; when both checks fail it is "Obra_ped,DtPedido_ped,". Nothing is
       ''' thrown when the list stays empty.
       ''' </summary>
       Private Sub ValidaDadosNotNull(ByVal objPedidosInfo As PedidosInfo)
           Dim ColunasInvalidas As String = ""
           Try

           If objPedidosInfo.Obra_ped Is Nothing Then
               ColunasInvalidas &= "Obra_ped,"
           End If
           If objPedidosInfo.DtPedido_ped = "#12:00:00 AM#" Then
               ColunasInvalidas &= "DtPedido_ped,"
           End If
           If ColunasInvalidas <> "" Then
               Throw New ExceptionValoresInvalidos("", ColunasInvalidas)
           End If

           Catch ex As Exception
		    Throw 
	    End Try
           End Sub


       ''' <summary>
       ''' Writes the info object into a row of this entity. With no rows loaded, a new row is
       ''' added. Otherwise FindByPrimaryKey positions on the row with the info's key, and a new row
       ''' is added only when none is found, so an existing row with that key is overwritten in
       ''' place.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objPedidosInfo As PedidosInfo)
	    Try

               ValidaDados(objPedidosInfo)

               If Me.RowCount = 0 Then
                   MyBase.AddNew()
               Else
                   MyBase.FindByPrimaryKey(objPedidosInfo)

                   ' EOF after the search means no loaded row has the info's key.
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If
               End If

               Me.Empresa_ped = objPedidosInfo.Empresa_ped
			Me.Obra_ped = objPedidosInfo.Obra_ped
			Me.Cod_ped = objPedidosInfo.Cod_ped
			Me.DtPedido_ped = objPedidosInfo.DtPedido_ped
               ' Quem_ped, ObsPedido_ped and Anexos_ped are the only columns whose null state is
               ' carried over from the info object. Every other column is copied by value through
               ' its typed setter.
               If objPedidosInfo.IsColumnNull(objPedidosInfo.ColumnNames().Quem_ped) Then
                   Me.SetColumnNull(objPedidosInfo.ColumnNames().Quem_ped)
               Else
			    Me.Quem_ped = objPedidosInfo.Quem_ped
               End If
			Me.Tipo_ped = objPedidosInfo.Tipo_ped
               If objPedidosInfo.IsColumnNull(objPedidosInfo.ColumnNames().ObsPedido_ped) Then
                   Me.SetColumnNull(objPedidosInfo.ColumnNames().ObsPedido_ped)
               Else
			    Me.ObsPedido_ped = objPedidosInfo.ObsPedido_ped
               End If
               If objPedidosInfo.IsColumnNull(objPedidosInfo.ColumnNames().Anexos_ped) Then
                   Me.SetColumnNull(objPedidosInfo.ColumnNames().Anexos_ped)
               Else
			    Me.Anexos_ped = objPedidosInfo.Anexos_ped
               End If
			Me.CasaDecQtde_Ped = objPedidosInfo.CasaDecQtde_Ped
			Me.CasaDecPreco_Ped = objPedidosInfo.CasaDecPreco_Ped
			Me.Origem_ped = objPedidosInfo.Origem_ped

	    Catch ex As Exception
		    Throw 
	    End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an info object with failing columns never reaches the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objPedidosInfo As PedidosInfo)
	    Try

               ValidaDados(objPedidosInfo)

               MyBase.Insert(objPedidosInfo)

	    Catch ex As Exception
		    Throw 
	    End Try
    End Sub

    ''' <summary>
    ''' As with Insert, ValidaDados must pass before the base Alter is called.
    ''' </summary>
    Public Sub Alter(ByVal objPedidosInfo As PedidosInfo)
	    Try

               ValidaDados(objPedidosInfo)

          MyBase.Alter(objPedidosInfo)

	    Catch ex As Exception
		    Throw 
	    End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the three key values and delegates to the info overload.
    ''' ValidaDados is not run on this path, so the non-key members may stay unset.
    ''' </summary>
    Public Sub Delete(ByVal cod_ped As Integer, ByVal Empresa_ped As Short, ByVal Obra_ped As String)
	    Try

               ValidaDelete(cod_ped, Empresa_ped, Obra_ped)

               Dim obj As New PedidosInfo

               obj.Empresa_ped = Empresa_ped
			obj.Obra_ped = Obra_ped
			obj.Cod_ped = cod_ped

          
           Delete(obj)

                     Catch ex As Exception
		    Throw 
	    End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base with the info object. Then, if rows are loaded here, it also
    ''' removes the same key from the local set. Position and filter are stored, the row is found by
    ''' key, deleted from DefaultView and accepted, and position and filter are restored.
    ''' </summary>
    Public Sub Delete(ByVal objPedidosInfo As PedidosInfo)
           Dim objPedidos As new Pedidos

	    Try

               ValidaDelete(objPedidosInfo.Cod_ped, objPedidosInfo.Empresa_ped, objPedidosInfo.Obra_ped)

               MyBase.Delete(objPedidosInfo)
               If Me.RowCount <> 0 Then
                   MyBase.ArmazenarPosicaoEFiltro()
                   ' The search uses a fresh info object carrying only the key fields, so the
                   ' caller's non-key values are not passed to FindByPrimaryKey.
                   Dim objPedidosInfoChave As New PedidosInfo
                   objPedidosInfoChave.Empresa_ped = objPedidosInfo.Empresa_ped
                   objPedidosInfoChave.Obra_ped = objPedidosInfo.Obra_ped
                   objPedidosInfoChave.Cod_ped = objPedidosInfo.Cod_ped

                   MyBase.FindByPrimaryKey(objPedidosInfoChave)

                   If Not Me.DefaultView.EOF Then
                       Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                       ' Both calls use adAffectCurrent, so only the row FindByPrimaryKey
                       ' positioned on is affected.
                       Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                   End If
                   ' This is paired with ArmazenarPosicaoEFiltro above and runs whether or not a
                   ' row with the key was found.
                   MyBase.RestaurarPosicaoFiltro()
               End If

	    Catch ex As Exception
		    Throw 
	    End Try
    End Sub

	Public function GetInfoData() As PedidosInfo
           Dim objPedidosInfo As new PedidosInfo()

           ' EOF or BOF means there is no current row. A default PedidosInfo is then returned
           ' instead of reading fields from an empty set or past its last row.
           If DefaultView.EOF OrElse DefaultView.BOF  then
               Return objPedidosInfo
           End If

			objPedidosInfo.Empresa_ped = Me.Empresa_ped
			objPedidosInfo.Obra_ped = Me.Obra_ped
			objPedidosInfo.Cod_ped = Me.Cod_ped
			objPedidosInfo.DtPedido_ped = Me.DtPedido_ped
               ' The three nullable columns are copied only when not null, so a null leaves the
               ' PedidosInfo member as its constructor set it. The other columns are read through
               ' the typed getters unconditionally.
               If Not Me.IsColumnNull("Quem_ped") Then
			    objPedidosInfo.Quem_ped = Me.Quem_ped
               End If
			objPedidosInfo.Tipo_ped = Me.Tipo_ped
               If Not Me.IsColumnNull("ObsPedido_ped") Then
			    objPedidosInfo.ObsPedido_ped = Me.ObsPedido_ped
               End If
               If Not Me.IsColumnNull("Anexos_ped") Then
			    objPedidosInfo.Anexos_ped = Me.Anexos_ped
               End If
			objPedidosInfo.CasaDecQtde_Ped = Me.CasaDecQtde_Ped
			objPedidosInfo.CasaDecPreco_Ped = Me.CasaDecPreco_Ped
			objPedidosInfo.Origem_ped = Me.Origem_ped

			Return objPedidosInfo
	End Function

#End Region 'Fim dos Metodos de InfoHelp

End Class
