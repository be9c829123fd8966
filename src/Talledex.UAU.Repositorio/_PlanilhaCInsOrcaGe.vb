' Maps rows of the PlanilhaCInsOrcaGe table onto a SqlClientEntity, exposing its eight columns as
' typed properties and as string properties, and builds the ADO commands that insert, update and
' delete those rows. Nested clause classes let callers add where, aggregate and join conditions to
' the entity's Query. Each clause caches one condition per column until it is reset or cleared.
' Insert, Alter and AddNew check the four string columns for Nothing before writing. AddNew and
' Delete keep the locally loaded rows in step by finding a row through its seven-column key.
' Insert and update commands bind all eight columns in one fixed order, while delete and
' LoadByPrimaryKey bind only the key columns, which leave out DMT_PlaCIO.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so the entity is used through a derived class. Column values are read and
''' written through the base SqlClientEntity helpers, keyed by the names in ColumnNames.
''' </summary>
Public MustInherit Class _PlanilhaCInsOrcaGe
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource names the table. The generated INSERT, DELETE and SELECT texts read it, and
		' so does every where parameter registration, so it has to be set before any of them runs.
		Me.QuerySource = "PlanilhaCInsOrcaGe"
	End Sub

	#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property keeps the WhereParameter
    ''' it first gets from TearOff. Reading the property again reuses that one condition instead of
    ''' adding another, so setting its value twice changes one filter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

		''' <summary>
		''' Keeps the entity whose Query receives every parameter. The tear-off reaches that Query
		''' through its _clause._entity reference, so both classes share one entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first read and kept for the life of the clause. Its properties, unlike the
		''' cached ones below, add a new parameter on every read, which is how two conditions on the
		''' same column can be added.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

        #Region "TearOff's"
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_PlaCIO() As WhereParameter
				Get
					' Every read builds a new Equal parameter for the column and registers it on
					' the entity's Query under QuerySource. Reading Empresa_PlaCIO twice here
					' therefore leaves two Empresa_PlaCIO conditions in the query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_PlaCIO, Parameters.Empresa_PlaCIO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_PlaCIO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_PlaCIO, Parameters.Obra_PlaCIO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_PlaCIO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOrca_PlaCIO, Parameters.NumOrca_PlaCIO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_PlaCIO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_PlaCIO, Parameters.Item_PlaCIO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_PlaCIO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_PlaCIO, Parameters.Comp_PlaCIO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_PlaCIO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_PlaCIO, Parameters.Ins_PlaCIO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DMT_PlaCIO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DMT_PlaCIO, Parameters.DMT_PlaCIO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumGe_PlaCIO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGe_PlaCIO, Parameters.NumGe_PlaCIO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read adds the Empresa_PlaCIO condition through TearOff. Later reads return
		''' that same object, so the query holds at most one condition per column from these cached
		''' properties.
		''' </summary>
		Public ReadOnly Property Empresa_PlaCIO() As WhereParameter 
			Get
				If _Empresa_PlaCIO_W Is Nothing Then
					_Empresa_PlaCIO_W = TearOff.Empresa_PlaCIO
				End If
				Return _Empresa_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property Obra_PlaCIO() As WhereParameter 
			Get
				If _Obra_PlaCIO_W Is Nothing Then
					_Obra_PlaCIO_W = TearOff.Obra_PlaCIO
				End If
				Return _Obra_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_PlaCIO() As WhereParameter 
			Get
				If _NumOrca_PlaCIO_W Is Nothing Then
					_NumOrca_PlaCIO_W = TearOff.NumOrca_PlaCIO
				End If
				Return _NumOrca_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property Item_PlaCIO() As WhereParameter 
			Get
				If _Item_PlaCIO_W Is Nothing Then
					_Item_PlaCIO_W = TearOff.Item_PlaCIO
				End If
				Return _Item_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property Comp_PlaCIO() As WhereParameter 
			Get
				If _Comp_PlaCIO_W Is Nothing Then
					_Comp_PlaCIO_W = TearOff.Comp_PlaCIO
				End If
				Return _Comp_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property Ins_PlaCIO() As WhereParameter 
			Get
				If _Ins_PlaCIO_W Is Nothing Then
					_Ins_PlaCIO_W = TearOff.Ins_PlaCIO
				End If
				Return _Ins_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property DMT_PlaCIO() As WhereParameter 
			Get
				If _DMT_PlaCIO_W Is Nothing Then
					_DMT_PlaCIO_W = TearOff.DMT_PlaCIO
				End If
				Return _DMT_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property NumGe_PlaCIO() As WhereParameter 
			Get
				If _NumGe_PlaCIO_W Is Nothing Then
					_NumGe_PlaCIO_W = TearOff.NumGe_PlaCIO
				End If
				Return _NumGe_PlaCIO_W
			End Get
		End Property

		''' <summary>
		''' One slot per column. Nothing means that column has no cached where condition yet, and
		''' the next property read will register one.
		''' </summary>
		Private _Empresa_PlaCIO_W As WhereParameter = Nothing
		Private _Obra_PlaCIO_W As WhereParameter = Nothing
		Private _NumOrca_PlaCIO_W As WhereParameter = Nothing
		Private _Item_PlaCIO_W As WhereParameter = Nothing
		Private _Comp_PlaCIO_W As WhereParameter = Nothing
		Private _Ins_PlaCIO_W As WhereParameter = Nothing
		Private _DMT_PlaCIO_W As WhereParameter = Nothing
		Private _NumGe_PlaCIO_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached slot and then flushes the query's where parameters. Both steps are
		''' needed. Flushing alone would leave cached parameters that the properties keep returning
		''' although they are no longer in the query. Clearing alone would leave the old conditions
		''' active.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_PlaCIO_W = Nothing
		_Obra_PlaCIO_W = Nothing
		_NumOrca_PlaCIO_W = Nothing
		_Item_PlaCIO_W = Nothing
		_Comp_PlaCIO_W = Nothing
		_Ins_PlaCIO_W = Nothing
		_DMT_PlaCIO_W = Nothing
		_NumGe_PlaCIO_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class
	#End Region	

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Parameters are built from the column name and parameter
    ''' only, with no operand, and are added to the Query without a QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

        #Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
			Public ReadOnly Property Empresa_PlaCIO() As AggregateParameter
				Get
					' Each read adds a new aggregate parameter for the column. The cached
					' properties further down limit this to one per column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_PlaCIO, Parameters.Empresa_PlaCIO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_PlaCIO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_PlaCIO, Parameters.Obra_PlaCIO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_PlaCIO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOrca_PlaCIO, Parameters.NumOrca_PlaCIO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_PlaCIO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_PlaCIO, Parameters.Item_PlaCIO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_PlaCIO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_PlaCIO, Parameters.Comp_PlaCIO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_PlaCIO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_PlaCIO, Parameters.Ins_PlaCIO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DMT_PlaCIO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DMT_PlaCIO, Parameters.DMT_PlaCIO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumGe_PlaCIO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGe_PlaCIO, Parameters.NumGe_PlaCIO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first aggregate parameter for Empresa_PlaCIO, so reading it again does not
		''' add a second aggregate on the same column.
		''' </summary>
		Public ReadOnly Property Empresa_PlaCIO() As AggregateParameter 
			Get
				If _Empresa_PlaCIO_W Is Nothing Then
					_Empresa_PlaCIO_W = TearOff.Empresa_PlaCIO
				End If
				Return _Empresa_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property Obra_PlaCIO() As AggregateParameter 
			Get
				If _Obra_PlaCIO_W Is Nothing Then
					_Obra_PlaCIO_W = TearOff.Obra_PlaCIO
				End If
				Return _Obra_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_PlaCIO() As AggregateParameter 
			Get
				If _NumOrca_PlaCIO_W Is Nothing Then
					_NumOrca_PlaCIO_W = TearOff.NumOrca_PlaCIO
				End If
				Return _NumOrca_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property Item_PlaCIO() As AggregateParameter 
			Get
				If _Item_PlaCIO_W Is Nothing Then
					_Item_PlaCIO_W = TearOff.Item_PlaCIO
				End If
				Return _Item_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property Comp_PlaCIO() As AggregateParameter 
			Get
				If _Comp_PlaCIO_W Is Nothing Then
					_Comp_PlaCIO_W = TearOff.Comp_PlaCIO
				End If
				Return _Comp_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property Ins_PlaCIO() As AggregateParameter 
			Get
				If _Ins_PlaCIO_W Is Nothing Then
					_Ins_PlaCIO_W = TearOff.Ins_PlaCIO
				End If
				Return _Ins_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property DMT_PlaCIO() As AggregateParameter 
			Get
				If _DMT_PlaCIO_W Is Nothing Then
					_DMT_PlaCIO_W = TearOff.DMT_PlaCIO
				End If
				Return _DMT_PlaCIO_W
			End Get
		End Property

		Public ReadOnly Property NumGe_PlaCIO() As AggregateParameter 
			Get
				If _NumGe_PlaCIO_W Is Nothing Then
					_NumGe_PlaCIO_W = TearOff.NumGe_PlaCIO
				End If
				Return _NumGe_PlaCIO_W
			End Get
		End Property

		Private _Empresa_PlaCIO_W As AggregateParameter = Nothing
		Private _Obra_PlaCIO_W As AggregateParameter = Nothing
		Private _NumOrca_PlaCIO_W As AggregateParameter = Nothing
		Private _Item_PlaCIO_W As AggregateParameter = Nothing
		Private _Comp_PlaCIO_W As AggregateParameter = Nothing
		Private _Ins_PlaCIO_W As AggregateParameter = Nothing
		Private _DMT_PlaCIO_W As AggregateParameter = Nothing
		Private _NumGe_PlaCIO_W As AggregateParameter = Nothing

		''' <summary>
		''' Follows the same order as WhereClauseReset. It drops the cached parameters and then
		''' flushes the query's aggregate list, so later reads register fresh aggregate parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_PlaCIO_W = Nothing
		_Obra_PlaCIO_W = Nothing
		_NumOrca_PlaCIO_W = Nothing
		_Item_PlaCIO_W = Nothing
		_Comp_PlaCIO_W = Nothing
		_Ins_PlaCIO_W = Nothing
		_DMT_PlaCIO_W = Nothing
		_NumGe_PlaCIO_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class
	#End Region	

#Region "Parameters"
	''' <summary>
	''' Describes the ADO parameter for each column, named with an @ prefix. GetInsertCommand and
	''' AddJoinCondition strip that prefix to get the column name. Each read calls
	''' CriaADODBAParameter again rather than returning a stored parameter.
	''' </summary>
	<ComVisible(False)> _
	Public class Parameters 
		
		Public Shared ReadOnly Property Empresa_PlaCIO() As Parameter
			Get
				' The size argument is 0 for the integer columns. For the text columns it is the
				' VarChar length: 5 for Obra_PlaCIO, 50 for Item_PlaCIO, and 10 for Comp_PlaCIO
				' and Ins_PlaCIO.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_PlaCIO",SqlDbType.SmallInt,0) 
			End Get
		End Property 

		Public Shared ReadOnly Property Obra_PlaCIO() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_PlaCIO",SqlDbType.VarChar,5) 
			End Get
		End Property 

		Public Shared ReadOnly Property NumOrca_PlaCIO() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_PlaCIO",SqlDbType.Int,0) 
			End Get
		End Property 

		Public Shared ReadOnly Property Item_PlaCIO() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_PlaCIO",SqlDbType.VarChar,50) 
			End Get
		End Property 

		Public Shared ReadOnly Property Comp_PlaCIO() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Comp_PlaCIO",SqlDbType.VarChar,10) 
			End Get
		End Property 

		Public Shared ReadOnly Property Ins_PlaCIO() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_PlaCIO",SqlDbType.VarChar,10) 
			End Get
		End Property 

		Public Shared ReadOnly Property DMT_PlaCIO() As Parameter
			Get
				' DMT_PlaCIO is the only parameter typed with the ADODB DataTypeEnum rather than
				' SqlDbType. It is also the only one that receives a fourth Short argument.
				Return UAUADODBUtil.CriaADODBAParameter("@DMT_PlaCIO",DataTypeEnum.adDouble,22, CType(10, Short)) 
			End Get
		End Property 

		Public Shared ReadOnly Property NumGe_PlaCIO() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumGe_PlaCIO",SqlDbType.BigInt,0) 
			End Get
		End Property 

	End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Compile-time constants for the column names. They serve as keys for GetField, IsColumnNull
    ''' and SetColumnNull, and as the column in the where, aggregate and join parameters.
    ''' </summary>
    <ComVisible(False)>
    Public class ColumnNames
        
        Public Const Empresa_PlaCIO As String = "Empresa_PlaCIO"
        Public Const Obra_PlaCIO As String = "Obra_PlaCIO"
        Public Const NumOrca_PlaCIO As String = "NumOrca_PlaCIO"
        Public Const Item_PlaCIO As String = "Item_PlaCIO"
        Public Const Comp_PlaCIO As String = "Comp_PlaCIO"
        Public Const Ins_PlaCIO As String = "Ins_PlaCIO"
        Public Const DMT_PlaCIO As String = "DMT_PlaCIO"
        Public Const NumGe_PlaCIO As String = "NumGe_PlaCIO"

    End Class

    ''' <summary>
    ''' Returns the same names as ColumnNames, but through instance properties on a COM-exposed
    ''' class, while the other nested classes are marked hidden from COM.
    ''' </summary>
    <ComClass()> _
    Public Class PlanilhaCInsOrcaGeColumnNames

        Public ReadOnly Property Empresa_PlaCIO() As String
            Get
                Return "Empresa_PlaCIO"
            End Get
        End Property

        Public ReadOnly Property Obra_PlaCIO() As String
            Get
                Return "Obra_PlaCIO"
            End Get
        End Property

        Public ReadOnly Property NumOrca_PlaCIO() As String
            Get
                Return "NumOrca_PlaCIO"
            End Get
        End Property

        Public ReadOnly Property Item_PlaCIO() As String
            Get
                Return "Item_PlaCIO"
            End Get
        End Property

        Public ReadOnly Property Comp_PlaCIO() As String
            Get
                Return "Comp_PlaCIO"
            End Get
        End Property

        Public ReadOnly Property Ins_PlaCIO() As String
            Get
                Return "Ins_PlaCIO"
            End Get
        End Property

        Public ReadOnly Property DMT_PlaCIO() As String
            Get
                Return "DMT_PlaCIO"
            End Get
        End Property

        Public ReadOnly Property NumGe_PlaCIO() As String
            Get
                Return "NumGe_PlaCIO"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Creates the names object on the first call and returns that same instance on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanilhaCInsOrcaGeColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New PlanilhaCInsOrcaGeColumnNames
        End If
        Return _columnNamesCOM
    End Function

    Private _columnNamesCOM As PlanilhaCInsOrcaGeColumnNames
