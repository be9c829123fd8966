' Maps the PlanilhaCronograma table onto an SqlClientEntity that holds loaded rows and reads and
' writes the current row through typed and string properties. The table is keyed by six columns,
' and Qtde_plm is its one non-key value. Load methods build SQL text that starts with a parameter
' declaration prefix. The insert, update and delete command builders take their parameters from
' the shared Parameters factory in one fixed column order. The Where, Aggregate and Joins
' properties each lazily create one helper per entity, which registers conditions on the base
' Query and caches per-column objects until reset. The Info-based AddNew, Insert and Alter run the
' required-field check before reaching the base class, and Delete also removes the matching loaded
' row while keeping the cursor position and filter.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Text
Imports UAUADODB


''' <summary>
''' The table name, column list, key and SQL text live here, while row storage, cursor movement, SQL
''' execution and the Query object come from the MyBase calls into SqlClientEntity.
''' </summary>
Public MustInherit Class _PlanilhaCronograma
    Inherits SqlClientEntity

#Region " Contructor "
    ''' <summary>
    ''' QuerySource must be set before any load, command builder or where parameter runs, because
    ''' each of them reads it to name the table.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "PlanilhaCronograma"
	End Sub
#End Region

#Region " AddNew "

    ''' <summary>
    ''' AddNew(PlanilhaCronogramaInfo) calls MyBase.AddNew directly, so it does not pass through
    ''' this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()


    End Sub

#End Region

#Region " LoadAll "

    ''' <summary>
    ''' Loads every row with no filter. The empty parameter list goes to LoadFromSql as Nothing, and
    ''' the Boolean returned is the base method's result.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function


#End Region

#Region " Primary Key Load Methods "

	''' <summary>
	''' Loads the row that matches all six key columns. Values go into the list in the
	''' CreateParameters order (Empresa, Obra, NumOrca, Serv, Item, Periodo), not in the
	''' alphabetical order of this signature and of GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_plm As Int16, ByVal Item_plm As String, ByVal NumOrca_plm As Int32, ByVal Obra_plm As String, ByVal Periodo_plm As DateTime, ByVal Serv_plm As String) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary

		Dim wherePrimaryKey As String = ""

		listaParametros.Add(Parameters.Empresa_plm, Empresa_plm)
		listaParametros.Add(Parameters.Obra_plm, Obra_plm)
		listaParametros.Add(Parameters.NumOrca_plm, NumOrca_plm)
		listaParametros.Add(Parameters.Serv_plm, Serv_plm)
		listaParametros.Add(Parameters.Item_plm, Item_plm)
		listaParametros.Add(Parameters.Periodo_plm, Periodo_plm)

        ' The declaration prefix comes from the same list that LoadFromSql later receives, so the
        ' names declared in the text and the bound values come from one source.
        Dim declaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' query is built while wherePrimaryKey is still empty, so this line ends at "WHERE ". The
        ' key condition is fetched on the next line and appended in the LoadFromSql call. Moving
        ' the fetch above this line without dropping that later concatenation would put the
        ' condition in twice.
        Dim query As String = declaracaoParametros & "SELECT * FROM [" & QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = GetWherePrimaryKey()
        
        Return MyBase.LoadFromSql(query & wherePrimaryKey, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region " Parameters "

	''' <summary>
	''' Factory for the ADO parameter of each column. Every Get calls CriaADODBAParameter again, so
	''' nothing is cached here. The names carry an @ prefix, which the insert builder and
	''' AddJoinCondition strip to get back the bare column name.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_plm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_plm", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_plm As UAUADODB.Parameter
			Get
				' The VarChar parameters pass sizes 5, 10 and 50, while the fixed-width types pass
				' 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_plm", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumOrca_plm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_plm", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_plm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_plm", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Item_plm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_plm", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Periodo_plm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Periodo_plm", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_plm As UAUADODB.Parameter
			Get
				' Unlike the others, Qtde_plm passes an ADO DataTypeEnum instead of an SqlDbType,
				' followed by two numeric arguments, 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_plm", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

	End Class

#End Region

#Region " PlanilhaCronogramaColumnNames "

	''' <summary>
	''' COM-facing copy of the column names as instance properties. The ComVisible(False)
	''' ColumnNames constants below serve .NET callers, and both return the same seven strings.
	''' </summary>
	<ComClass()> _
	Public Class PlanilhaCronogramaColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property Empresa_plm() As String
			Get
				Return "Empresa_plm"
			End Get
		End Property

		Public ReadOnly Property Obra_plm() As String
			Get
				Return "Obra_plm"
			End Get
		End Property

		Public ReadOnly Property NumOrca_plm() As String
			Get
				Return "NumOrca_plm"
			End Get
		End Property

		Public ReadOnly Property Serv_plm() As String
			Get
				Return "Serv_plm"
			End Get
		End Property

		Public ReadOnly Property Item_plm() As String
			Get
				Return "Item_plm"
			End Get
		End Property

		Public ReadOnly Property Periodo_plm() As String
			Get
				Return "Periodo_plm"
			End Get
		End Property

		Public ReadOnly Property Qtde_plm() As String
			Get
				Return "Qtde_plm"
			End Get
		End Property

	End Class

	''' <summary>
	''' Creates the column-name object on first call and returns that same instance on every later
	''' call for this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As PlanilhaCronogramaColumnNames
		If (_colunas Is Nothing) Then
			_colunas = new PlanilhaCronogramaColumnNames()	
		End If
		Return _colunas
	End Function

	Private _colunas As PlanilhaCronogramaColumnNames

