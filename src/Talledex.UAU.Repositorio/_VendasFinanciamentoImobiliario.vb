' Maps the VendasFinanciamentoImobiliario table onto a recordset entity whose current row is read
' and written through typed and string properties. Where, Aggregate and Joins build query criteria
' on the entity's Query, and the command builders give the base class the INSERT, UPDATE and
' DELETE statements. Each column is described in parallel places: ColumnNames holds its name,
' Parameters its typed parameter, MyFields its field reference, and each clause class has a
' property for it. Adding or renaming a column therefore means editing every one of these places
' in step. The key is the three columns Empresa_vfi, NumVen_vfi and Obra_vfi, which
' LoadByPrimaryKey, the delete command and the Info-based AddNew and Delete all rely on. The
' Info-based methods validate first and then work through the base class, and Delete also removes
' the matching row from the rows already loaded.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB

Public MustInherit Class _VendasFinanciamentoImobiliario
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one field reference per column; every typed property hands its slot from here to
	''' GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields
	''' <summary>
	''' Created on the first read of Where and then reused, so criteria added through it keep
	''' building on the same Query until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and reused in the same way as the where clause, until
	''' AggregateClauseReset is called.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on the first read of Joins, which is also the only point where it is registered with
	''' the Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Filled lazily by ColumnNamesCOM and then returned on every later call.
	''' </summary>
	Private _ColumnNames As VendasFinanciamentoImobiliarioColumnNames

	Public Sub New()
		' QuerySource is the table name that every generated statement and where parameter uses;
		' LoadAll concatenates it bare, while the other statements wrap it in square brackets.
		Me.QuerySource = "VendasFinanciamentoImobiliario"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

		#Region "DataTable Column Starts Here"		
		#Region "ColumnNames"		
		
		''' <summary>
		''' Mirrors the ColumnNames constants as read-only instance properties on a class marked
		''' ComClass, whereas ColumnNames itself is hidden from COM; both must return the same
		''' strings.
		''' </summary>
		<ComClass()> Public Class VendasFinanciamentoImobiliarioColumnNames
		
			Public ReadOnly Property Empresa_vfi() As String
				Get
					Return "Empresa_vfi"
				End Get
			End Property

			Public ReadOnly Property Obra_vfi() As String
				Get
					Return "Obra_vfi"
				End Get
			End Property

			Public ReadOnly Property NumVen_vfi() As String
				Get
					Return "NumVen_vfi"
				End Get
			End Property

			Public ReadOnly Property DataAssinatura_vfi() As String
				Get
					Return "DataAssinatura_vfi"
				End Get
			End Property

			Public ReadOnly Property ValorFinanciado_vfi() As String
				Get
					Return "ValorFinanciado_vfi"
				End Get
			End Property

			Public ReadOnly Property ValorPreFinanciamento_vfi() As String
				Get
					Return "ValorPreFinanciamento_vfi"
				End Get
			End Property

		End Class	
		
		''' <summary>
		''' Column name constants used by the typed properties, the clause classes and IsColumnNull
		''' calls; each value must equal the database column name exactly.
		''' </summary>
		<ComVisible(False)>Public Class ColumnNames
	
		Public Const Empresa_vfi As String = "Empresa_vfi"
		Public Const Obra_vfi As String = "Obra_vfi"
		Public Const NumVen_vfi As String = "NumVen_vfi"
		Public Const DataAssinatura_vfi As String = "DataAssinatura_vfi"
		Public Const ValorFinanciado_vfi As String = "ValorFinanciado_vfi"
		Public Const ValorPreFinanciamento_vfi As String = "ValorPreFinanciamento_vfi"

		End Class
		
		#End Region
		
		#Region "Properties"
			''' <summary>
			''' The typed accessors work on the current row and do no null check of their own; the
			''' s_ properties and GetInfoData call IsColumnNull before reading.
			''' </summary>
			Public Overridable Property Empresa_vfi() As Int16
				Get
					Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vfi, ColumnNames.Empresa_vfi))
				End Get
				Set(ByVal Value As Int16)
					MyBase.SetShort(MyBase.GetField(fields.Empresa_vfi, ColumnNames.Empresa_vfi), Value)
				End Set
			End Property

			Public Overridable Property Obra_vfi() As String
				Get
					Return MyBase.GetString(MyBase.GetField(fields.Obra_vfi, ColumnNames.Obra_vfi))
				End Get
				Set(ByVal Value As String)
					MyBase.SetString(MyBase.GetField(fields.Obra_vfi, ColumnNames.Obra_vfi), Value)
				End Set
			End Property

			Public Overridable Property NumVen_vfi() As Int32
				Get
					Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_vfi, ColumnNames.NumVen_vfi))
				End Get
				Set(ByVal Value As Int32)
					MyBase.SetInteger(MyBase.GetField(fields.NumVen_vfi, ColumnNames.NumVen_vfi), Value)
				End Set
			End Property

			Public Overridable Property DataAssinatura_vfi() As DateTime
				Get
					Return MyBase.GetDateTime(MyBase.GetField(fields.DataAssinatura_vfi, ColumnNames.DataAssinatura_vfi))
				End Get
				Set(ByVal Value As DateTime)
					MyBase.SetDateTime(MyBase.GetField(fields.DataAssinatura_vfi, ColumnNames.DataAssinatura_vfi), Value)
				End Set
			End Property

			Public Overridable Property ValorFinanciado_vfi() As Double
				Get
					Return MyBase.GetDouble(MyBase.GetField(fields.ValorFinanciado_vfi, ColumnNames.ValorFinanciado_vfi))
				End Get
				Set(ByVal Value As Double)
					MyBase.SetDouble(MyBase.GetField(fields.ValorFinanciado_vfi, ColumnNames.ValorFinanciado_vfi), Value)
				End Set
			End Property

			Public Overridable Property ValorPreFinanciamento_vfi() As Double
				Get
					Return MyBase.GetDouble(MyBase.GetField(fields.ValorPreFinanciamento_vfi, ColumnNames.ValorPreFinanciamento_vfi))
				End Get
				Set(ByVal Value As Double)
					MyBase.SetDouble(MyBase.GetField(fields.ValorPreFinanciamento_vfi, ColumnNames.ValorPreFinanciamento_vfi), Value)
				End Set
			End Property


		#End Region	

		#Region "String Properties"	
		''' <summary>
		''' The string views map null to and from String.Empty: reading a null column gives an empty
		''' string, and assigning an empty string nulls the column, so assigning "" stores null
		''' rather than zero. Any other text is converted by SetShortAsString and written through
		''' Empresa_vfi.
		''' </summary>
		Public Overridable Property s_Empresa_vfi() As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_vfi) Then
					Return String.Empty
				Else
					 Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vfi, ColumnNames.Empresa_vfi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Empresa_vfi)
				Else
					Me.Empresa_vfi = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' For this text column an empty string also becomes null, so an empty Obra_vfi cannot be
		''' stored through this property; assign Obra_vfi directly to store one.
		''' </summary>
		Public Overridable Property s_Obra_vfi() As String
			Get
				If Me.IsColumnNull(ColumnNames.Obra_vfi) Then
					Return String.Empty
				Else
					 Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vfi, ColumnNames.Obra_vfi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Obra_vfi)
				Else
					Me.Obra_vfi = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' An empty string nulls the column; other text goes through SetIntegerAsString and then
		''' the typed NumVen_vfi setter.
		''' </summary>
		Public Overridable Property s_NumVen_vfi() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumVen_vfi) Then
					Return String.Empty
				Else
					 Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVen_vfi, ColumnNames.NumVen_vfi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.NumVen_vfi)
				Else
					Me.NumVen_vfi = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text is converted by GetDateTimeAsString and SetDateTimeAsString, and an empty string
		''' again stands for null in both directions.
		''' </summary>
		Public Overridable Property s_DataAssinatura_vfi() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataAssinatura_vfi) Then
					Return String.Empty
				Else
					 Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAssinatura_vfi, ColumnNames.DataAssinatura_vfi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.DataAssinatura_vfi)
				Else
					Me.DataAssinatura_vfi = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same null-as-empty rule; the numeric text is converted by SetDoubleAsString before the
		''' typed setter stores it.
		''' </summary>
		Public Overridable Property s_ValorFinanciado_vfi() As String
			Get
				If Me.IsColumnNull(ColumnNames.ValorFinanciado_vfi) Then
					Return String.Empty
				Else
					 Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFinanciado_vfi, ColumnNames.ValorFinanciado_vfi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.ValorFinanciado_vfi)
				Else
					Me.ValorFinanciado_vfi = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValorPreFinanciamento_vfi() As String
			Get
				If Me.IsColumnNull(ColumnNames.ValorPreFinanciamento_vfi) Then
					Return String.Empty
				Else
					 Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorPreFinanciamento_vfi, ColumnNames.ValorPreFinanciamento_vfi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.ValorPreFinanciamento_vfi)
				Else
					Me.ValorPreFinanciamento_vfi = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property


		#End Region	

		#Region "Where Clause"
		''' <summary>
		''' Builds equality filters on the entity's Query. Each column property below returns a
		''' single WhereParameter for the life of the clause, whereas a TearOff property creates and
		''' registers a new one on every read.
		''' </summary>
		<ComVisible(False)>Public Class WhereClause
	
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
            ''' <summary>
            ''' Created on first use and then reused; the cached column properties of this class
            ''' obtain their parameters through it.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffWhereParameter
                Get
	                If _tearOff Is Nothing Then
                        _tearOff = New TearOffWhereParameter(Me)
                    End If

                    Return _tearOff
                End Get
            End Property

		#Region "TearOff's"		
        ''' <summary>
        ''' Factory for where parameters; it reaches the entity through the enclosing clause's
        ''' private _entity.
        ''' </summary>
        <ComVisible(False)>Public Class TearOffWhereParameter
	
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
			
	
			Public ReadOnly Property Empresa_vfi() As WhereParameter
				Get
					' Every read constructs a parameter with the Equal operand and registers it
					' under QuerySource at once, so reading the same TearOff property twice
					' registers two filters on that column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vfi, Parameters.Empresa_vfi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				    Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vfi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vfi, Parameters.Obra_vfi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				    Return where
				End Get
			End Property

			Public ReadOnly Property NumVen_vfi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_vfi, Parameters.NumVen_vfi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				    Return where
				End Get
			End Property

			Public ReadOnly Property DataAssinatura_vfi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAssinatura_vfi, Parameters.DataAssinatura_vfi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				    Return where
				End Get
			End Property

			Public ReadOnly Property ValorFinanciado_vfi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFinanciado_vfi, Parameters.ValorFinanciado_vfi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				    Return where
				End Get
			End Property

			Public ReadOnly Property ValorPreFinanciamento_vfi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPreFinanciamento_vfi, Parameters.ValorPreFinanciamento_vfi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				    Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

    ''' <summary>
    ''' Clears the cached parameters and the Query's where list together. Clearing only the caches
    ''' would leave the old filters in the query, and clearing only the query would leave the
    ''' properties returning parameters that are no longer in it.
    ''' </summary>
    Public Sub WhereClauseReset()

		_Empresa_vfi_W = Nothing
		_Obra_vfi_W = Nothing
		_NumVen_vfi_W = Nothing
		_DataAssinatura_vfi_W = Nothing
		_ValorFinanciado_vfi_W = Nothing
		_ValorPreFinanciamento_vfi_W = Nothing
        Me._entity.Query.FlushWhereParameters()

    End Sub
	
		Private _Empresa_vfi_W As WhereParameter = Nothing
		Public ReadOnly Property Empresa_vfi() As WhereParameter 
			Get
				' The first read registers the parameter through TearOff; later reads return the
				' same object, so setting its value or operand again changes that one filter
				' instead of adding another.
				If _Empresa_vfi_W Is Nothing Then
					_Empresa_vfi_W = TearOff.Empresa_vfi
				End If
				Return _Empresa_vfi_W
			End Get
		End Property

		Private _Obra_vfi_W As WhereParameter = Nothing
		Public ReadOnly Property Obra_vfi() As WhereParameter 
			Get
				If _Obra_vfi_W Is Nothing Then
					_Obra_vfi_W = TearOff.Obra_vfi
				End If
				Return _Obra_vfi_W
			End Get
		End Property

		Private _NumVen_vfi_W As WhereParameter = Nothing
		Public ReadOnly Property NumVen_vfi() As WhereParameter 
			Get
				If _NumVen_vfi_W Is Nothing Then
					_NumVen_vfi_W = TearOff.NumVen_vfi
				End If
				Return _NumVen_vfi_W
			End Get
		End Property

		Private _DataAssinatura_vfi_W As WhereParameter = Nothing
		Public ReadOnly Property DataAssinatura_vfi() As WhereParameter 
			Get
				If _DataAssinatura_vfi_W Is Nothing Then
					_DataAssinatura_vfi_W = TearOff.DataAssinatura_vfi
				End If
				Return _DataAssinatura_vfi_W
			End Get
		End Property

		Private _ValorFinanciado_vfi_W As WhereParameter = Nothing
		Public ReadOnly Property ValorFinanciado_vfi() As WhereParameter 
			Get
				If _ValorFinanciado_vfi_W Is Nothing Then
					_ValorFinanciado_vfi_W = TearOff.ValorFinanciado_vfi
				End If
				Return _ValorFinanciado_vfi_W
			End Get
		End Property

		Private _ValorPreFinanciamento_vfi_W As WhereParameter = Nothing
		Public ReadOnly Property ValorPreFinanciamento_vfi() As WhereParameter 
			Get
				If _ValorPreFinanciamento_vfi_W Is Nothing Then
					_ValorPreFinanciamento_vfi_W = TearOff.ValorPreFinanciamento_vfi
				End If
				Return _ValorPreFinanciamento_vfi_W
			End Get
		End Property

		''' <summary>
		''' The entity whose Query receives the parameters; it is set once by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

	End Class
	
	''' <summary>
	''' Built on first read and reused, so successive calls such as Where.Obra_vfi and
	''' Where.NumVen_vfi add to the same criteria.
	''' </summary>
	Public ReadOnly Property Where As WhereClause	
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
	''' Aggregate counterpart of WhereClause, with the same split between cached column properties
	''' and a TearOff that adds a parameter on every read.
	''' </summary>
	<ComVisible(False)>Public Class AggregateClause
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
	            If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
           End Get
		End Property
	
        <ComVisible(False)>
        Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
	
		Public ReadOnly Property Empresa_vfi() As AggregateParameter
			Get
				' Every read adds a new AggregateParameter to the Query; unlike the where
				' tear-off, no operand or query source is passed.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vfi, Parameters.Empresa_vfi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_vfi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vfi, Parameters.Obra_vfi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVen_vfi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_vfi, Parameters.NumVen_vfi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAssinatura_vfi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAssinatura_vfi, Parameters.DataAssinatura_vfi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorFinanciado_vfi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFinanciado_vfi, Parameters.ValorFinanciado_vfi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorPreFinanciamento_vfi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorPreFinanciamento_vfi, Parameters.ValorPreFinanciamento_vfi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class

		Private _Empresa_vfi_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_vfi() As AggregateParameter
			Get
				' Cached after the first read so that a single aggregate parameter exists per
				' column until AggregateClauseReset runs.
				If _Empresa_vfi_W Is Nothing Then
					_Empresa_vfi_W = TearOff.Empresa_vfi
				End If
				Return _Empresa_vfi_W
			End Get
		End Property

		Private _Obra_vfi_W As AggregateParameter = Nothing
		Public ReadOnly Property Obra_vfi() As AggregateParameter
			Get
				If _Obra_vfi_W Is Nothing Then
					_Obra_vfi_W = TearOff.Obra_vfi
				End If
				Return _Obra_vfi_W
			End Get
		End Property

		Private _NumVen_vfi_W As AggregateParameter = Nothing
		Public ReadOnly Property NumVen_vfi() As AggregateParameter
			Get
				If _NumVen_vfi_W Is Nothing Then
					_NumVen_vfi_W = TearOff.NumVen_vfi
				End If
				Return _NumVen_vfi_W
			End Get
		End Property

		Private _DataAssinatura_vfi_W As AggregateParameter = Nothing
		Public ReadOnly Property DataAssinatura_vfi() As AggregateParameter
			Get
				If _DataAssinatura_vfi_W Is Nothing Then
					_DataAssinatura_vfi_W = TearOff.DataAssinatura_vfi
				End If
				Return _DataAssinatura_vfi_W
			End Get
		End Property

		Private _ValorFinanciado_vfi_W As AggregateParameter = Nothing
		Public ReadOnly Property ValorFinanciado_vfi() As AggregateParameter
			Get
				If _ValorFinanciado_vfi_W Is Nothing Then
					_ValorFinanciado_vfi_W = TearOff.ValorFinanciado_vfi
				End If
				Return _ValorFinanciado_vfi_W
			End Get
		End Property

		Private _ValorPreFinanciamento_vfi_W As AggregateParameter = Nothing
		Public ReadOnly Property ValorPreFinanciamento_vfi() As AggregateParameter
			Get
				If _ValorPreFinanciamento_vfi_W Is Nothing Then
					_ValorPreFinanciamento_vfi_W = TearOff.ValorPreFinanciamento_vfi
				End If
				Return _ValorPreFinanciamento_vfi_W
			End Get
		End Property

    ''' <summary>
    ''' Resets the caches and flushes the Query's aggregate list together, keeping the two
    ''' consistent in the same way as WhereClauseReset.
    ''' </summary>
    Public Sub AggregateClauseReset()
		_Empresa_vfi_W = Nothing
		_Obra_vfi_W = Nothing
		_NumVen_vfi_W = Nothing
		_DataAssinatura_vfi_W = Nothing
		_ValorFinanciado_vfi_W = Nothing
		_ValorPreFinanciamento_vfi_W = Nothing
	    Me._entity.Query.FlushAggregateParameters()
		
    End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	
	''' <summary>
	''' Lazily created on first read and reused afterwards, like Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
	#End Region	


	#End Region	

	
	#Region "Where Methods"	
    ''' <summary>
    ''' Loads every row of the table with no filter; the return value is whatever LoadFromSql
    ''' reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
        
    End Function

    ''' <summary>
    ''' Loads the single row matching the three key values. The SQL text is the parameter
    ''' declarations followed by a SELECT whose predicate comes from GetWherePrimaryKey, and the
    ''' values travel separately in the dictionary.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Empresa_vfi As Int16, NumVen_vfi As Int32, Obra_vfi As String) As Boolean

		' The dictionary is keyed by Parameter objects and holds the values; it serves both as the
		' source of the declarations and as the arguments passed to LoadFromSql.
		Dim parametros As New ListDictionary()
		Dim _WhereString as String = ""
		parametros.Add(Parameters.Empresa_vfi,Empresa_vfi)
		parametros.Add(Parameters.Obra_vfi,Obra_vfi)
		parametros.Add(Parameters.NumVen_vfi,NumVen_vfi)
			
        ' Built while _WhereString is still empty, so at this point the statement ends in "WHERE
        ' ". Moving the GetWherePrimaryKey assignment above this statement would put the key
        ' predicate into the SQL twice.
        Dim _SelectSQL As String =
			UAUADODBUtil.CriaDeclaracaoParametros(parametros) +
            "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString		
		_WhereString = MyBase.GetWherePrimaryKey()        
		' The predicate is appended here, completing the SELECT that was started above.
		Return MyBase.LoadFromSql(_SelectSQL + _WhereString, parametros)
		
    End Function

    #End Region
		
	#Region "ColumnNamesCOM"
	''' <summary> Retorna a lista de campos como uma maneira forma de interagir com o Intelisense e evitar erros de
	''' </summary> 
	Public Function ColumnNamesCOM() As VendasFinanciamentoImobiliarioColumnNames
		' Created once per entity and then returned on every call.
		If _ColumnNames Is Nothing  Then
			_ColumnNames = New VendasFinanciamentoImobiliarioColumnNames()
		End If
		Return _ColumnNames
	End Function
	#End Region
	
	#Region "Insert, Update, Delete Methods"	

    ''' <summary>
    ''' Builds an INSERT that lists every parameter from CreateParameters, in the same order. With
    ''' the six columns this gives "INSERT INTO [VendasFinanciamentoImobiliario]
    ''' ([Empresa_vfi],[Obra_vfi],...,[ValorPreFinanciamento_vfi]) VALUES (?,?,?,?,?,?)".
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As New Command

        Dim _ColumnsString As New StringBuilder
        Dim _ParametersString As New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The parameters are appended before the loop, so the loop reads the column names straight
        ' from them.
        CreateParameters(cmd)
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            _ColumnsString.Append("[")
            ' Parameter names carry an @ prefix; removing it yields the column name placed in
            ' brackets.
            _ColumnsString.Append(parameter.Name.Replace("@", ""))
            _ColumnsString.Append("],")
            _ParametersString.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists. An empty list would
        ' make the length -1 and throw, but CreateParameters always appends all six columns.
        cmd.CommandText = _
            String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, _ColumnsString.ToString(0, _ColumnsString.Length - 1), _
            _ParametersString.ToString(0, _ParametersString.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' The UPDATE text comes from GetSQLUpdate, built over the same six parameters that the INSERT
    ''' uses.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As New Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Builds a DELETE that removes the single row identified by the three key parameters.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

		Dim _updateCriterias As New StringBuilder
        Dim cmd As New Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Only the key parameters are appended; the order Empresa, Obra, NumVen matches the key
		' appends in CreateParameters and LoadByPrimaryKey.
		cmd.Parameters.Append(Parameters.Empresa_vfi)
		cmd.Parameters.Append(Parameters.Obra_vfi)
		cmd.Parameters.Append(Parameters.NumVen_vfi)

		' CommandText starts with the parameter declarations, and the DELETE statement is then
		' appended after them.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()    
        Return cmd

    End Function

	''' <summary>
	''' Appends all six columns with the keys first; this order sets the column and placeholder
	''' order of the INSERT and the parameter list that GetSQLUpdate receives.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		
		cmd.Parameters.Append(Parameters.Empresa_vfi)
		cmd.Parameters.Append(Parameters.Obra_vfi)
		cmd.Parameters.Append(Parameters.NumVen_vfi)
		cmd.Parameters.Append(Parameters.DataAssinatura_vfi)
		cmd.Parameters.Append(Parameters.ValorFinanciado_vfi)
		cmd.Parameters.Append(Parameters.ValorPreFinanciamento_vfi)

	End Sub	
		   
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' The key columns that the base class uses, among other things, to build the WHERE text
        ' returned by GetWherePrimaryKey.
        Return New String() {"Empresa_vfi", "NumVen_vfi", "Obra_vfi"}

    End Function

    #End Region	

	#Region "Navigation"
	''' <summary>
	''' Positions are zero-based. For example, with RowCount = 3: Index 0 or any negative value goes
	''' to the first row, Index 2 makes two MoveNext calls and lands on the third row, and Index 5
	''' makes two MoveNext calls and leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With RowCount 0, an Index of 0 also takes this branch; the loop from 0 to -2 then runs
		' zero times, so only Rewind happens.
		If Index >= RowCount Then
			Rewind()
			' Makes RowCount - 1 moves, going from the first row to the last.
			For i = 0 To RowCount - 2
				MoveNext()
			Next
		ElseIf Index <= 0 Then
			Rewind()
		Else
			Rewind()
			' Makes exactly Index moves from the first row.
			For i = 0 To Index - 1
				MoveNext()
			Next
		End If
	End Sub
	#End Region
	
	#Region "Parameters"	
	''' <summary>
	''' Builds the ADO parameters, each named @ followed by its column name. The INSERT column list
	''' and AddJoinCondition's condition names are derived by removing that prefix, so each name
	''' must remain @ plus the exact column name.
	''' </summary>
	<ComVisible(False)>Public Class Parameters 
		
		Public Shared ReadOnly Property Empresa_vfi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vfi", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_vfi As UAUADODB.Parameter
			Get
				' Declared as VarChar with size 5, while the other parameters pass a size of 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_vfi", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVen_vfi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVen_vfi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAssinatura_vfi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAssinatura_vfi", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorFinanciado_vfi As UAUADODB.Parameter
			Get
			    ' The two value columns use the ADO adDouble type instead of a SqlDbType and pass
			    ' two further arguments, 18 and the Short 2, that the other parameters do not.
			    Return UAUADODBUtil.CriaADODBAParameter("@ValorFinanciado_vfi", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
			End Get
		End Property

		Public Shared ReadOnly Property ValorPreFinanciamento_vfi As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@ValorPreFinanciamento_vfi", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
			End Get
		End Property

	End Class
	#End Region	

	#Region "Fields"	
    ''' <summary>
    ''' Per-entity storage for one field reference per column; only the typed and string properties
    ''' of this class pass these slots to GetField.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_vfi As UAUADODB.Field
        Private _Obra_vfi As UAUADODB.Field
        Private _NumVen_vfi As UAUADODB.Field
        Private _DataAssinatura_vfi As UAUADODB.Field
        Private _ValorFinanciado_vfi As UAUADODB.Field
        Private _ValorPreFinanciamento_vfi As UAUADODB.Field

        Public Property Empresa_vfi() As UAUADODB.Field
            Get
                Return _Empresa_vfi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_vfi = Value
            End Set
        End Property

        Public Property Obra_vfi() As UAUADODB.Field
            Get
                Return _Obra_vfi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_vfi = Value
            End Set
        End Property

        Public Property NumVen_vfi() As UAUADODB.Field
            Get
                Return _NumVen_vfi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumVen_vfi = Value
            End Set
        End Property

        Public Property DataAssinatura_vfi() As UAUADODB.Field
            Get
                Return _DataAssinatura_vfi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAssinatura_vfi = Value
            End Set
        End Property

        Public Property ValorFinanciado_vfi() As UAUADODB.Field
            Get
                Return _ValorFinanciado_vfi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorFinanciado_vfi = Value
            End Set
        End Property

        Public Property ValorPreFinanciamento_vfi() As UAUADODB.Field
            Get
                Return _ValorPreFinanciamento_vfi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorPreFinanciamento_vfi = Value
            End Set
        End Property
	
	End Class
	
	#End Region	
	
	#Region "Join Clause"
	''' <summary>
	''' List of joins on the Query, exposed through a typed indexer that returns this table's
	''' JoinClause wrapper.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Returns Nothing for an unknown alias. Every successful read wraps the entry in a
				' new JoinClause, so that wrapper's cached _J fields start empty each time, while
				' the conditions themselves live in the JoinParameter and persist.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
		
	End Class
	
 	''' <summary>
 	''' Wraps one JoinParameter and gives it per-column join conditions, result-column control and
 	''' free-form conditions through AddJoinCondition.
 	''' </summary>
 	<ComVisible(False)> Public Class JoinClause  
		
        Public Sub New(ByVal JParameter As JoinParameter)        
            Me._joinparameter = JParameter			
        End Sub
		
		''' <summary>
		''' Created once per wrapper and bound to the same JoinParameter, so its conditions go into
		''' that parameter's JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Adds a column of the joined table to the result set of the query.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's conditions together with the cached _J fields, so the column
		''' properties cannot keep returning conditions that were removed from the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_vfi_J = Nothing
			Me._Obra_vfi_J = Nothing
			Me._NumVen_vfi_J = Nothing
			Me._DataAssinatura_vfi_J = Nothing
			Me._ValorFinanciado_vfi_J = Nothing
			Me._ValorPreFinanciamento_vfi_J = Nothing
		End Sub
    
        ''' <summary>
        ''' Creates or finds join conditions by column name in the JoinParameter, tagging the ones
        ''' it creates with this table's name.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
			
			Public Sub New(ByVal clause As JoinParameter)        
            	Me._clause = clause
			End Sub
			
	
		Public ReadOnly Property Empresa_vfi() As JoinCondition
			Get
				Dim entityName As String = "VendasFinanciamentoImobiliario"
				Dim propertyName = ColumnNames.Empresa_vfi
				Dim cond As JoinCondition
				' Looks the condition up by column name first, so any number of reads, even
				' through different wrappers, share one condition per column; a new condition uses
				' the Equal operand.
				If _clause.JoinConditions.ContainsKey(propertyName)	Then
					cond = _clause.JoinConditions(propertyName)
				Else
					cond = New JoinCondition(propertyName, Parameters.Empresa_vfi, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
					_clause.AddJoinCondition(cond)
				End If			
				Return cond
				End Get
		End Property

		Public ReadOnly Property Obra_vfi() As JoinCondition
			Get
				Dim entityName As String = "VendasFinanciamentoImobiliario"
				Dim propertyName = ColumnNames.Obra_vfi
				Dim cond As JoinCondition
				If _clause.JoinConditions.ContainsKey(propertyName)	Then
					cond = _clause.JoinConditions(propertyName)
				Else
					cond = New JoinCondition(propertyName, Parameters.Obra_vfi, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
					_clause.AddJoinCondition(cond)
				End If			
				Return cond
				End Get
		End Property

		Public ReadOnly Property NumVen_vfi() As JoinCondition
			Get
				Dim entityName As String = "VendasFinanciamentoImobiliario"
				Dim propertyName = ColumnNames.NumVen_vfi
				Dim cond As JoinCondition
				If _clause.JoinConditions.ContainsKey(propertyName)	Then
					cond = _clause.JoinConditions(propertyName)
				Else
					cond = New JoinCondition(propertyName, Parameters.NumVen_vfi, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
					_clause.AddJoinCondition(cond)
				End If			
				Return cond
				End Get
		End Property

		Public ReadOnly Property DataAssinatura_vfi() As JoinCondition
			Get
				Dim entityName As String = "VendasFinanciamentoImobiliario"
				Dim propertyName = ColumnNames.DataAssinatura_vfi
				Dim cond As JoinCondition
				If _clause.JoinConditions.ContainsKey(propertyName)	Then
					cond = _clause.JoinConditions(propertyName)
				Else
					cond = New JoinCondition(propertyName, Parameters.DataAssinatura_vfi, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
					_clause.AddJoinCondition(cond)
				End If			
				Return cond
				End Get
		End Property

		Public ReadOnly Property ValorFinanciado_vfi() As JoinCondition
			Get
				Dim entityName As String = "VendasFinanciamentoImobiliario"
				Dim propertyName = ColumnNames.ValorFinanciado_vfi
				Dim cond As JoinCondition
				If _clause.JoinConditions.ContainsKey(propertyName)	Then
					cond = _clause.JoinConditions(propertyName)
				Else
					cond = New JoinCondition(propertyName, Parameters.ValorFinanciado_vfi, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
					_clause.AddJoinCondition(cond)
				End If			
				Return cond
				End Get
		End Property

		Public ReadOnly Property ValorPreFinanciamento_vfi() As JoinCondition
			Get
				Dim entityName As String = "VendasFinanciamentoImobiliario"
				Dim propertyName = ColumnNames.ValorPreFinanciamento_vfi
				Dim cond As JoinCondition
				If _clause.JoinConditions.ContainsKey(propertyName)	Then
					cond = _clause.JoinConditions(propertyName)
				Else
					cond = New JoinCondition(propertyName, Parameters.ValorPreFinanciamento_vfi, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
					_clause.AddJoinCondition(cond)
				End If			
				Return cond
				End Get
		End Property


			Private _clause as JoinParameter
        End Class  
		
			''' <summary>
			''' Adds or finds a condition keyed by column, qualified by another join's alias when
			''' one is given. For a FromJoinClause with alias "v" and the Obra_vfi parameter, the
			''' key is "[v].[Obra_vfi]"; with no FromJoinClause it is just "Obra_vfi".
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim conditionName As String
				If FromJoinClause Is Nothing Then
					conditionName= ColumnParameter.Name.Replace("@","")
				Else
					conditionName= "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
				End If
				Dim cond As JoinCondition
				' When a condition with the same name already exists it is returned as it is, and
				' the Operand passed in this call is not applied to it.
				If _joinparameter.JoinConditions.ContainsKey(conditionName)	Then
					cond = _joinparameter.JoinConditions(conditionName)
				Else
					' Unlike the tear-off conditions, no entity name is set here.
					cond = New JoinCondition(conditionName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(cond)
				End If			
				Return cond
			End Function

		Private _Empresa_vfi_J As JoinCondition = Nothing
		Public ReadOnly Property Empresa_vfi() As JoinCondition
			Get
				' Cached per wrapper after the first read, which goes through TearOff.
				If _Empresa_vfi_J Is Nothing Then
					_Empresa_vfi_J = TearOff.Empresa_vfi
				End If
				Return _Empresa_vfi_J
			End Get
		End Property

		Private _Obra_vfi_J As JoinCondition = Nothing
		Public ReadOnly Property Obra_vfi() As JoinCondition
			Get
				If _Obra_vfi_J Is Nothing Then
					_Obra_vfi_J = TearOff.Obra_vfi
				End If
				Return _Obra_vfi_J
			End Get
		End Property

		Private _NumVen_vfi_J As JoinCondition = Nothing
		Public ReadOnly Property NumVen_vfi() As JoinCondition
			Get
				If _NumVen_vfi_J Is Nothing Then
					_NumVen_vfi_J = TearOff.NumVen_vfi
				End If
				Return _NumVen_vfi_J
			End Get
		End Property

		Private _DataAssinatura_vfi_J As JoinCondition = Nothing
		Public ReadOnly Property DataAssinatura_vfi() As JoinCondition
			Get
				If _DataAssinatura_vfi_J Is Nothing Then
					_DataAssinatura_vfi_J = TearOff.DataAssinatura_vfi
				End If
				Return _DataAssinatura_vfi_J
			End Get
		End Property

		Private _ValorFinanciado_vfi_J As JoinCondition = Nothing
		Public ReadOnly Property ValorFinanciado_vfi() As JoinCondition
			Get
				If _ValorFinanciado_vfi_J Is Nothing Then
					_ValorFinanciado_vfi_J = TearOff.ValorFinanciado_vfi
				End If
				Return _ValorFinanciado_vfi_J
			End Get
		End Property

		Private _ValorPreFinanciamento_vfi_J As JoinCondition = Nothing
		Public ReadOnly Property ValorPreFinanciamento_vfi() As JoinCondition
			Get
				If _ValorPreFinanciamento_vfi_J Is Nothing Then
					_ValorPreFinanciamento_vfi_J = TearOff.ValorPreFinanciamento_vfi
				End If
				Return _ValorPreFinanciamento_vfi_J
			End Get
		End Property

        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
	
	''' <summary>
	''' SetJoins runs only when the proxy is created, so the Query is given this one instance and
	''' every later read returns it.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	#End Region
	
	#Region "Validations"
	
	''' <summary>
	''' Entry point for validating Info data before the Info-based AddNew, Insert and Alter; any
	''' exception from the null check is rethrown to the caller.
	''' </summary>
	Private Sub ValidaDados(objVendasFinanciamentoImobiliarioInfo As VendasFinanciamentoImobiliarioInfo)
        Try
            ValidaDadosNotNull(objVendasFinanciamentoImobiliarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Empresa_vfi As Int16, NumVen_vfi As Int32, Obra_vfi As String)
    End Sub
    
    ''' <summary>
    ''' Collects the names of required columns that are Nothing and throws ExceptionValoresInvalidos
    ''' with that list; when none are missing it returns without effect.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objVendasFinanciamentoImobiliarioInfo As VendasFinanciamentoImobiliarioInfo)
        Dim CamposInvalidos As String
        CamposInvalidos = ""
        Try
			' Only Obra_vfi is checked. Each failing name is added with a trailing comma, so this
			' case gives "Obra_vfi,".
			If objVendasFinanciamentoImobiliarioInfo.Obra_vfi Is Nothing Then CamposInvalidos &= "Obra_vfi,"
			If CamposInvalidos <> "" Then Throw New ExceptionValoresInvalidos("", CamposInvalidos)
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
	#End Region
	
	#Region "Map Table"

    #Region "AddNew"
    ''' <summary>
    ''' Writes an Info into the loaded rows. If the key is already present, that row is overwritten;
    ''' otherwise a new row is added. Validation runs first, so an Info whose Obra_vfi is Nothing
    ''' changes nothing.
    ''' </summary>
    Public Overloads Sub AddNew(objVendasFinanciamentoImobiliarioInfo As VendasFinanciamentoImobiliarioInfo)
        Try
            ValidaDados(objVendasFinanciamentoImobiliarioInfo)
            ' With rows loaded, FindByPrimaryKey is checked: if it leaves DefaultView at EOF, a
            ' new row is added; otherwise the assignments below overwrite the row the cursor is
            ' on.
            If RowCount <> 0 Then
				FindByPrimaryKey(objVendasFinanciamentoImobiliarioInfo)
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
            ' The key columns are copied without a null check, while the three nullable columns
            ' below carry a null from the Info over as a null column.
            Me.Empresa_vfi = objVendasFinanciamentoImobiliarioInfo.Empresa_vfi
            Me.Obra_vfi = objVendasFinanciamentoImobiliarioInfo.Obra_vfi
            Me.NumVen_vfi = objVendasFinanciamentoImobiliarioInfo.NumVen_vfi
            ' Column names are read from the Info's own ColumnNames, so the null state is tested
            ' and set under the same name on both sides.
            If objVendasFinanciamentoImobiliarioInfo.IsColumnNull(objVendasFinanciamentoImobiliarioInfo.ColumnNames.DataAssinatura_vfi) Then
                Me.SetColumnNull(objVendasFinanciamentoImobiliarioInfo.ColumnNames.DataAssinatura_vfi)
            Else
                Me.DataAssinatura_vfi = objVendasFinanciamentoImobiliarioInfo.DataAssinatura_vfi
            End If            
            If objVendasFinanciamentoImobiliarioInfo.IsColumnNull(objVendasFinanciamentoImobiliarioInfo.ColumnNames.ValorFinanciado_vfi) Then
                Me.SetColumnNull(objVendasFinanciamentoImobiliarioInfo.ColumnNames.ValorFinanciado_vfi)
            Else
                Me.ValorFinanciado_vfi = objVendasFinanciamentoImobiliarioInfo.ValorFinanciado_vfi
            End If            
            If objVendasFinanciamentoImobiliarioInfo.IsColumnNull(objVendasFinanciamentoImobiliarioInfo.ColumnNames.ValorPreFinanciamento_vfi) Then
                Me.SetColumnNull(objVendasFinanciamentoImobiliarioInfo.ColumnNames.ValorPreFinanciamento_vfi)
            Else
                Me.ValorPreFinanciamento_vfi = objVendasFinanciamentoImobiliarioInfo.ValorPreFinanciamento_vfi
            End If            
        Catch ex As Exception
            Throw
        End Try
    End Sub
    #End Region


    #Region "Insert"
    ''' <summary>
    ''' Validates the Info and then hands it to the base Insert, which performs the work.
    ''' </summary>
    Public Sub Insert(objVendasFinanciamentoImobiliarioInfo As VendasFinanciamentoImobiliarioInfo)
        Try
            ValidaDados(objVendasFinanciamentoImobiliarioInfo)
            MyBase.Insert(objVendasFinanciamentoImobiliarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    #End Region

		
    #Region "Alter"
    ''' <summary>
    ''' Validates the Info and then hands it to the base Alter, which performs the work.
    ''' </summary>
    Public Sub Alter(objVendasFinanciamentoImobiliarioInfo As VendasFinanciamentoImobiliarioInfo)
        Try
            ValidaDados(objVendasFinanciamentoImobiliarioInfo)
            MyBase.Alter(objVendasFinanciamentoImobiliarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    #End Region

    #Region "Delete"
    ''' <summary>
    ''' Builds an Info holding only the three key values and passes it to the Info-based Delete.
    ''' </summary>
    Public Sub Delete(Empresa_vfi As Int16, NumVen_vfi As Int32, Obra_vfi As String)
        Try
			ValidaDELETE(Empresa_vfi, NumVen_vfi, Obra_vfi)
    		Dim objInfo as New VendasFinanciamentoImobiliarioInfo()
    		objInfo.Empresa_vfi = Empresa_vfi
    		objInfo.Obra_vfi = Obra_vfi
    		objInfo.NumVen_vfi = NumVen_vfi
			Delete(objInfo)					
        Catch ex As Exception
            Throw
        End Try        
    End Sub

    ''' <summary>
    ''' Deletes the row through the base class and then removes the same key from the rows already
    ''' loaded, if there are any.
    ''' </summary>
    Public Sub Delete(objVendasFinanciamentoImobiliarioInfo As VendasFinanciamentoImobiliarioInfo)
		Dim objVendasFinanciamentoImobiliario As New VendasFinanciamentoImobiliario()
        Try
            ValidaDELETE(objVendasFinanciamentoImobiliarioInfo.Empresa_vfi, objVendasFinanciamentoImobiliarioInfo.NumVen_vfi, objVendasFinanciamentoImobiliarioInfo.Obra_vfi)
            ' The base delete runs first; only after it returns without an exception is the loaded
            ' row removed.
            MyBase.Delete(objVendasFinanciamentoImobiliarioInfo)
			If RowCount <> 0 Then
			' The search for the key is bracketed by ArmazenarPosicaoEFiltro and
			' RestaurarPosicaoFiltro.
			ArmazenarPosicaoEFiltro()
			Dim objInfo As New VendasFinanciamentoImobiliarioInfo()
			objInfo.Empresa_vfi = objVendasFinanciamentoImobiliarioInfo.Empresa_vfi
			objInfo.Obra_vfi = objVendasFinanciamentoImobiliarioInfo.Obra_vfi
			objInfo.NumVen_vfi = objVendasFinanciamentoImobiliarioInfo.NumVen_vfi
			' The search uses a new Info holding only the three keys, copied from the argument.
			FindByPrimaryKey(objInfo)
			' When the key is not among the loaded rows, nothing is removed, and
			' RestaurarPosicaoFiltro still runs.
			If DefaultView.EOF = False Then
				' Deletes the current row of the view and accepts that change for it alone,
				' affecting no other row.
				DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
				AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If
			RestaurarPosicaoFiltro()
			End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    #End Region

		
    #Region "GetInfoData"
    ''' <summary>
    ''' Returns an empty Info when the recordset is at BOF or EOF, that is, when it has no current
    ''' row. Otherwise the current row is copied, and null nullable columns are left unset in the
    ''' Info.
    ''' </summary>
    Public Function GetInfoData() As VendasFinanciamentoImobiliarioInfo
        Dim objInfo as New VendasFinanciamentoImobiliarioInfo()
		' At BOF or EOF the returned Info has no values set.
		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
            ' Key columns are copied directly; the nullable ones below are copied only when not
            ' null, so they stay unset in the Info.
            objInfo.Empresa_vfi = Empresa_vfi
            objInfo.Obra_vfi = Obra_vfi
            objInfo.NumVen_vfi = NumVen_vfi
            If Not IsColumnNull("DataAssinatura_vfi") Then
                objInfo.DataAssinatura_vfi = DataAssinatura_vfi
            End If            
            If Not IsColumnNull("ValorFinanciado_vfi") Then
                objInfo.ValorFinanciado_vfi = ValorFinanciado_vfi
            End If            
            If Not IsColumnNull("ValorPreFinanciamento_vfi") Then
                objInfo.ValorPreFinanciamento_vfi = ValorPreFinanciamento_vfi
            End If            
        End If
        Return objInfo
    End Function
    #End Region

	#End Region

End Class