#End Region	

#Region "Properties" 
		''' <summary>
		''' The typed accessors pass both the MyFields slot and the column name to GetField. The
		''' value read or written is that column of the entity's current row.
		''' </summary>
		Public Overridable Property Empresa_PlaCIO As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_PlaCIO, ColumnNames.Empresa_PlaCIO))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_PlaCIO, ColumnNames.Empresa_PlaCIO), Value)
			End Set
		End Property

		Public Overridable Property Obra_PlaCIO As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_PlaCIO, ColumnNames.Obra_PlaCIO))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Obra_PlaCIO, ColumnNames.Obra_PlaCIO), Value)
			End Set
		End Property

		Public Overridable Property NumOrca_PlaCIO As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumOrca_PlaCIO, ColumnNames.NumOrca_PlaCIO))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumOrca_PlaCIO, ColumnNames.NumOrca_PlaCIO), Value)
			End Set
		End Property

		Public Overridable Property Item_PlaCIO As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Item_PlaCIO, ColumnNames.Item_PlaCIO))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Item_PlaCIO, ColumnNames.Item_PlaCIO), Value)
			End Set
		End Property

		Public Overridable Property Comp_PlaCIO As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Comp_PlaCIO, ColumnNames.Comp_PlaCIO))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Comp_PlaCIO, ColumnNames.Comp_PlaCIO), Value)
			End Set
		End Property

		Public Overridable Property Ins_PlaCIO As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Ins_PlaCIO, ColumnNames.Ins_PlaCIO))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Ins_PlaCIO, ColumnNames.Ins_PlaCIO), Value)
			End Set
		End Property

		''' <summary>
		''' DMT_PlaCIO is the column that AddNew and GetInfoData test with IsColumnNull before
		''' copying, so a stored null is kept apart from a numeric value.
		''' </summary>
		Public Overridable Property DMT_PlaCIO As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.DMT_PlaCIO, ColumnNames.DMT_PlaCIO))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.DMT_PlaCIO, ColumnNames.DMT_PlaCIO), Value)
			End Set
		End Property

		Public Overridable Property NumGe_PlaCIO As Long
			Get
				Return MyBase.GetLong(MyBase.GetField(fields.NumGe_PlaCIO, ColumnNames.NumGe_PlaCIO))
			End Get
			Set(ByVal Value As Long)
				MyBase.SetLong(MyBase.GetField(fields.NumGe_PlaCIO, ColumnNames.NumGe_PlaCIO), Value)
			End Set
		End Property


	''' <summary>
	''' String view of the column. A null column reads as an empty string. Assigning an empty
	''' string, or Nothing, which VB string comparison treats as equal to it, stores null. Any other
	''' text goes through SetShortAsString and the Empresa_PlaCIO setter, so "12" stores 12.
	''' </summary>
	Public Overridable Property s_Empresa_PlaCIO As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_PlaCIO) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_PlaCIO, ColumnNames.Empresa_PlaCIO))
			End If
		End Get 
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_PlaCIO)
			Else
				Me.Empresa_PlaCIO = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_PlaCIO As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_PlaCIO) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_PlaCIO, ColumnNames.Obra_PlaCIO))
			End If
		End Get 
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_PlaCIO)
			Else
				Me.Obra_PlaCIO = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same empty-means-null rule. A non-empty value is converted by SetIntegerAsString
	''' before the Int32 setter writes it.
	''' </summary>
	Public Overridable Property s_NumOrca_PlaCIO As String
		Get
			If Me.IsColumnNull(ColumnNames.NumOrca_PlaCIO) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOrca_PlaCIO, ColumnNames.NumOrca_PlaCIO))
			End If
		End Get 
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumOrca_PlaCIO)
			Else
				Me.NumOrca_PlaCIO = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_PlaCIO As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_PlaCIO) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_PlaCIO, ColumnNames.Item_PlaCIO))
			End If
		End Get 
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Item_PlaCIO)
			Else
				Me.Item_PlaCIO = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Comp_PlaCIO As String
		Get
			If Me.IsColumnNull(ColumnNames.Comp_PlaCIO) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Comp_PlaCIO, ColumnNames.Comp_PlaCIO))
			End If
		End Get 
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Comp_PlaCIO)
			Else
				Me.Comp_PlaCIO = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ins_PlaCIO As String
		Get
			If Me.IsColumnNull(ColumnNames.Ins_PlaCIO) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_PlaCIO, ColumnNames.Ins_PlaCIO))
			End If
		End Get 
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Ins_PlaCIO)
			Else
				Me.Ins_PlaCIO = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For DMT_PlaCIO, this empty-to-null mapping is the string route for clearing the column that
	''' AddNew and GetInfoData treat as nullable.
	''' </summary>
	Public Overridable Property s_DMT_PlaCIO As String
		Get
			If Me.IsColumnNull(ColumnNames.DMT_PlaCIO) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.DMT_PlaCIO, ColumnNames.DMT_PlaCIO))
			End If
		End Get 
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DMT_PlaCIO)
			Else
				Me.DMT_PlaCIO = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumGe_PlaCIO As String
		Get
			If Me.IsColumnNull(ColumnNames.NumGe_PlaCIO) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumGe_PlaCIO, ColumnNames.NumGe_PlaCIO))
			End If
		End Get 
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumGe_PlaCIO)
			Else
				Me.NumGe_PlaCIO = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property


#End Region  

#Region "Where Clause"
	    ''' <summary>
	    ''' Created once per entity on first read. Conditions and cached slots therefore persist
	    ''' across reads until WhereClauseReset clears them.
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
		''' Created once per entity on first read, like Where. Aggregate conditions persist until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
			End Get
		End Property
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Fill Methods"	


#End Region	

#Region "Create Parameters"	

	''' <summary>
	''' Lists the columns in the order CreateParameters appends them, with one ? per parameter, so
	''' ADO binds the values by position. With the eight parameters the text reads INSERT INTO
	''' [PlanilhaCInsOrcaGe] ([Empresa_PlaCIO],...,[NumGe_PlaCIO]) VALUES (?,?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass
        Dim cols As New StringBuilder
		Dim vals As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText 
		Me.CreateParameters(cmd)
 
		For Each p As Parameter In cmd.Parameters
			cols.Append("[")
			' The column name is the parameter name without its @, so "@Obra_PlaCIO" becomes
			' [Obra_PlaCIO] in the column list.
			cols.Append(p.Name.Replace("@",""))
			cols.Append("],")
			vals.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma that the loop leaves on both lists.
		' This relies on at least one parameter, which CreateParameters always supplies.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource, cols.ToString(0,cols.Length - 1), vals.ToString(0,vals.Length - 1))
		Return cmd
	End Function

    ''' <summary>
    ''' Binds the same eight parameters, in the same order, as the insert. The statement text comes
    ''' from GetSQLUpdate, which receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function


    ''' <summary>
    ''' Binds only the seven key columns and leaves out DMT_PlaCIO, which GetPrimaryKeyFields does
    ''' not list. The parameters must be appended before CriaDeclaracaoParametros reads the command.
    ''' Its output comes first in the text, ahead of the DELETE, whose WHERE part comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
		Dim sqlStatement As StringBuilder = New StringBuilder
		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_PlaCIO)
		cmd.Parameters.Append(Parameters.Obra_PlaCIO)
		cmd.Parameters.Append(Parameters.NumOrca_PlaCIO)
		cmd.Parameters.Append(Parameters.Item_PlaCIO)
		cmd.Parameters.Append(Parameters.Comp_PlaCIO)
		cmd.Parameters.Append(Parameters.Ins_PlaCIO)
		cmd.Parameters.Append(Parameters.NumGe_PlaCIO)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' A fixed order shared by insert and update: the table's columns with DMT_PlaCIO seventh.
	''' Reordering these lines changes the generated INSERT column list and its placeholders
	''' together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_PlaCIO)
		cmd.Parameters.Append(Parameters.Obra_PlaCIO)
		cmd.Parameters.Append(Parameters.NumOrca_PlaCIO)
		cmd.Parameters.Append(Parameters.Item_PlaCIO)
		cmd.Parameters.Append(Parameters.Comp_PlaCIO)
		cmd.Parameters.Append(Parameters.Ins_PlaCIO)
		cmd.Parameters.Append(Parameters.DMT_PlaCIO)
		cmd.Parameters.Append(Parameters.NumGe_PlaCIO)
    End Sub

    ''' <summary>
    ''' The seven key columns, in alphabetical order. This is also the argument order of
    ''' LoadByPrimaryKey, Delete and ValidaDELETE. DMT_PlaCIO is the only column not in the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Comp_PlaCIO", "Empresa_PlaCIO", "Ins_PlaCIO", "Item_PlaCIO", "NumGe_PlaCIO", "NumOrca_PlaCIO", "Obra_PlaCIO"}
    End Function

#End Region

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With 3 rows,
    ''' Index 2 ends on the third row. An Index of 3 or more steps to the last row, and zero or a
    ''' negative Index stays on the first row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        Dim i As Integer
        If Index >= Me.RowCount Then
            ' Verifica se fica sem registro o recordset após loop
            Me.Rewind()
            ' The loop runs RowCount - 1 times and ends on the last row. With no rows, Index 0
            ' reaches this branch, and the loop runs zero times after the rewind.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        ElseIf Index <= 0 Then
            ' Vai para o primeiro registro
            Me.Rewind()
            Exit Sub
        End If

        Me.Rewind()

        ' Because of the rewind, the step count is counted from the first row, whatever row the
        ' cursor was on before.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub
#Region "Join"
    ''' <summary>
    ''' Created on first read and handed once to Query.SetJoins. Joins added to the proxy later are
    ''' therefore seen through that shared object.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter taken from the proxy. Its column properties cache the condition they
    ''' first get. The tear-off finds existing conditions by column name, so a new wrapper over the
    ''' same join still reuses them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on first read and bound to the same JoinParameter as this clause, so conditions
		''' it adds land on that join.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

        #Region "TearOffs"
		<ComVisible(False)> _
		Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Empresa_PlaCIO() As JoinCondition
			Get
			Dim where As JoinCondition 

			' Looks up the condition by its bare column name and returns it if present. Otherwise
			' it builds an Equal condition tagged "PlanilhaCInsOrcaGe" and adds it. Repeated
			' reads, even from different JoinClause wrappers, therefore yield one condition per
			' column.
			If _clause.JoinConditions.ContainsKey("Empresa_PlaCIO") Then
			Dim clause As JoinCondition = _clause.JoinConditions("Empresa_PlaCIO")
				Return clause
			Else
				where = New JoinCondition(ColumnNames.Empresa_PlaCIO, Parameters.Empresa_PlaCIO, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCInsOrcaGe")
				_clause.AddJoinCondition(where)
			End If
			Return where
			End Get
		End Property

		Public ReadOnly Property Obra_PlaCIO() As JoinCondition
			Get
			Dim where As JoinCondition 

			If _clause.JoinConditions.ContainsKey("Obra_PlaCIO") Then
			Dim clause As JoinCondition = _clause.JoinConditions("Obra_PlaCIO")
				Return clause
			Else
				where = New JoinCondition(ColumnNames.Obra_PlaCIO, Parameters.Obra_PlaCIO, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCInsOrcaGe")
				_clause.AddJoinCondition(where)
			End If
			Return where
			End Get
		End Property

		Public ReadOnly Property NumOrca_PlaCIO() As JoinCondition
			Get
			Dim where As JoinCondition 

			If _clause.JoinConditions.ContainsKey("NumOrca_PlaCIO") Then
			Dim clause As JoinCondition = _clause.JoinConditions("NumOrca_PlaCIO")
				Return clause
			Else
				where = New JoinCondition(ColumnNames.NumOrca_PlaCIO, Parameters.NumOrca_PlaCIO, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCInsOrcaGe")
				_clause.AddJoinCondition(where)
			End If
			Return where
			End Get
		End Property

		Public ReadOnly Property Item_PlaCIO() As JoinCondition
			Get
			Dim where As JoinCondition 

			If _clause.JoinConditions.ContainsKey("Item_PlaCIO") Then
			Dim clause As JoinCondition = _clause.JoinConditions("Item_PlaCIO")
				Return clause
			Else
				where = New JoinCondition(ColumnNames.Item_PlaCIO, Parameters.Item_PlaCIO, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCInsOrcaGe")
				_clause.AddJoinCondition(where)
			End If
			Return where
			End Get
		End Property

		Public ReadOnly Property Comp_PlaCIO() As JoinCondition
			Get
			Dim where As JoinCondition 

			If _clause.JoinConditions.ContainsKey("Comp_PlaCIO") Then
			Dim clause As JoinCondition = _clause.JoinConditions("Comp_PlaCIO")
				Return clause
			Else
				where = New JoinCondition(ColumnNames.Comp_PlaCIO, Parameters.Comp_PlaCIO, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCInsOrcaGe")
				_clause.AddJoinCondition(where)
			End If
			Return where
			End Get
		End Property

		Public ReadOnly Property Ins_PlaCIO() As JoinCondition
			Get
			Dim where As JoinCondition 

			If _clause.JoinConditions.ContainsKey("Ins_PlaCIO") Then
			Dim clause As JoinCondition = _clause.JoinConditions("Ins_PlaCIO")
				Return clause
			Else
				where = New JoinCondition(ColumnNames.Ins_PlaCIO, Parameters.Ins_PlaCIO, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCInsOrcaGe")
				_clause.AddJoinCondition(where)
			End If
			Return where
			End Get
		End Property

		Public ReadOnly Property DMT_PlaCIO() As JoinCondition
			Get
			Dim where As JoinCondition 

			If _clause.JoinConditions.ContainsKey("DMT_PlaCIO") Then
			Dim clause As JoinCondition = _clause.JoinConditions("DMT_PlaCIO")
				Return clause
			Else
				where = New JoinCondition(ColumnNames.DMT_PlaCIO, Parameters.DMT_PlaCIO, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCInsOrcaGe")
				_clause.AddJoinCondition(where)
			End If
			Return where
			End Get
		End Property

		Public ReadOnly Property NumGe_PlaCIO() As JoinCondition
			Get
			Dim where As JoinCondition 

			If _clause.JoinConditions.ContainsKey("NumGe_PlaCIO") Then
			Dim clause As JoinCondition = _clause.JoinConditions("NumGe_PlaCIO")
				Return clause
			Else
				where = New JoinCondition(ColumnNames.NumGe_PlaCIO, Parameters.NumGe_PlaCIO, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCInsOrcaGe")
				_clause.AddJoinCondition(where)
			End If
			Return where
			End Get
		End Property

		Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Returns the cached condition when it is set. Otherwise it asks the tear-off, which can
		''' hand back a condition already present in JoinConditions.
		''' </summary>
		Public ReadOnly Property Empresa_PlaCIO() As JoinCondition
			Get		
			If Not _Empresa_PlaCIO_J Is Nothing Then
				Return _Empresa_PlaCIO_J
			End If
				_Empresa_PlaCIO_J = Me.TearOff.Empresa_PlaCIO
				Return _Empresa_PlaCIO_J
			End Get
		End Property

		Public ReadOnly Property Obra_PlaCIO() As JoinCondition
			Get		
			If Not _Obra_PlaCIO_J Is Nothing Then
				Return _Obra_PlaCIO_J
			End If
				_Obra_PlaCIO_J = Me.TearOff.Obra_PlaCIO
				Return _Obra_PlaCIO_J
			End Get
		End Property

		Public ReadOnly Property NumOrca_PlaCIO() As JoinCondition
			Get		
			If Not _NumOrca_PlaCIO_J Is Nothing Then
				Return _NumOrca_PlaCIO_J
			End If
				_NumOrca_PlaCIO_J = Me.TearOff.NumOrca_PlaCIO
				Return _NumOrca_PlaCIO_J
			End Get
		End Property

		Public ReadOnly Property Item_PlaCIO() As JoinCondition
			Get		
			If Not _Item_PlaCIO_J Is Nothing Then
				Return _Item_PlaCIO_J
			End If
				_Item_PlaCIO_J = Me.TearOff.Item_PlaCIO
				Return _Item_PlaCIO_J
			End Get
		End Property

		Public ReadOnly Property Comp_PlaCIO() As JoinCondition
			Get		
			If Not _Comp_PlaCIO_J Is Nothing Then
				Return _Comp_PlaCIO_J
			End If
				_Comp_PlaCIO_J = Me.TearOff.Comp_PlaCIO
				Return _Comp_PlaCIO_J
			End Get
		End Property

		Public ReadOnly Property Ins_PlaCIO() As JoinCondition
			Get		
			If Not _Ins_PlaCIO_J Is Nothing Then
				Return _Ins_PlaCIO_J
			End If
				_Ins_PlaCIO_J = Me.TearOff.Ins_PlaCIO
				Return _Ins_PlaCIO_J
			End Get
		End Property

		Public ReadOnly Property DMT_PlaCIO() As JoinCondition
			Get		
			If Not _DMT_PlaCIO_J Is Nothing Then
				Return _DMT_PlaCIO_J
			End If
				_DMT_PlaCIO_J = Me.TearOff.DMT_PlaCIO
				Return _DMT_PlaCIO_J
			End Get
		End Property

		Public ReadOnly Property NumGe_PlaCIO() As JoinCondition
			Get		
			If Not _NumGe_PlaCIO_J Is Nothing Then
				Return _NumGe_PlaCIO_J
			End If
				_NumGe_PlaCIO_J = Me.TearOff.NumGe_PlaCIO
				Return _NumGe_PlaCIO_J
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the join's dictionary and every cached slot together. Clearing only the
		''' dictionary would leave cached conditions that the properties keep returning although
		''' they are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_PlaCIO_J = Nothing
			_Obra_PlaCIO_J = Nothing
			_NumOrca_PlaCIO_J = Nothing
			_Item_PlaCIO_J = Nothing
			_Comp_PlaCIO_J = Nothing
			_Ins_PlaCIO_J = Nothing
			_DMT_PlaCIO_J = Nothing
			_NumGe_PlaCIO_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim columnName As String 
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@","")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If 

			Dim join As JoinCondition 
			' An existing condition under the same key is returned as it is, so Operand takes
			' effect only when the condition is first created.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				join = _joinparameter.JoinConditions(columnName)			
			Else 
				' Unlike the tear-off conditions, this condition passes Nothing as its last
				' argument instead of "PlanilhaCInsOrcaGe".
				join = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)			
			End If

			Return join
		End Function

		Private _Empresa_PlaCIO_J As JoinCondition = Nothing
		Private _Obra_PlaCIO_J As JoinCondition = Nothing
		Private _NumOrca_PlaCIO_J As JoinCondition = Nothing
		Private _Item_PlaCIO_J As JoinCondition = Nothing
		Private _Comp_PlaCIO_J As JoinCondition = Nothing
		Private _Ins_PlaCIO_J As JoinCondition = Nothing
		Private _DMT_PlaCIO_J As JoinCondition = Nothing
		Private _NumGe_PlaCIO_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter  = Nothing
		Private _tearOff As TearOffJoinParameter

    End Class


    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns a new JoinClause over the stored join on each read, or Nothing for an unknown
        ''' alias. Callers must check the result before chaining column properties on it.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Dim clause As JoinClause = New JoinClause(MyBase.Item(JoinedAlias))
                    Return clause
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region	