#End Region

#Region " ColumnNames "

	<ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' These constants are the names that the WhereClause and AggregateClause tear-offs pass to
		''' WhereParameter and AggregateParameter.
		''' </summary>
		Public Const Empresa_plm As String = "Empresa_plm"
		Public Const Obra_plm As String = "Obra_plm"
		Public Const NumOrca_plm As String = "NumOrca_plm"
		Public Const Serv_plm As String = "Serv_plm"
		Public Const Item_plm As String = "Item_plm"
		Public Const Periodo_plm As String = "Periodo_plm"
		Public Const Qtde_plm As String = "Qtde_plm"
	End Class

#End Region

#Region " Columns Struct "

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot, together with the
	''' column name, to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_plm As UAUADODB.Field
		Public Property Obra_plm As UAUADODB.Field
		Public Property NumOrca_plm As UAUADODB.Field
		Public Property Serv_plm As UAUADODB.Field
		Public Property Item_plm As UAUADODB.Field
		Public Property Periodo_plm As UAUADODB.Field
		Public Property Qtde_plm As UAUADODB.Field

	End Class
	''' <summary>
	''' One MyFields per entity instance, shared by all typed and string properties.
	''' </summary>
	Private fields As new MyFields()
	
#End Region

#Region " Properties "


    ''' <summary>
    ''' Typed accessors on the current row. Each resolves the field through GetField, then converts
    ''' with the matching base Get or Set helper. The string properties, AddNew(info) and
    ''' GetInfoData all go through these accessors, so an override here affects them as well.
    ''' </summary>
    Public Overridable Property Empresa_plm As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_plm, "Empresa_plm"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_plm, "Empresa_plm"), Value)
        End Set
    End Property

    Public Overridable Property Obra_plm As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_plm, "Obra_plm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_plm, "Obra_plm"), Value)
        End Set
    End Property

    Public Overridable Property NumOrca_plm As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumOrca_plm, "NumOrca_plm"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumOrca_plm, "NumOrca_plm"), Value)
        End Set
    End Property

    Public Overridable Property Serv_plm As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Serv_plm, "Serv_plm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Serv_plm, "Serv_plm"), Value)
        End Set
    End Property

    Public Overridable Property Item_plm As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_plm, "Item_plm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_plm, "Item_plm"), Value)
        End Set
    End Property

    Public Overridable Property Periodo_plm As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Periodo_plm, "Periodo_plm"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Periodo_plm, "Periodo_plm"), Value)
        End Set
    End Property

    Public Overridable Property Qtde_plm As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_plm, "Qtde_plm"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_plm, "Qtde_plm"), Value)
        End Set
    End Property


#End Region

#Region " String Properties "

    ''' <summary>
    ''' The s_ properties map SQL NULL to String.Empty when reading, and map String.Empty to SQL
    ''' NULL when writing.
    ''' </summary>
    Public Overridable Property s_Empresa_plm As String
        Get
            If Me.IsColumnNull("Empresa_plm") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_plm, "Empresa_plm"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In VB, comparing a string to String.Empty with = is also true for Nothing, so both
            ' "" and Nothing set the column to NULL.
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_plm")
            Else
                ' Non-empty text is converted by SetShortAsString, and the result goes through the
                ' typed Empresa_plm setter. For example, "3" becomes the Int16 written to the row.
                Me.Empresa_plm = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_plm As String
        Get
            If Me.IsColumnNull("Obra_plm") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_plm, "Obra_plm"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Because "" means NULL here, an empty string can reach Obra_plm only through the
            ' typed Obra_plm property, not through s_Obra_plm.
            If String.Empty = value Then
                Me.SetColumnNull("Obra_plm")
            Else
                Me.Obra_plm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumOrca_plm As String
        Get
            If Me.IsColumnNull("NumOrca_plm") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOrca_plm, "NumOrca_plm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumOrca_plm")
            Else
                Me.NumOrca_plm = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_plm As String
        Get
            If Me.IsColumnNull("Serv_plm") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_plm, "Serv_plm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Serv_plm")
            Else
                Me.Serv_plm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_plm As String
        Get
            If Me.IsColumnNull("Item_plm") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_plm, "Item_plm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Item_plm")
            Else
                Me.Item_plm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Periodo_plm As String
        Get
            If Me.IsColumnNull("Periodo_plm") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Periodo_plm, "Periodo_plm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Periodo_plm")
            Else
                ' Non-empty text is converted by SetDateTimeAsString before it reaches the typed
                ' Periodo_plm setter.
                Me.Periodo_plm = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_plm As String
        Get
            If Me.IsColumnNull("Qtde_plm") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_plm, "Qtde_plm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Qtde_plm")
            Else
                Me.Qtde_plm = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region " Where Clause "
    ''' <summary>
    ''' Builds WHERE conditions on the entity's Query. It keeps at most one cached WhereParameter
    ''' per column, and that cache lasts until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use. It gives uncached access: each of its getters adds a new condition
		''' every time it is read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
		    	If _tearOff Is Nothing Then
		        	_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Use this class to put a column in the WHERE more than once. Two reads of
		''' TearOff.Periodo_plm register two separate WhereParameters, for example one for each end
		''' of a range.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_plm() As WhereParameter
				Get
					' Each read builds an Equal condition for this column, registers it under
					' QuerySource, and returns it so the caller can change the value or operand.
					' The nested class can reach the private _entity of WhereClause.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_plm, Parameters.Empresa_plm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_plm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_plm, Parameters.Obra_plm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_plm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOrca_plm, Parameters.NumOrca_plm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_plm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_plm, Parameters.Serv_plm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_plm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_plm, Parameters.Item_plm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Periodo_plm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Periodo_plm, Parameters.Periodo_plm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_plm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_plm, Parameters.Qtde_plm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read adds a condition through TearOff, and later reads return that same
		''' object, so repeated use of Where.Empresa_plm adds only one condition.
		''' </summary>
		Public ReadOnly Property Empresa_plm() As WhereParameter 
			Get
				If _Empresa_plm_W Is Nothing Then
					_Empresa_plm_W = TearOff.Empresa_plm
				End If
				Return _Empresa_plm_W
			End Get
		End Property

		Public ReadOnly Property Obra_plm() As WhereParameter 
			Get
				If _Obra_plm_W Is Nothing Then
					_Obra_plm_W = TearOff.Obra_plm
				End If
				Return _Obra_plm_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_plm() As WhereParameter 
			Get
				If _NumOrca_plm_W Is Nothing Then
					_NumOrca_plm_W = TearOff.NumOrca_plm
				End If
				Return _NumOrca_plm_W
			End Get
		End Property

		Public ReadOnly Property Serv_plm() As WhereParameter 
			Get
				If _Serv_plm_W Is Nothing Then
					_Serv_plm_W = TearOff.Serv_plm
				End If
				Return _Serv_plm_W
			End Get
		End Property

		Public ReadOnly Property Item_plm() As WhereParameter 
			Get
				If _Item_plm_W Is Nothing Then
					_Item_plm_W = TearOff.Item_plm
				End If
				Return _Item_plm_W
			End Get
		End Property

		Public ReadOnly Property Periodo_plm() As WhereParameter 
			Get
				If _Periodo_plm_W Is Nothing Then
					_Periodo_plm_W = TearOff.Periodo_plm
				End If
				Return _Periodo_plm_W
			End Get
		End Property

		Public ReadOnly Property Qtde_plm() As WhereParameter 
			Get
				If _Qtde_plm_W Is Nothing Then
					_Qtde_plm_W = TearOff.Qtde_plm
				End If
				Return _Qtde_plm_W
			End Get
		End Property


		Private _Empresa_plm_W As WhereParameter = Nothing
		Private _Obra_plm_W As WhereParameter = Nothing
		Private _NumOrca_plm_W As WhereParameter = Nothing
		Private _Serv_plm_W As WhereParameter = Nothing
		Private _Item_plm_W As WhereParameter = Nothing
		Private _Periodo_plm_W As WhereParameter = Nothing
		Private _Qtde_plm_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached parameter and flushes the Query's where list in one step. If these
		''' fell out of sync, a cached property would hand back a condition no longer in the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_plm_W = Nothing
		_Obra_plm_W = Nothing
		_NumOrca_plm_W = Nothing
		_Serv_plm_W = Nothing
		_Item_plm_W = Nothing
		_Periodo_plm_W = Nothing
		_Qtde_plm_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' One WhereClause per entity, created on first access and bound to this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region " Aggregate Clause "
    ''' <summary>
    ''' Same pattern as WhereClause, but it registers AggregateParameters through
    ''' AddAggregateParameter and keeps its own per-column cache.
    ''' </summary>
    <ComVisible(False)> _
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

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_plm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_plm, Parameters.Empresa_plm)
					' Each read registers a new aggregate for this column. The properties of
					' AggregateClause cache the first one, so they add at most one per column.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_plm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_plm, Parameters.Obra_plm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_plm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOrca_plm, Parameters.NumOrca_plm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_plm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_plm, Parameters.Serv_plm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_plm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_plm, Parameters.Item_plm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Periodo_plm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Periodo_plm, Parameters.Periodo_plm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_plm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_plm, Parameters.Qtde_plm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' The first read adds the aggregate, and later reads return the same object until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_plm() As AggregateParameter 
			Get
				If _Empresa_plm_W Is Nothing Then
					_Empresa_plm_W = TearOff.Empresa_plm
				End If
				Return _Empresa_plm_W
			End Get
		End Property

		Public ReadOnly Property Obra_plm() As AggregateParameter 
			Get
				If _Obra_plm_W Is Nothing Then
					_Obra_plm_W = TearOff.Obra_plm
				End If
				Return _Obra_plm_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_plm() As AggregateParameter 
			Get
				If _NumOrca_plm_W Is Nothing Then
					_NumOrca_plm_W = TearOff.NumOrca_plm
				End If
				Return _NumOrca_plm_W
			End Get
		End Property

		Public ReadOnly Property Serv_plm() As AggregateParameter 
			Get
				If _Serv_plm_W Is Nothing Then
					_Serv_plm_W = TearOff.Serv_plm
				End If
				Return _Serv_plm_W
			End Get
		End Property

		Public ReadOnly Property Item_plm() As AggregateParameter 
			Get
				If _Item_plm_W Is Nothing Then
					_Item_plm_W = TearOff.Item_plm
				End If
				Return _Item_plm_W
			End Get
		End Property

		Public ReadOnly Property Periodo_plm() As AggregateParameter 
			Get
				If _Periodo_plm_W Is Nothing Then
					_Periodo_plm_W = TearOff.Periodo_plm
				End If
				Return _Periodo_plm_W
			End Get
		End Property

		Public ReadOnly Property Qtde_plm() As AggregateParameter 
			Get
				If _Qtde_plm_W Is Nothing Then
					_Qtde_plm_W = TearOff.Qtde_plm
				End If
				Return _Qtde_plm_W
			End Get
		End Property


		Private _Empresa_plm_W As AggregateParameter = Nothing
		Private _Obra_plm_W As AggregateParameter = Nothing
		Private _NumOrca_plm_W As AggregateParameter = Nothing
		Private _Serv_plm_W As AggregateParameter = Nothing
		Private _Item_plm_W As AggregateParameter = Nothing
		Private _Periodo_plm_W As AggregateParameter = Nothing
		Private _Qtde_plm_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

		_Empresa_plm_W = Nothing
		_Obra_plm_W = Nothing
		_NumOrca_plm_W = Nothing
		_Serv_plm_W = Nothing
		_Item_plm_W = Nothing
		_Periodo_plm_W = Nothing
		_Qtde_plm_W = Nothing
				' Flushes the aggregates on the Query after the cache is cleared, matching
				' WhereClauseReset.
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' One AggregateClause per entity, created on first access.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region " Insert "

	''' <summary>
	''' Builds an INSERT over all seven columns, with one positional ? per parameter, so values bind
	''' by the order CreateParameters appends them.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim columns As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		For Each parametro As UAUADODB.Parameter In cmd.Parameters

			columns.Append("[")
			' Stripping the @ turns the parameter name back into the column name, for example
			' @Obra_plm becomes [Obra_plm].
			columns.Append(parametro.Name.Replace("@",""))
			columns.Append("],")
			values.Append("?,")

		Next

		' ToString(0, Length - 1) drops the trailing comma. With seven parameters, the values list
		' is "?,?,?,?,?,?,?".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd

	End Function

#End Region

#Region " Update "

	''' <summary>
	''' Uses the same seven parameters as the insert and leaves the statement text to GetSQLUpdate,
	''' which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
		Return cmd
	End Function

