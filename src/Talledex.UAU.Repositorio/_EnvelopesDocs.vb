' Maps the EnvelopesDocs table onto an ADO-backed entity. The constructor fixes the table name in
' QuerySource, and every load, insert, update and delete statement, plus the where-parameter
' builder, reads that name. Typed properties read and write the current row through the base
' class, while the s_ properties expose the same columns as text, with an empty string standing
' for a database null. Where, Aggregate and Joins hand out lazily created builder objects that
' register conditions on the shared base Query, so what a caller touches on them shapes later
' dynamic queries. The Info-based methods validate an EnvelopesDocsInfo before passing it to the
' base class, then keep the locally loaded rows in step with the database.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports UAUADODB

''' <summary>
''' MustInherit, so this is only used through a derived class, which can build on the overridable
''' members.
''' </summary>
Public MustInherit Class _EnvelopesDocs
	Inherits SqlClientEntity

	Public Sub New() 
		' The load and delete statements, the insert text and every where parameter take the table
		' name from QuerySource, so changing it here retargets all of them.
		Me.QuerySource = "EnvelopesDocs"
	End Sub

	''' <summary>
	''' Only forwards to the base AddNew. The overload taking an EnvelopesDocsInfo, further down, is
	''' the one that fills the new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()			


	End Sub

	Public Function LoadAll() As Boolean

		Dim paramList As ListDictionary = Nothing

		' Loads every row of the table with no filter. paramList stays Nothing because the
		' statement has no placeholders, and the Boolean comes straight from LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList)

	End Function

	'=================================================================
	'  	Public Overridable Function LoadByPrimaryKey()
	'=================================================================
	Public Overridable Function LoadByPrimaryKey(ByVal Num_envd As Integer) As Boolean

		' Holds the single key value. The same list feeds both the declaration prefix and
		' LoadFromSql, so they see the same parameter.
		Dim paramList As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""


		' Keyed by the @Num_envd parameter object from Parameters. The value is the caller's key
		' as given, with no range check here.
		paramList.Add(Parameters.Num_envd, Num_envd)


		Dim strParamDeclare As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

		' At this point strWhere is still empty, so strSQL ends with the WHERE keyword. The text
		' ahead of SELECT is whatever CriaDeclaracaoParametros returned for paramList.
		Dim strSQL As String = strParamDeclare + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

		strWhere = MyBase.GetWherePrimaryKey()

		' The statement is complete only after this append, when the predicate from
		' GetWherePrimaryKey follows the WHERE keyword. LoadFromSql then receives the full text
		' together with paramList.
		strSQL += strWhere

		Return MyBase.LoadFromSql(strSQL, paramList)

	End Function

	''' <summary>
	''' One parameter factory per column, and each Get calls CriaADODBAParameter again rather than
	''' returning a stored object. Names carry the @ prefix, which the insert and join code strip
	''' with Replace. Sizes are 0 for Int and TinyInt, the column length for VarChar (60 and 6) and
	''' Integer.MaxValue for the Text column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Class Parameters 		
			
		Public Shared ReadOnly Property Num_envd As Parameter
			Get				
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_envd", SqlDbType.Int, 0)
			End Get
		End Property
		
			
		Public Shared ReadOnly Property NumEnv_envd As Parameter
			Get				
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumEnv_envd", SqlDbType.Int, 0)
			End Get
		End Property
		
			
		Public Shared ReadOnly Property Nome_envd As Parameter
			Get				
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Nome_envd", SqlDbType.VarChar, 60)
			End Get
		End Property
		
			
		Public Shared ReadOnly Property Extensao_envd As Parameter
			Get				
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Extensao_envd", SqlDbType.VarChar, 6)
			End Get
		End Property
		
			
		Public Shared ReadOnly Property Ordem_envd As Parameter
			Get				
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Ordem_envd", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
			
		Public Shared ReadOnly Property ParametroExterno_envd As Parameter
			Get				
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@ParametroExterno_envd", SqlDbType.Text, Integer.MaxValue)
			End Get
		End Property
		
	End Class


	''' <summary>
	''' COM-visible counterpart of ColumnNames. Its instance properties return the same strings as
	''' those constants, and callers obtain an instance through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class EnvelopesDocsColumnNames

		Public ReadOnly Property Num_envd As String
			Get
				Return "Num_envd"
			End Get
		End Property

		Public ReadOnly Property NumEnv_envd As String
			Get
				Return "NumEnv_envd"
			End Get
		End Property

		Public ReadOnly Property Nome_envd As String
			Get
				Return "Nome_envd"
			End Get
		End Property

		Public ReadOnly Property Extensao_envd As String
			Get
				Return "Extensao_envd"
			End Get
		End Property

		Public ReadOnly Property Ordem_envd As String
			Get
				Return "Ordem_envd"
			End Get
		End Property

		Public ReadOnly Property ParametroExterno_envd As String
			Get
				Return "ParametroExterno_envd"
			End Get
		End Property

	End Class


	''' <summary>
	''' Column names used by the typed properties, the where, aggregate and join builders, and
	''' GetPrimaryKeyFields. A column rename has to change both this class and
	''' EnvelopesDocsColumnNames, since the two hold separate copies of each string.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Class ColumnNames 
		
		Public Const Num_envd As String = "Num_envd"
		Public Const NumEnv_envd As String = "NumEnv_envd"
		Public Const Nome_envd As String = "Nome_envd"
		Public Const Extensao_envd As String = "Extensao_envd"
		Public Const Ordem_envd As String = "Ordem_envd"
		Public Const ParametroExterno_envd As String = "ParametroExterno_envd"
	End Class

	''' <summary>
	''' Creates the names object on the first call and keeps it in qw, so every later call returns
	''' that same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As EnvelopesDocsColumnNames
		If (qw Is Nothing) Then
			qw = New EnvelopesDocsColumnNames
		End If
		Return qw
	End Function


	''' <summary>
	''' One Field slot per column. Each typed property passes its slot, together with the column
	''' name, to GetField. The fields instance belongs to this entity.
	''' </summary>
	Private class MyFields 
		

		
		Public Property Num_envd As Field
		
		Public Property NumEnv_envd As Field
		
		Public Property Nome_envd As Field
		
		Public Property Extensao_envd As Field
		
		Public Property Ordem_envd As Field
		
		Public Property ParametroExterno_envd As Field
		
	End Class

	Private fields As MyFields = New MyFields()

	'Para capturar os nomes das colunas.	
	Private qw As EnvelopesDocsColumnNames	


  
	'=================================================================
	'  	Public Overridable Properties
	'=================================================================
	Public Overridable Property Num_envd As Integer
		Get
			' Reads Num_envd from the current row with GetInteger. Every column below uses the
			' same GetField pattern, with the getter and setter type matching the SQL type in
			' Parameters: Int maps to Integer, TinyInt to Byte, and VarChar and Text to String.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_envd, ColumnNames.Num_envd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_envd, ColumnNames.Num_envd), Value)
		End Set
	End Property


	Public Overridable Property NumEnv_envd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEnv_envd, ColumnNames.NumEnv_envd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumEnv_envd, ColumnNames.NumEnv_envd), Value)
		End Set
	End Property


	Public Overridable Property Nome_envd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Nome_envd, ColumnNames.Nome_envd))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Nome_envd, ColumnNames.Nome_envd), Value)
		End Set
	End Property


	Public Overridable Property Extensao_envd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Extensao_envd, ColumnNames.Extensao_envd))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Extensao_envd, ColumnNames.Extensao_envd), Value)
		End Set
	End Property


	''' <summary>
	''' Byte matches the TinyInt parameter, so the property holds values from 0 to 255.
	''' </summary>
	Public Overridable Property Ordem_envd As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Ordem_envd, ColumnNames.Ordem_envd))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Ordem_envd, ColumnNames.Ordem_envd), Value)
		End Set
	End Property


	Public Overridable Property ParametroExterno_envd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ParametroExterno_envd, ColumnNames.ParametroExterno_envd))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ParametroExterno_envd, ColumnNames.ParametroExterno_envd), Value)
		End Set
	End Property


	'=================================================================
	'  	Public Overridable Properties
	'=================================================================
	Public Overridable Property s_Num_envd() As String
		Get
			' A null column reads as String.Empty without calling GetIntegerAsString, so callers
			' get text for every row, including rows with no value.
			If Me.IsColumnNull(ColumnNames.Num_envd) Then
			   Return String.Empty
			Else
			   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_envd, ColumnNames.Num_envd))
			End If
		End Get
		Set(ByVal Value As String)
			' The empty-string test runs before any conversion. An empty string, or Nothing (which
			' VB's = treats as equal to String.Empty), writes a database null. Any other text goes
			' through SetIntegerAsString and then the typed Num_envd setter.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_envd)
			Else
				Me.Num_envd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEnv_envd() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumEnv_envd) Then
			   Return String.Empty
			Else
			   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEnv_envd, ColumnNames.NumEnv_envd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumEnv_envd)
			Else
				Me.NumEnv_envd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Nome_envd() As String
		Get
			If Me.IsColumnNull(ColumnNames.Nome_envd) Then
			   Return String.Empty
			Else
			   Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_envd, ColumnNames.Nome_envd))
			End If
		End Get
		Set(ByVal Value As String)
			' For string columns, an empty value cannot be stored through this property as an
			' empty string: it always becomes a null.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Nome_envd)
			Else
				Me.Nome_envd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Extensao_envd() As String
		Get
			If Me.IsColumnNull(ColumnNames.Extensao_envd) Then
			   Return String.Empty
			Else
			   Return MyBase.GetStringAsString(MyBase.GetField(fields.Extensao_envd, ColumnNames.Extensao_envd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Extensao_envd)
			Else
				Me.Extensao_envd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ordem_envd() As String
		Get
			If Me.IsColumnNull(ColumnNames.Ordem_envd) Then
			   Return String.Empty
			Else
			   Return MyBase.GetByteAsString(MyBase.GetField(fields.Ordem_envd, ColumnNames.Ordem_envd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Ordem_envd)
			Else
				' As with the other s_ setters, an empty string nulls the column. Otherwise the
				' text is converted by SetByteAsString and stored through the Byte-typed
				' Ordem_envd.
				Me.Ordem_envd = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ParametroExterno_envd() As String
		Get
			If Me.IsColumnNull(ColumnNames.ParametroExterno_envd) Then
			   Return String.Empty
			Else
			   Return MyBase.GetStringAsString(MyBase.GetField(fields.ParametroExterno_envd, ColumnNames.ParametroExterno_envd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ParametroExterno_envd)
			Else
				Me.ParametroExterno_envd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions on the owning entity's Query. Each column property caches the
    ''' WhereParameter it first obtains, so reading it again returns the same object and adds no
    ''' second condition. WhereClauseReset drops those caches and flushes the query's where list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once per clause. Unlike the cached column properties, each read of a TearOff
		''' column property adds a fresh WhereParameter, which lets a caller put two conditions on
		''' the same column.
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
        <System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_envd() As WhereParameter
				Get
					' Pairs the column name with its typed parameter, so the condition carries the
					' column's SQL type and size.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_envd, Parameters.Num_envd)
					' Registration under QuerySource happens as soon as the property is read,
					' before the caller sets anything on the returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumEnv_envd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEnv_envd, Parameters.NumEnv_envd)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Nome_envd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_envd, Parameters.Nome_envd)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Extensao_envd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Extensao_envd, Parameters.Extensao_envd)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Ordem_envd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ordem_envd, Parameters.Ordem_envd)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ParametroExterno_envd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ParametroExterno_envd, Parameters.ParametroExterno_envd)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	

			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Num_envd() As WhereParameter 
			Get
				' The first read goes through TearOff, which adds the condition to the query;
				' later reads reuse the stored object. Example: reading Where.Num_envd three times
				' adds one condition, while reading TearOff.Num_envd three times adds three.
				If _Num_envd_W Is Nothing Then
					_Num_envd_W = TearOff.Num_envd
				End If
				Return _Num_envd_W
			End Get
		End Property

		Public ReadOnly Property NumEnv_envd() As WhereParameter 
			Get
				If _NumEnv_envd_W Is Nothing Then
					_NumEnv_envd_W = TearOff.NumEnv_envd
				End If
				Return _NumEnv_envd_W
			End Get
		End Property

		Public ReadOnly Property Nome_envd() As WhereParameter 
			Get
				If _Nome_envd_W Is Nothing Then
					_Nome_envd_W = TearOff.Nome_envd
				End If
				Return _Nome_envd_W
			End Get
		End Property

		Public ReadOnly Property Extensao_envd() As WhereParameter 
			Get
				If _Extensao_envd_W Is Nothing Then
					_Extensao_envd_W = TearOff.Extensao_envd
				End If
				Return _Extensao_envd_W
			End Get
		End Property

		Public ReadOnly Property Ordem_envd() As WhereParameter 
			Get
				If _Ordem_envd_W Is Nothing Then
					_Ordem_envd_W = TearOff.Ordem_envd
				End If
				Return _Ordem_envd_W
			End Get
		End Property

		Public ReadOnly Property ParametroExterno_envd() As WhereParameter 
			Get
				If _ParametroExterno_envd_W Is Nothing Then
					_ParametroExterno_envd_W = TearOff.ParametroExterno_envd
				End If
				Return _ParametroExterno_envd_W
			End Get
		End Property

		Private _Num_envd_W As WhereParameter = nothing
		Private _NumEnv_envd_W As WhereParameter = nothing
		Private _Nome_envd_W As WhereParameter = nothing
		Private _Extensao_envd_W As WhereParameter = nothing
		Private _Ordem_envd_W As WhereParameter = nothing
		Private _ParametroExterno_envd_W As WhereParameter = nothing

		''' <summary>
		''' Both steps are needed. Clearing only these fields would leave the old conditions in the
		''' query, and flushing only the query would leave the fields pointing at unregistered
		''' objects. After both, the next property read registers a new condition.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_envd_W = Nothing
			_NumEnv_envd_W = Nothing
			_Nome_envd_W = Nothing
			_Extensao_envd_W = Nothing
			_Ordem_envd_W = Nothing
			_ParametroExterno_envd_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' One WhereClause per entity, built on first use with Me as its entity, so its conditions go
	''' to this entity's Query.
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

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Same design as WhereClause, but parameters go to the query's aggregate list through
    ''' AddAggregateParameter, which is called without the table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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
        <System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_envd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_envd, Parameters.Num_envd)
					' Added on every read of this TearOff property. The cached AggregateClause
					' properties call it only once, until AggregateClauseReset runs.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEnv_envd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEnv_envd, Parameters.NumEnv_envd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_envd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_envd, Parameters.Nome_envd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Extensao_envd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Extensao_envd, Parameters.Extensao_envd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ordem_envd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ordem_envd, Parameters.Ordem_envd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParametroExterno_envd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParametroExterno_envd, Parameters.ParametroExterno_envd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_envd() As AggregateParameter 
			Get
				If _Num_envd_W Is Nothing Then
					_Num_envd_W = TearOff.Num_envd
				End If
				Return _Num_envd_W
			End Get
		End Property

		Public ReadOnly Property NumEnv_envd() As AggregateParameter 
			Get
				If _NumEnv_envd_W Is Nothing Then
					_NumEnv_envd_W = TearOff.NumEnv_envd
				End If
				Return _NumEnv_envd_W
			End Get
		End Property

		Public ReadOnly Property Nome_envd() As AggregateParameter 
			Get
				If _Nome_envd_W Is Nothing Then
					_Nome_envd_W = TearOff.Nome_envd
				End If
				Return _Nome_envd_W
			End Get
		End Property

		Public ReadOnly Property Extensao_envd() As AggregateParameter 
			Get
				If _Extensao_envd_W Is Nothing Then
					_Extensao_envd_W = TearOff.Extensao_envd
				End If
				Return _Extensao_envd_W
			End Get
		End Property

		Public ReadOnly Property Ordem_envd() As AggregateParameter 
			Get
				If _Ordem_envd_W Is Nothing Then
					_Ordem_envd_W = TearOff.Ordem_envd
				End If
				Return _Ordem_envd_W
			End Get
		End Property

		Public ReadOnly Property ParametroExterno_envd() As AggregateParameter 
			Get
				If _ParametroExterno_envd_W Is Nothing Then
					_ParametroExterno_envd_W = TearOff.ParametroExterno_envd
				End If
				Return _ParametroExterno_envd_W
			End Get
		End Property

		Private _Num_envd_W As AggregateParameter = Nothing
		Private _NumEnv_envd_W As AggregateParameter = Nothing
		Private _Nome_envd_W As AggregateParameter = Nothing
		Private _Extensao_envd_W As AggregateParameter = Nothing
		Private _Ordem_envd_W As AggregateParameter = Nothing
		Private _ParametroExterno_envd_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the query, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_envd_W = Nothing
		_NumEnv_envd_W = Nothing
		_Nome_envd_W = Nothing
		_Extensao_envd_W = Nothing
		_Ordem_envd_W = Nothing
		_ParametroExterno_envd_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' Created on first use and then kept for the life of the entity, like Where.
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

	'  Insert based on this objects current property values
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim sqlInto As StringBuilder = New StringBuilder()
        Dim sqlValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

		' CreateParameters appends the five data columns first and Num_envd last. The ?
		' placeholders below are positional, so this order is what ties each value to its column
		' and the final ? to the identity output.
		Me.CreateParameters(cmd)
		For Each param As Parameter In cmd.Parameters
			' Num_envd is left out of the column and value lists; its parameter is used only for
			' the SCOPE_IDENTITY result. Each remaining name loses its @ prefix and is bracketed,
			' so @Nome_envd becomes [Nome_envd], with a trailing comma.
			If param.Name <> Parameters.Num_envd.Name Then
				sqlInto.Append("[")
				sqlInto.Append(param.Name.Replace("@", ""))
				sqlInto.Append("],")
				sqlValues.Append("?,")
			End If
		Next

		Dim ID As Parameter = New Parameter()

		' Looks the key parameter up by its name, @Num_envd, and marks it as output, so that after
		' execution it carries the value the statement selects into it.
		ID = cmd.Parameters(Parameters.Num_envd.Name)
		ID.Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) trims the trailing comma from each list; neither list is empty,
		' since five columns are always appended. The result is INSERT INTO [EnvelopesDocs]
		' ([NumEnv_envd],[Nome_envd],[Extensao_envd],[Ordem_envd],[ParametroExterno_envd]) VALUES
		' (?,?,?,?,?) followed by SELECT ? = SCOPE_IDENTITY(), with six parameters in matching
		' order.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + _
										" SELECT {3} = SCOPE_IDENTITY() " + _
										" ", _
					New Object(){Me.QuerySource, sqlInto.ToString(0, sqlInto.Length - 1), _
					sqlValues.ToString(0, sqlValues.Length - 1), "?"})
        Return cmd

    End Function

	'  Update based on this objects current property values
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Uses the same parameter order as the insert. GetSQLUpdate receives the whole collection,
		' including the key parameter that CreateParameters appends last.
		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

	'  Delete based on this objects current primary key value
	Protected Overrides Function GetDeleteCommand() As Command

		Dim sqlExec As StringBuilder = New StringBuilder()

		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		'@Num_envd
		cmd.Parameters.Append(Parameters.Num_envd)
		            
		' Only the key parameter is appended, so the declaration text and the predicate from
		' GetWherePrimaryKey work with @Num_envd alone. The text from CriaDeclaracaoParametros
		' comes first, and the DELETE is appended to it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + _
		MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

	'  Create the parameters for this class
    Private Sub CreateParameters(ByVal cmd As Command)
    
		'@NumEnv_envd
		cmd.Parameters.Append(Parameters.NumEnv_envd)
		
		'@Nome_envd
		cmd.Parameters.Append(Parameters.Nome_envd)
		
		'@Extensao_envd
		cmd.Parameters.Append(Parameters.Extensao_envd)
		
		'@Ordem_envd
		cmd.Parameters.Append(Parameters.Ordem_envd)
		
		'@ParametroExterno_envd
		cmd.Parameters.Append(Parameters.ParametroExterno_envd)
		
		'@Num_envd
		cmd.Parameters.Append(Parameters.Num_envd)
		
    End Sub

	''' <summary>
	''' Declares Num_envd as the only primary-key column for the base class.
	''' </summary>
	Protected Overrides function GetPrimaryKeyFields() As String()

		Return New String () {ColumnNames.Num_envd}
	End Function

	''' <summary>
	''' Num_envd is also the identity column, matching the insert that leaves it out of the column
	''' list and reads it back through SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetIdentityField() as String
		Return ColumnNames.Num_envd
	End Function

    ''' <summary>
    ''' Moves to the row at zero-based Index by rewinding and stepping forward one row at a time.
    ''' The number of MoveNext calls grows with Index, because nothing seeks directly.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An Index at or past RowCount moves to the last row. With RowCount 3 and Index 5, it
        ' rewinds and then steps forward twice.
        If (Index >= Me.RowCount) Then
            ' With RowCount 0, every Index takes this branch and the loop from 0 to -2 does not
            ' run, so only Rewind happens.
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both land on the first row.
            Me.Rewind()
        Else
            Me.Rewind()
            ' Makes Index MoveNext calls from the first row: Index 2 rewinds and steps twice,
            ' reaching the third row.
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created once and handed to Query.SetJoins at that moment. Later reads return
    ''' the same object, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Thin wrapper around one JoinParameter. Column properties cache the JoinCondition that
    ''' TearOff finds or creates. JoinsProxy builds a new JoinClause on each lookup, so those caches
    ''' last only as long as the caller keeps the wrapper, while the conditions themselves stay in
    ''' the JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
                    ' The tear-off works directly on the JoinParameter rather than on this
                    ' wrapper, so it also sees conditions added through any other JoinClause over
                    ' the same parameter.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

        ' Acrescenta uma coluna para o resultado da pesquisa
        ' Para este objeto
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column from the joined table to the result. ClearResultColumn empties that
            ' list again.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ' limpa a lista de colunas de resultado da pesquisa
        ' para este objeto
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ' Limpa a lista de condições de join da instância para este objeto
        Protected Sub ClearJoinConditions()
            ' Clears the shared condition list and every cached condition together. A later column
            ' read then creates and registers a new condition instead of returning one that is no
            ' longer in the list.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_envd_J = Nothing
            Me._NumEnv_envd_J = Nothing
            Me._Nome_envd_J = Nothing
            Me._Extensao_envd_J = Nothing
            Me._Ordem_envd_J = Nothing
            Me._ParametroExterno_envd_J = Nothing
        End Sub


        ' Cria uma condição para ser utilizada em Juncão (Joins)
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
        Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As DAL.JoinCondition

            ' Cria uma nova condição
            Dim JCondition As JoinCondition
            Dim columnName As String

            ' Without a source clause, the bare column name is the key; with one, the name is
            ' qualified by that clause's alias. Example: alias E and parameter @NumEnv_envd give
            ' [E].[NumEnv_envd]. The bare form equals the ColumnNames value that the tear-off
            ' properties use as their key, so both routes share one condition per column.
            If (FromJoinClause Is Nothing) Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition under the same key is returned unchanged, so a second call
            ' with a different Operand neither alters it nor adds anything.
            If (Me._joinparameter.JoinConditions.ContainsKey(columnName)) Then
                JCondition = Me._joinparameter.JoinConditions.Item(columnName)
            Else
                ' Passes Nothing as the third argument. The tear-off properties pass an empty
                ' string there instead, along with further arguments that include the table name.
                JCondition = New JoinCondition(columnName, ColumnParameter, Nothing, Operand)

                Me._joinparameter.AddJoinCondition(JCondition)
            End If

            Return JCondition

        End Function

        Public ReadOnly Property Num_envd() As JoinCondition
            Get
                If Me._Num_envd_J Is Nothing Then
                    Me._Num_envd_J = TearOff.Num_envd
                End If
                Return Me._Num_envd_J
            End Get
        End Property
        Public ReadOnly Property NumEnv_envd() As JoinCondition
            Get
                If Me._NumEnv_envd_J Is Nothing Then
                    Me._NumEnv_envd_J = TearOff.NumEnv_envd
                End If
                Return Me._NumEnv_envd_J
            End Get
        End Property
        Public ReadOnly Property Nome_envd() As JoinCondition
            Get
                If Me._Nome_envd_J Is Nothing Then
                    Me._Nome_envd_J = TearOff.Nome_envd
                End If
                Return Me._Nome_envd_J
            End Get
        End Property
        Public ReadOnly Property Extensao_envd() As JoinCondition
            Get
                If Me._Extensao_envd_J Is Nothing Then
                    Me._Extensao_envd_J = TearOff.Extensao_envd
                End If
                Return Me._Extensao_envd_J
            End Get
        End Property
        Public ReadOnly Property Ordem_envd() As JoinCondition
            Get
                If Me._Ordem_envd_J Is Nothing Then
                    Me._Ordem_envd_J = TearOff.Ordem_envd
                End If
                Return Me._Ordem_envd_J
            End Get
        End Property
        Public ReadOnly Property ParametroExterno_envd() As JoinCondition
            Get
                If Me._ParametroExterno_envd_J Is Nothing Then
                    Me._ParametroExterno_envd_J = TearOff.ParametroExterno_envd
                End If
                Return Me._ParametroExterno_envd_J
            End Get
        End Property

		#Region "JoinParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause as JoinParameter)
				Me._clause = clause
			End Sub
		
            Public ReadOnly Property Num_envd() As JoinCondition
                Get
                    ' Conditions are keyed by column name, and returning an existing one keeps the
                    ' list to one condition per column. A new condition uses Equal and the table
                    ' name EnvelopesDocs.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_envd) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.Num_envd)
                    End If
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_envd, Parameters.Num_envd, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EnvelopesDocs")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnv_envd() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEnv_envd) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.NumEnv_envd)
                    End If
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumEnv_envd, Parameters.NumEnv_envd, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EnvelopesDocs")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_envd() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Nome_envd) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.Nome_envd)
                    End If
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Nome_envd, Parameters.Nome_envd, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EnvelopesDocs")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Extensao_envd() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Extensao_envd) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.Extensao_envd)
                    End If
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Extensao_envd, Parameters.Extensao_envd, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EnvelopesDocs")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ordem_envd() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ordem_envd) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.Ordem_envd)
                    End If
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Ordem_envd, Parameters.Ordem_envd, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EnvelopesDocs")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParametroExterno_envd() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ParametroExterno_envd) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.ParametroExterno_envd)
                    End If
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.ParametroExterno_envd, Parameters.ParametroExterno_envd, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "EnvelopesDocs")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


			Private _clause as JoinParameter
		End Class
		#End Region

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Private _Num_envd_J As JoinCondition = Nothing
        Private _NumEnv_envd_J As JoinCondition = Nothing
        Private _Nome_envd_J As JoinCondition = Nothing
        Private _Extensao_envd_J As JoinCondition = Nothing
        Private _Ordem_envd_J As JoinCondition = Nothing
        Private _ParametroExterno_envd_J As JoinCondition = Nothing


    End Class

    ''' <summary>
    ''' Alias-indexed view over the joins list inherited from ListJoinsParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public ReadOnly Default Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias yields Nothing rather than an error, so callers must check the
                ' result. A known alias gets a fresh JoinClause wrapping the stored JoinParameter
                ' on every call.
                If (Me.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get

        End Property


    End Class

	#region "Cria DAO"
    ''' <summary>
    ''' Runs the not-null checks. The bare Throw rethrows the same exception with its stack trace
    ''' intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEnvelopesDocsInfo As EnvelopesDocsInfo)

        Try
            ValidaDadosNotNull(objEnvelopesDocsInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_envd As Integer)

    End Sub

    ''' <summary>
    ''' Collects every missing required value before failing, so one exception names all of them.
    ''' Only Nome_envd and Extensao_envd are checked, and only for Nothing, so an empty string
    ''' passes. With both missing, the second argument is "Nome_envd,Extensao_envd," including the
    ''' trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEnvelopesDocsInfo As EnvelopesDocsInfo)

        Dim str As String = ""

        Try
               If objEnvelopesDocsInfo.Nome_envd Is Nothing Then
               str = str + "Nome_envd,"
              End If        
   
               If objEnvelopesDocsInfo.Extensao_envd Is Nothing Then
               str = str + "Extensao_envd,"
              End If        

            If str <> "" Then
                Throw New ExceptionValoresInvalidos("", str)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub AddNew(ByVal objEnvelopesDocsInfo As EnvelopesDocsInfo)

        Try
            ValidaDados(objEnvelopesDocsInfo)

            '0 = Colocar um
            '1 - 0= Colocar um
            '1 - 1= Buscar pela chave
            '1 - 1 - 0 = Colocar um

            If Me.RowCount <> 0 Then
                ' When rows are already loaded, FindByPrimaryKey positions on the row with the
                ' info's key. EOF means no match, so a new row is added; otherwise the matching
                ' row is overwritten in place. With nothing loaded, a new row is always added.
                FindByPrimaryKey(objEnvelopesDocsInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Num_envd is never assigned here, so a found row keeps the key it already had.
            Me.NumEnv_envd = objEnvelopesDocsInfo.NumEnv_envd
            Me.Nome_envd = objEnvelopesDocsInfo.Nome_envd
            Me.Extensao_envd = objEnvelopesDocsInfo.Extensao_envd
            Me.Ordem_envd = objEnvelopesDocsInfo.Ordem_envd
            ' The info's null state for ParametroExterno_envd is carried over with SetColumnNull,
            ' and only a non-null value is copied through the property. The other columns are
            ' copied unconditionally.
            If (objEnvelopesDocsInfo.IsColumnNull(objEnvelopesDocsInfo.ColumnNames.ParametroExterno_envd)) Then
                SetColumnNull(objEnvelopesDocsInfo.ColumnNames.ParametroExterno_envd)
            Else
                Me.ParametroExterno_envd = objEnvelopesDocsInfo.ParametroExterno_envd
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, hands the info to MyBase.Insert, and returns the Num_envd the info holds
    ''' afterwards. If validation throws, the exception propagates and MyBase.Insert is never
    ''' called.
    ''' </summary>
    Public Function Insert(ByVal objEnvelopesDocsInfo As EnvelopesDocsInfo) As Integer

        Dim ret As Integer

        Try
            ValidaDados(objEnvelopesDocsInfo)

            MyBase.Insert(objEnvelopesDocsInfo)

            ret = objEnvelopesDocsInfo.Num_envd

        Catch ex As Exception
            Throw
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Same validation as Insert, applied before the base update runs.
    ''' </summary>
    Public Sub Alter(ByVal objEnvelopesDocsInfo As EnvelopesDocsInfo)

        Try
            ValidaDados(objEnvelopesDocsInfo)

            MyBase.Alter(objEnvelopesDocsInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info carrying only the key and delegates to the other overload, which reads
    ''' Num_envd from it.
    ''' </summary>
    Public Sub Delete(ByVal Num_envd As Integer)

        Try
            ValidaDELETE(Num_envd)
            Dim objEnvelopesDocsInfoparam As EnvelopesDocsInfo = New EnvelopesDocsInfo()
            objEnvelopesDocsInfoparam.Num_envd = Num_envd

            Delete(objEnvelopesDocsInfoparam)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(ByVal objEnvelopesDocsInfo As EnvelopesDocsInfo)

        Dim objEnvelopesDocs As New EnvelopesDocs

        Try
            ValidaDELETE(objEnvelopesDocsInfo.Num_envd)

            ' The base delete runs first; the block below only removes the matching row from the
            ' locally loaded set.
            MyBase.Delete(objEnvelopesDocsInfo)

            If Me.RowCount <> 0 Then
                ' Called before the search, with RestaurarPosicaoFiltro called after it, so the
                ' cursor move made by FindByPrimaryKey is bracketed by the two.
                Me.ArmazenarPosicaoEFiltro()
                Dim objEnvelopesDocsInfoFind As EnvelopesDocsInfo = New EnvelopesDocsInfo()
                objEnvelopesDocsInfoFind.Num_envd = objEnvelopesDocsInfo.Num_envd
                FindByPrimaryKey(objEnvelopesDocsInfoFind)
                ' EOF means the row was not in the local set, so there is nothing to remove
                ' locally.
                If Not Me.DefaultView.EOF Then
                    ' Removes the found row from the view and accepts that change on the current
                    ' row only, so it no longer appears in the loaded set.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As EnvelopesDocsInfo

        Dim objEnvelopesDocsInfo As EnvelopesDocsInfo

        objEnvelopesDocsInfo = New EnvelopesDocsInfo()

        ' The block is skipped when EOF or BOF is set, which means no row is current. In that case
        ' the returned object keeps its defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Values are read from the current row through the typed properties. Num_envd is
            ' included here, unlike in AddNew.
            objEnvelopesDocsInfo.Num_envd = Num_envd
            objEnvelopesDocsInfo.NumEnv_envd = NumEnv_envd
            objEnvelopesDocsInfo.Nome_envd = Nome_envd
            objEnvelopesDocsInfo.Extensao_envd = Extensao_envd
            objEnvelopesDocsInfo.Ordem_envd = Ordem_envd
            ' A null ParametroExterno_envd leaves the info object's default in place instead of
            ' being read.
            If Not IsColumnNull(ColumnNames.ParametroExterno_envd) Then
                objEnvelopesDocsInfo.ParametroExterno_envd = ParametroExterno_envd
            End If

        End If

        Return objEnvelopesDocsInfo

    End Function
#End Region

End Class