#Region "Properties" 
    ''' <summary>
    ''' One Field slot per column, passed together with the matching ColumnNames entry to every
    ''' GetField call in the typed accessors.
    ''' </summary>
    Private fields As MyFields = New MyFields
		''' <summary>
		''' Only forwards to the base. The overload that takes an info object adds validation and
		''' the key lookup.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub	
		''' <summary>
		''' Passes Nothing as the parameter list, since the statement has no placeholders.
		''' </summary>
		Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
		End Function

		Public Overridable Function LoadByPrimaryKey(ByVal Comp_PlaCIO As String, ByVal Empresa_PlaCIO As Short, ByVal Ins_PlaCIO As String, ByVal Item_PlaCIO As String, ByVal NumGe_PlaCIO As Long, ByVal NumOrca_PlaCIO As Int32, ByVal Obra_PlaCIO As String) As Boolean
		
		' Parameters are added in table column order, not in argument order. The declaration
		' prefix from CriaDeclaracaoParametros is built from this list.
		Dim parameters As ListDictionary = New ListDictionary
		Dim sqlWherePrimaryKey as String = ""

	    parameters.Add(_PlanilhaCInsOrcaGe.Parameters.Empresa_PlaCIO,Empresa_PlaCIO)
		parameters.Add(_PlanilhaCInsOrcaGe.Parameters.Obra_PlaCIO,Obra_PlaCIO)
		parameters.Add(_PlanilhaCInsOrcaGe.Parameters.NumOrca_PlaCIO,NumOrca_PlaCIO)
		parameters.Add(_PlanilhaCInsOrcaGe.Parameters.Item_PlaCIO,Item_PlaCIO)
		parameters.Add(_PlanilhaCInsOrcaGe.Parameters.Comp_PlaCIO,Comp_PlaCIO)
		parameters.Add(_PlanilhaCInsOrcaGe.Parameters.Ins_PlaCIO,Ins_PlaCIO)
		parameters.Add(_PlanilhaCInsOrcaGe.Parameters.NumGe_PlaCIO,NumGe_PlaCIO)
		Dim cmd as string = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point the text ends in WHERE with nothing after it, since sqlWherePrimaryKey is
		' still empty. The key predicate is read on the next line and appended in the LoadFromSql
		' call.
		cmd += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWherePrimaryKey
		sqlWherePrimaryKey = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(cmd + sqlwherePrimaryKey, parameters)

		End Function

		''' <summary>
		''' Private, so the slots are reached only from this class's accessors.
		''' </summary>
		Private Class MyFields
			Public Property Empresa_PlaCIO As Field
			Public Property Obra_PlaCIO As Field
			Public Property NumOrca_PlaCIO As Field
			Public Property Item_PlaCIO As Field
			Public Property Comp_PlaCIO As Field
			Public Property Ins_PlaCIO As Field
			Public Property DMT_PlaCIO As Field
			Public Property NumGe_PlaCIO As Field
		End Class

	    ''' <summary>
	    ''' Validation runs first, so a Nothing string column raises ExceptionValoresInvalidos
	    ''' before MyBase.Insert runs. The catch block rethrows the same exception.
	    ''' </summary>
	    Public Overloads Sub Insert(ByVal objPlanilhaCInsOrcaGeInfo As PlanilhaCInsOrcaGeInfo)
        Try
            ValidaDados(objPlanilhaCInsOrcaGeInfo)
            MyBase.Insert(objPlanilhaCInsOrcaGeInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same order as Insert: the not-null check, then MyBase.Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPlanilhaCInsOrcaGeInfo As PlanilhaCInsOrcaGeInfo)
        Try
            ValidaDados(objPlanilhaCInsOrcaGeInfo)
            MyBase.Alter(objPlanilhaCInsOrcaGeInfo)
        Catch e As Exception
            Throw
        End Try
	End Sub	

    ''' <summary>
    ''' Shared entry point for Insert, Alter and AddNew. Only the not-null check runs here.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPlanilhaCInsOrcaGeInfo As PlanilhaCInsOrcaGeInfo)
        Try
            ValidaDadosNotNull(objPlanilhaCInsOrcaGeInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Comp_PlaCIO As String, ByVal Empresa_PlaCIO As Short, ByVal Ins_PlaCIO As String, ByVal Item_PlaCIO As String, ByVal NumGe_PlaCIO As Long, ByVal NumOrca_PlaCIO As Int32, ByVal Obra_PlaCIO As String)
    End Sub

	


#End Region

#Region "Validações"
    ''' <summary>
    ''' Collects every failing column before throwing, so one exception names all of them, each
    ''' followed by a comma. If Obra_PlaCIO and Ins_PlaCIO are both Nothing, the list is
    ''' "Obra_PlaCIO,Ins_PlaCIO,". Only the four String columns are tested, and only for Nothing, so
    ''' an empty string passes. The other columns are value types.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPlanilhaCInsOrcaGeInfo As PlanilhaCInsOrcaGeInfo)
        Dim cmps As String = ""
        Try
            If objPlanilhaCInsOrcaGeInfo.Obra_PlaCIO Is Nothing Then
                cmps += "Obra_PlaCIO,"
            End If
            If objPlanilhaCInsOrcaGeInfo.Item_PlaCIO Is Nothing Then
                cmps += "Item_PlaCIO,"
            End If
            If objPlanilhaCInsOrcaGeInfo.Comp_PlaCIO Is Nothing Then
                cmps += "Comp_PlaCIO,"
            End If
            If objPlanilhaCInsOrcaGeInfo.Ins_PlaCIO Is Nothing Then
                cmps += "Ins_PlaCIO,"
            End If
            If cmps <> "" Then
                Throw New ExceptionValoresInvalidos("", cmps)
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Overriden Methods"

    ''' <summary>
    ''' Works as an upsert on the loaded rows. When rows are loaded, FindByPrimaryKey looks for the
    ''' row with the same key, and a new row is added only if none is found. A match is overwritten
    ''' in place: if the key is already loaded, DefaultView is not EOF, and the assignments below
    ''' replace that row's values.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanilhaCInsOrcaGeInfo As PlanilhaCInsOrcaGeInfo)
        Try
            ValidaDados(objPlanilhaCInsOrcaGeInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objPlanilhaCInsOrcaGeInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded, the lookup is skipped and a new row is always added.
                MyBase.AddNew()
            End If
            Me.Empresa_PlaCIO = objPlanilhaCInsOrcaGeInfo.Empresa_PlaCIO
            Me.Obra_PlaCIO = objPlanilhaCInsOrcaGeInfo.Obra_PlaCIO
            Me.NumOrca_PlaCIO = objPlanilhaCInsOrcaGeInfo.NumOrca_PlaCIO
            Me.Item_PlaCIO = objPlanilhaCInsOrcaGeInfo.Item_PlaCIO
            Me.Comp_PlaCIO = objPlanilhaCInsOrcaGeInfo.Comp_PlaCIO
            Me.Ins_PlaCIO = objPlanilhaCInsOrcaGeInfo.Ins_PlaCIO
            ' A null DMT_PlaCIO in the source is stored as null through SetColumnNull instead of
            ' going through the Double setter.
            If objPlanilhaCInsOrcaGeInfo.IsColumnNull(objPlanilhaCInsOrcaGeInfo.ColumnNames().DMT_PlaCIO) Then
                Me.SetColumnNull(objPlanilhaCInsOrcaGeInfo.ColumnNames().DMT_PlaCIO)
            Else
                Me.DMT_PlaCIO = objPlanilhaCInsOrcaGeInfo.DMT_PlaCIO
            End If
            Me.NumGe_PlaCIO = objPlanilhaCInsOrcaGeInfo.NumGe_PlaCIO
        Catch e As Exception
            Throw
        End Try
    End Sub

	    ''' <summary>
	    ''' Packs the key into an info object and hands it to the other overload. DMT_PlaCIO is left
	    ''' at its default, since the delete uses only the key.
	    ''' </summary>
	    Public Overloads Sub Delete(ByVal Comp_PlaCIO As String, ByVal Empresa_PlaCIO As Short, ByVal Ins_PlaCIO As String, ByVal Item_PlaCIO As String, ByVal NumGe_PlaCIO As Long, ByVal NumOrca_PlaCIO As Int32, ByVal Obra_PlaCIO As String)
        Try
            ValidaDELETE(Comp_PlaCIO, Empresa_PlaCIO, Ins_PlaCIO, Item_PlaCIO, NumGe_PlaCIO, NumOrca_PlaCIO, Obra_PlaCIO)
            Dim objPlanilhaCInsOrcaGeInfo As PlanilhaCInsOrcaGeInfo = New PlanilhaCInsOrcaGeInfo
            objPlanilhaCInsOrcaGeInfo.Empresa_PlaCIO = Empresa_PlaCIO
            objPlanilhaCInsOrcaGeInfo.Obra_PlaCIO = Obra_PlaCIO
            objPlanilhaCInsOrcaGeInfo.NumOrca_PlaCIO = NumOrca_PlaCIO
            objPlanilhaCInsOrcaGeInfo.Item_PlaCIO = Item_PlaCIO
            objPlanilhaCInsOrcaGeInfo.Comp_PlaCIO = Comp_PlaCIO
            objPlanilhaCInsOrcaGeInfo.Ins_PlaCIO = Ins_PlaCIO
            objPlanilhaCInsOrcaGeInfo.NumGe_PlaCIO = NumGe_PlaCIO
            Delete(objPlanilhaCInsOrcaGeInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objPlanilhaCInsOrcaGeInfo As PlanilhaCInsOrcaGeInfo)
        Dim selfPlanilhaCInsOrcaGe As PlanilhaCInsOrcaGe = New PlanilhaCInsOrcaGe
        Try
            ValidaDELETE(objPlanilhaCInsOrcaGeInfo.Comp_PlaCIO, objPlanilhaCInsOrcaGeInfo.Empresa_PlaCIO, objPlanilhaCInsOrcaGeInfo.Ins_PlaCIO, objPlanilhaCInsOrcaGeInfo.Item_PlaCIO, objPlanilhaCInsOrcaGeInfo.NumGe_PlaCIO, objPlanilhaCInsOrcaGeInfo.NumOrca_PlaCIO, objPlanilhaCInsOrcaGeInfo.Obra_PlaCIO)
            MyBase.Delete(objPlanilhaCInsOrcaGeInfo)
            ' After MyBase.Delete, this block removes the same key from this entity's loaded rows,
            ' if there are any.
            If (Me.RowCount <> 0) Then
                ' The cursor and filter are saved because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back after the local row is removed.
                ArmazenarPosicaoEFiltro()
                ' Only the seven key fields are copied, since FindByPrimaryKey matches on the key
                ' alone.
                Dim objTestInfo As PlanilhaCInsOrcaGeInfo = New PlanilhaCInsOrcaGeInfo
                objTestInfo.Empresa_PlaCIO = objPlanilhaCInsOrcaGeInfo.Empresa_PlaCIO
                objTestInfo.Obra_PlaCIO = objPlanilhaCInsOrcaGeInfo.Obra_PlaCIO
                objTestInfo.NumOrca_PlaCIO = objPlanilhaCInsOrcaGeInfo.NumOrca_PlaCIO
                objTestInfo.Item_PlaCIO = objPlanilhaCInsOrcaGeInfo.Item_PlaCIO
                objTestInfo.Comp_PlaCIO = objPlanilhaCInsOrcaGeInfo.Comp_PlaCIO
                objTestInfo.Ins_PlaCIO = objPlanilhaCInsOrcaGeInfo.Ins_PlaCIO
                objTestInfo.NumGe_PlaCIO = objPlanilhaCInsOrcaGeInfo.NumGe_PlaCIO
                FindByPrimaryKey(objTestInfo)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row, which is the one just found. AcceptChanges
                    ' follows so that the removal is settled in the loaded rows and is not left
                    ' pending.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub

    Public Overloads Function GetInfoData() As PlanilhaCInsOrcaGeInfo
        Dim objPlanilhaCInsOrcaGeInfo As PlanilhaCInsOrcaGeInfo = New PlanilhaCInsOrcaGeInfo
        ' Fields are copied only when there is a current row. When EOF or BOF holds, the info is
        ' returned with its defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objPlanilhaCInsOrcaGeInfo.Empresa_PlaCIO = Me.Empresa_PlaCIO
            objPlanilhaCInsOrcaGeInfo.Obra_PlaCIO = Me.Obra_PlaCIO
            objPlanilhaCInsOrcaGeInfo.NumOrca_PlaCIO = Me.NumOrca_PlaCIO
            objPlanilhaCInsOrcaGeInfo.Item_PlaCIO = Me.Item_PlaCIO
            objPlanilhaCInsOrcaGeInfo.Comp_PlaCIO = Me.Comp_PlaCIO
            objPlanilhaCInsOrcaGeInfo.Ins_PlaCIO = Me.Ins_PlaCIO
            ' A null DMT_PlaCIO is not copied, so the returned info keeps the DMT_PlaCIO value it
            ' had when it was created.
            If Not Me.IsColumnNull("DMT_PlaCIO") Then
                objPlanilhaCInsOrcaGeInfo.DMT_PlaCIO = Me.DMT_PlaCIO
            End If
            objPlanilhaCInsOrcaGeInfo.NumGe_PlaCIO = Me.NumGe_PlaCIO
        End If
        Return objPlanilhaCInsOrcaGeInfo
    End Function
#End Region	

End Class