#End Region

#Region " Delete "

	''' <summary>
	''' Builds a DELETE limited to the current key. Its text is a declaration prefix built from the
	''' command's parameters, followed by the DELETE.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    
		Dim strSql As New StringBuilder()
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the six key columns are appended, in the same order as CreateParameters. Qtde_plm
		' is left out because it is not part of the key.
		cmd.Parameters.Append(Parameters.Empresa_plm)
		cmd.Parameters.Append(Parameters.Obra_plm)
		cmd.Parameters.Append(Parameters.NumOrca_plm)
		cmd.Parameters.Append(Parameters.Serv_plm)
		cmd.Parameters.Append(Parameters.Item_plm)
		cmd.Parameters.Append(Parameters.Periodo_plm)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The base GetWherePrimaryKey supplies the condition, the same source LoadByPrimaryKey
        ' uses.
        cmd.CommandText += ("DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey())

		Return cmd
   
	End Function
#End Region

#Region " Set Parameters "

	''' <summary>
	''' The order set here defines the ? positions in the INSERT and the parameter order for
	''' GetSQLUpdate. Reordering these lines changes which value lands in which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_plm)
		cmd.Parameters.Append(Parameters.Obra_plm)
		cmd.Parameters.Append(Parameters.NumOrca_plm)
		cmd.Parameters.Append(Parameters.Serv_plm)
		cmd.Parameters.Append(Parameters.Item_plm)
		cmd.Parameters.Append(Parameters.Periodo_plm)
		cmd.Parameters.Append(Parameters.Qtde_plm)

	End Sub

#End Region

#Region " PrimaryKeyFieldNames "

	Protected Overrides Function GetPrimaryKeyFields () As String()
		' The six key columns in alphabetical order. This differs from the order in which
		' parameters are appended, so code that pairs the two must match by name.
		Return New String() { "Empresa_plm","Item_plm","NumOrca_plm","Obra_plm","Periodo_plm","Serv_plm"}
	End Function


#End Region

#Region " Paginatio SP"

	''' <summary>
	''' Moves the cursor to row Index, counted from zero. It always rewinds first and then steps
	''' forward, so the cost grows with Index.
	''' </summary>
	Public Sub [Item](ByVal Index As Int32)

		Dim i As Int32

		' An Index at or past RowCount steps to the last row. With 5 rows and Index 7,
		' four MoveNext calls leave the cursor on the last row.
		If Index >= MyBase.RowCount Then
		
			MyBase.Rewind()
		
			' An upper bound of RowCount - 2 gives RowCount - 1 moves. With zero rows, the loop
			' body never runs and the cursor stays rewound.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		
		Else
		
			' Zero and negative indexes both land on the first row. For example, Index 2 with 5
			' rows rewinds and calls MoveNext twice, leaving the cursor on the third row.
			If Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				For i = 0 To (Index - 1)
					MyBase.MoveNext()
				Next
			End If
		End If
	
	End Sub

#End Region

#Region " JoinClause "

	''' <summary>
	''' Wraps one JoinParameter from the Joins list. It adds join conditions and result columns to
	''' that join and caches one condition per column of this table.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the join's conditions and the cached per-column conditions together, so no cached
		''' property returns a condition that was removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_plm_J = Nothing
			_Obra_plm_J = Nothing
			_NumOrca_plm_J = Nothing
			_Serv_plm_J = Nothing
			_Item_plm_J = Nothing
			_Periodo_plm_J = Nothing
			_Qtde_plm_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition for a column, creating it only if none exists under the same
		''' key. If the key already exists, the Operand argument is ignored and the stored condition
		''' is returned.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condicao As JoinCondition
			Dim nomeColuna As String

			If FromJoinClause Is Nothing Then
				nomeColuna = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source join, the key is qualified by that join's alias. For example,
				' alias P and parameter @Obra_plm give "[P].[Obra_plm]", while with no source join
				' the key is just "Obra_plm".
				nomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(nomeColuna) Then
				condicao = _joinparameter.JoinConditions(nomeColuna)
			Else
				condicao = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condicao)
			End If

			Return condicao
		End Function

		''' <summary>
		''' Per-column access to the join conditions, keyed by the bare column name. Unlike the
		''' where tear-off, reading the same column twice returns the stored condition instead of
		''' adding a second one.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_plm() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Empresa_plm") Then
						condicao = _clause.JoinConditions("Empresa_plm")
					Else
						' Only newly added conditions pass the table name "PlanilhaCronograma" as
						' the last argument, whereas AddJoinCondition passes Nothing there.
						condicao = New JoinCondition("Empresa_plm", Parameters.Empresa_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronograma")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Obra_plm() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Obra_plm") Then
						condicao = _clause.JoinConditions("Obra_plm")
					Else
						condicao = New JoinCondition("Obra_plm", Parameters.Obra_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronograma")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property NumOrca_plm() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumOrca_plm") Then
						condicao = _clause.JoinConditions("NumOrca_plm")
					Else
						condicao = New JoinCondition("NumOrca_plm", Parameters.NumOrca_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronograma")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Serv_plm() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Serv_plm") Then
						condicao = _clause.JoinConditions("Serv_plm")
					Else
						condicao = New JoinCondition("Serv_plm", Parameters.Serv_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronograma")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Item_plm() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Item_plm") Then
						condicao = _clause.JoinConditions("Item_plm")
					Else
						condicao = New JoinCondition("Item_plm", Parameters.Item_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronograma")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Periodo_plm() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Periodo_plm") Then
						condicao = _clause.JoinConditions("Periodo_plm")
					Else
						condicao = New JoinCondition("Periodo_plm", Parameters.Periodo_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronograma")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Qtde_plm() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Qtde_plm") Then
						condicao = _clause.JoinConditions("Qtde_plm")
					Else
						condicao = New JoinCondition("Qtde_plm", Parameters.Qtde_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronograma")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' This cache lives only as long as this JoinClause. The JoinsProxy indexer builds a new
		''' wrapper on each lookup, so a new wrapper finds the same condition again through the key
		''' lookup in TearOff.
		''' </summary>
		Public ReadOnly Property Empresa_plm() As JoinCondition
			Get
				If _Empresa_plm_J Is Nothing Then
					_Empresa_plm_J = TearOff.Empresa_plm
				End If
				Return _Empresa_plm_J
			End Get
		End Property

		Public ReadOnly Property Obra_plm() As JoinCondition
			Get
				If _Obra_plm_J Is Nothing Then
					_Obra_plm_J = TearOff.Obra_plm
				End If
				Return _Obra_plm_J
			End Get
		End Property

		Public ReadOnly Property NumOrca_plm() As JoinCondition
			Get
				If _NumOrca_plm_J Is Nothing Then
					_NumOrca_plm_J = TearOff.NumOrca_plm
				End If
				Return _NumOrca_plm_J
			End Get
		End Property

		Public ReadOnly Property Serv_plm() As JoinCondition
			Get
				If _Serv_plm_J Is Nothing Then
					_Serv_plm_J = TearOff.Serv_plm
				End If
				Return _Serv_plm_J
			End Get
		End Property

		Public ReadOnly Property Item_plm() As JoinCondition
			Get
				If _Item_plm_J Is Nothing Then
					_Item_plm_J = TearOff.Item_plm
				End If
				Return _Item_plm_J
			End Get
		End Property

		Public ReadOnly Property Periodo_plm() As JoinCondition
			Get
				If _Periodo_plm_J Is Nothing Then
					_Periodo_plm_J = TearOff.Periodo_plm
				End If
				Return _Periodo_plm_J
			End Get
		End Property

		Public ReadOnly Property Qtde_plm() As JoinCondition
			Get
				If _Qtde_plm_J Is Nothing Then
					_Qtde_plm_J = TearOff.Qtde_plm
				End If
				Return _Qtde_plm_J
			End Get
		End Property

		Private _Empresa_plm_J As JoinCondition = Nothing
		Private _Obra_plm_J As JoinCondition = Nothing
		Private _NumOrca_plm_J As JoinCondition = Nothing
		Private _Serv_plm_J As JoinCondition = Nothing
		Private _Item_plm_J As JoinCondition = Nothing
		Private _Periodo_plm_J As JoinCondition = Nothing
		Private _Qtde_plm_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Exposes the joins registered on the Query, indexed by alias, and wraps each one in a
	''' JoinClause for column-level access.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Each lookup returns a new JoinClause around the stored JoinParameter. An
					' unknown alias returns Nothing, so callers must check before use.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	''' <summary>
	''' The list is created once and handed to Query.SetJoins on first access. Later joins are added
	''' to that same list, which the query already holds.
	''' </summary>
	Public ReadOnly Property [Joins] As JoinsProxy
	Get
		If _joins Is Nothing Then
			_joins = new JoinsProxy()
			MyBase.Query.SetJoins(_joins)
		End If

		Return _joins
	End Get
	End Property

	Private _joins As JoinsProxy = Nothing
	
#End Region


#Region "  Valida dados antes do insert metodo parcial"
    Private Sub ValidaDados(ByVal objPlanilhaCronogramaInfo as PlanilhaCronogramaInfo )
        Try
            ' Any failure from the required-field check is rethrown unchanged, so callers see the
            ' ExceptionValoresInvalidos it raises.
            ValidaDadosNotNull(objPlanilhaCronogramaInfo)
         Catch ex As Exception
                Throw 
            End Try

    End Sub
#End Region

#Region " Valida delete antes de executar o comando de acordo com a PK "
    Private Sub ValidaDELETE(ByVal Empresa_plm As Int16 , ByVal Item_plm As String , ByVal NumOrca_plm As Int32 , ByVal Obra_plm As String , ByVal Periodo_plm As DateTime , ByVal Serv_plm As String)
     End Sub
#End Region

#Region "  Valida se os campos obrigatorios foram informados"
	''' <summary>
	''' Collects the name of each missing required field and throws once for all of them.
	''' Empresa_plm, NumOrca_plm and Qtde_plm are value types and are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPlanilhaCronogramaInfo As PlanilhaCronogramaInfo)
        Dim Msg as String=""
        Try

            'Isso valida que o Campo tem que ser diferente de nothing...            
            If objPlanilhaCronogramaInfo.Obra_plm Is nothing Then
              Msg &= "Obra_plm,"
            End If
            If objPlanilhaCronogramaInfo.Serv_plm Is nothing Then
              Msg &= "Serv_plm,"
            End If
            If objPlanilhaCronogramaInfo.Item_plm Is nothing Then
              Msg &= "Item_plm,"
            End If
            ' Periodo_plm is a DateTime, which cannot be Nothing, so it is treated as missing when
            ' it equals this fixed date literal.
            If objPlanilhaCronogramaInfo.Periodo_plm = CDate("#12:00:00 AM#") Then
              Msg &= "Periodo_plm,"
            End If

            ' Each name is followed by a comma. For example, missing Obra_plm and Item_plm give
            ' "Obra_plm,Item_plm,", which becomes the second argument of the exception.
            If Not Msg = "" then
                Throw New ExceptionValoresInvalidos("", Msg )
            End If
        Catch ex as Exception
            Throw
        End Try

    End Sub
#End Region

#Region " Add New de acordo com a PK "
	''' <summary>
	''' Adds the Info values to the loaded rows. If a loaded row already has the same key, that row
	''' is overwritten instead of a second one being added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPlanilhaCronogramaInfo as PlanilhaCronogramaInfo)
        Try
	        ValidaDados(objPlanilhaCronogramaInfo)            
			' With rows loaded, FindByPrimaryKey runs first, and the EOF test after it decides
			' whether a match exists. An empty set skips the search and adds a row directly.
			If not me.RowCount = 0 Then
				MyBase.FindByPrimaryKey(objPlanilhaCronogramaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' All seven values are written through the typed setters to whichever row is current,
			' either the new row or the matched one.
			me.Empresa_plm = objPlanilhaCronogramaInfo.Empresa_plm
			me.Obra_plm = objPlanilhaCronogramaInfo.Obra_plm
			me.NumOrca_plm = objPlanilhaCronogramaInfo.NumOrca_plm
			me.Serv_plm = objPlanilhaCronogramaInfo.Serv_plm
			me.Item_plm = objPlanilhaCronogramaInfo.Item_plm
			me.Periodo_plm = objPlanilhaCronogramaInfo.Periodo_plm
			me.Qtde_plm = objPlanilhaCronogramaInfo.Qtde_plm

        Catch ex as Exception
            Throw
        End Try
     End Sub
#End Region

#Region " Insert no banco de dados "
	Public Sub Insert(ByVal objPlanilhaCronogramaInfo as PlanilhaCronogramaInfo)
        Try
	    ' Validation runs before the base Insert, so a missing required field throws before the
	    ' base call is made.
	    ValidaDados(objPlanilhaCronogramaInfo)
        MyBase.Insert(objPlanilhaCronogramaInfo)
        Catch ex as Exception
            Throw
        End Try
     End Sub
#End Region

#Region " Alter insere os dados no banco de acordo com a PK "
	Public Sub Alter(ByVal objPlanilhaCronogramaInfo as PlanilhaCronogramaInfo)
        Try
	        ' Same order as Insert: the required-field check first, then the base Alter.
	        ValidaDados(objPlanilhaCronogramaInfo)
            MyBase.Alter(objPlanilhaCronogramaInfo)
        Catch ex as Exception
            Throw
        End Try
     End Sub
#End Region

#Region " Deleta do banco de acordo com a PK "
	''' <summary>
	''' Builds an Info carrying only the six key values, with Qtde_plm left at its default, and
	''' passes it to the Info-based Delete.
	''' </summary>
	Public Sub Delete(ByVal Empresa_plm as Int16, ByVal Item_plm as String, ByVal NumOrca_plm as Int32, ByVal Obra_plm as String, ByVal Periodo_plm as DateTime, ByVal Serv_plm as String)
        Try
	        	ValidaDELETE(Empresa_plm ,  Item_plm ,  NumOrca_plm ,  Obra_plm ,  Periodo_plm ,  Serv_plm )

			Dim objPlanilhaCronogramaInfo As New PlanilhaCronogramaInfo()
			objPlanilhaCronogramaInfo.Empresa_plm = Empresa_plm
			objPlanilhaCronogramaInfo.Obra_plm = Obra_plm
			objPlanilhaCronogramaInfo.NumOrca_plm = NumOrca_plm
			objPlanilhaCronogramaInfo.Serv_plm = Serv_plm
			objPlanilhaCronogramaInfo.Item_plm = Item_plm
			objPlanilhaCronogramaInfo.Periodo_plm = Periodo_plm
			Delete(objPlanilhaCronogramaInfo)

		Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region " Deleta do banco de acordo com o objPlanilhaCronogramaInfo "
    Public Sub Delete(ByVal objPlanilhaCronogramaInfo as PlanilhaCronogramaInfo)
		Dim obj as New PlanilhaCronograma
        Try
			ValidaDELETE(objPlanilhaCronogramaInfo.Empresa_plm ,  objPlanilhaCronogramaInfo.Item_plm ,  objPlanilhaCronogramaInfo.NumOrca_plm ,  objPlanilhaCronogramaInfo.Obra_plm ,  objPlanilhaCronogramaInfo.Periodo_plm ,  objPlanilhaCronogramaInfo.Serv_plm )
			' The base Delete runs first. The loaded rows are touched only after it returns
			' without an exception.
			MyBase.Delete(objPlanilhaCronogramaInfo)

			' With rows loaded, the matching row is also removed from the loaded set. The current
			' position and filter are saved before the search moves the cursor.
			If not me.RowCount = 0 Then
				me.ArmazenarPosicaoEFiltro()
				' The search uses a new Info that carries only the six key fields copied from the
				' argument.
				Dim planilhacronogramainfo_tmp As New PlanilhaCronogramaInfo()

				planilhacronogramainfo_tmp.Empresa_plm = objPlanilhaCronogramaInfo.Empresa_plm
				planilhacronogramainfo_tmp.Obra_plm = objPlanilhaCronogramaInfo.Obra_plm
				planilhacronogramainfo_tmp.NumOrca_plm = objPlanilhaCronogramaInfo.NumOrca_plm
				planilhacronogramainfo_tmp.Serv_plm = objPlanilhaCronogramaInfo.Serv_plm
				planilhacronogramainfo_tmp.Item_plm = objPlanilhaCronogramaInfo.Item_plm
				planilhacronogramainfo_tmp.Periodo_plm = objPlanilhaCronogramaInfo.Periodo_plm
				me.FindByPrimaryKey(planilhacronogramainfo_tmp)

				If Not me.DefaultView.EOF Then
					' Only the current row, the one found by the search, is deleted from the view,
					' and AcceptChanges then applies that change to this row alone.
					me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Restores the position and filter saved before the search, so the caller's cursor
				' state comes back after the removal.
				me.RestaurarPosicaoFiltro()
			End If
        Catch ex as Exception
            Throw
        End Try
     End Sub
#End Region

#Region " Retorna um objeto com todos os dados da tabela  "
    Public Function GetInfoData() As PlanilhaCronogramaInfo
        Dim obj As New PlanilhaCronogramaInfo()
        ' Fields are copied only when neither EOF nor BOF is true, that is, when there is a
        ' current row. Otherwise the caller gets a new, unfilled PlanilhaCronogramaInfo.
        If (Not me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
			' The values are read through the same typed getters as the public properties, so any
			' override of those getters also shapes this copy.
			obj.Empresa_plm = me.Empresa_plm
			obj.Obra_plm = me.Obra_plm
			obj.NumOrca_plm = me.NumOrca_plm
			obj.Serv_plm = me.Serv_plm
			obj.Item_plm = me.Item_plm
			obj.Periodo_plm = me.Periodo_plm
			obj.Qtde_plm = me.Qtde_plm
		End If
		Return obj
    End Function

#End Region

End Class
