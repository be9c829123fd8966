' Maps the QualificacaoRh table onto an entity built on SqlClientEntity. Typed properties and
' string properties read and write columns of the current row, the load methods fill the
' recordset, and the insert, update and delete commands are all built from one shared parameter
' list. Nested WhereClause, AggregateClause and JoinClause builders create per-column parameters
' on demand and register them on the base Query object. Info-object methods (AddNew, Insert,
' Alter, Delete, GetInfoData) move a whole row between the recordset and a QualificacaoRhInfo,
' checking the required columns first. Every SQL statement and every registered condition takes
' its table name from QuerySource, which the constructor sets.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract base for the table. The concrete QualificacaoRh type is what Delete instantiates, and
''' its ColumnNames is the one GetPrimaryKeyFields reads. Because there is no Option Strict here,
''' the date check in ValidaDadosNotNull compiles with late conversion.
''' </summary>
Public MustInherit Class _QualificacaoRh
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields per entity. Each typed property passes the matching slot, together with the
	''' column name, to GetField, so all column access goes through this single instance.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' Every SELECT, INSERT, UPDATE and DELETE in this class, and every where condition, reads
		' the table name from QuerySource. Subclasses that change it redirect all of them at once.
		Me.QuerySource = "QualificacaoRh"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class. The info-based overload further down calls
	''' MyBase.AddNew directly, so code added here does not run for that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table into the recordset and returns the base class's success flag.
	''' The text is a plain command with no parameter declarations.
	''' </summary>
	Public Function LoadAll() As Boolean
		' LoadAll binds no values, so the parameter list is passed as Nothing rather than as an
		' empty dictionary.
		Dim parametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row whose key equals NumCapRH_qRh. The SQL text is a parameter-declaration prefix,
	''' then the SELECT, then the key condition from GetWherePrimaryKey, and the key value is passed
	''' in the dictionary under the Parameters.NumCapRH_qRh entry.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_qRh As Integer) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim _WhereString As String = ""
		
		' The dictionary key is a freshly built ADO Parameter named @NumCapRH_qRh, and the value
		' is the integer that LoadFromSql binds to it.
		parametros.Add(_QualificacaoRh.Parameters.NumCapRH_qRh, NumCapRH_qRh)

		' CriaDeclaracaoParametros turns the dictionary into a declaration prefix that is placed
		' before the SELECT, so the key condition can refer to the parameter by name.
		Dim _Sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
			
		' _WhereString is still empty at this point, so the text ends in "WHERE ". The condition
		' is appended only in the final call, after GetWherePrimaryKey has filled it.
		_Sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString

		' The condition comes from the base class, which knows the key columns through
		' GetPrimaryKeyFields (here only NumCapRH_qRh).
		_WhereString = MyBase.GetWherePrimaryKey()
			
		' The full statement is prefix + "SELECT * FROM [QualificacaoRh] WHERE " + key condition.
		' The return value is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql(_Sql + _WhereString, parametros, CommandTypeEnum.adCmdText)

	End Function

#Region "ColumnNames"
	''' <summary>
	''' String constants for the nine column names. Every property, parameter and condition in this
	''' file uses these instead of literals, except the join lookups and GetInfoData, which repeat
	''' the names as literals.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames		
		
		Public Const NumCapRH_qRh As String = "NumCapRH_qRh"
		Public Const Status_qRh As String = "Status_qRh"
		Public Const Anexos_qRh As String = "Anexos_qRh"
		Public Const NomeArquivo_qRh As String = "NomeArquivo_qRh"
		Public Const LogErro_qRh As String = "LogErro_qRh"
		Public Const DtGeracao_qRh As String = "DtGeracao_qRh"
		Public Const UsrGeracao_qRh As String = "UsrGeracao_qRh"
		Public Const DtRetorno_qRh As String = "DtRetorno_qRh"
		Public Const UsrRetorno_qRh As String = "UsrRetorno_qRh"
	End Class
#End Region	

	''' <summary>
	''' Returns the COM-exposed column-name object, creating it on the first call and handing back
	''' the same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As QualificacaoRhColumnNames
		If anl Is Nothing Then
			anl = New QualificacaoRhColumnNames()
		End If
		Return anl
	End Function
	''' <summary>
	''' Holds the lazily created column-name object for ColumnNamesCOM. It stays Nothing until that
	''' method is first called.
	''' </summary>
	Private anl As QualificacaoRhColumnNames
	
	''' <summary>
	''' COM-visible mirror of ColumnNames. Each read-only property returns the matching constant, so
	''' COM callers get the same strings as .NET code.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class QualificacaoRhColumnNames
		
		Public ReadOnly Property NumCapRH_qRh() As String
			Get
				Return _QualificacaoRh.ColumnNames.NumCapRH_qRh
			End Get
		End Property
		Public ReadOnly Property Status_qRh() As String
			Get
				Return _QualificacaoRh.ColumnNames.Status_qRh
			End Get
		End Property
		Public ReadOnly Property Anexos_qRh() As String
			Get
				Return _QualificacaoRh.ColumnNames.Anexos_qRh
			End Get
		End Property
		Public ReadOnly Property NomeArquivo_qRh() As String
			Get
				Return _QualificacaoRh.ColumnNames.NomeArquivo_qRh
			End Get
		End Property
		Public ReadOnly Property LogErro_qRh() As String
			Get
				Return _QualificacaoRh.ColumnNames.LogErro_qRh
			End Get
		End Property
		Public ReadOnly Property DtGeracao_qRh() As String
			Get
				Return _QualificacaoRh.ColumnNames.DtGeracao_qRh
			End Get
		End Property
		Public ReadOnly Property UsrGeracao_qRh() As String
			Get
				Return _QualificacaoRh.ColumnNames.UsrGeracao_qRh
			End Get
		End Property
		Public ReadOnly Property DtRetorno_qRh() As String
			Get
				Return _QualificacaoRh.ColumnNames.DtRetorno_qRh
			End Get
		End Property
		Public ReadOnly Property UsrRetorno_qRh() As String
			Get
				Return _QualificacaoRh.ColumnNames.UsrRetorno_qRh
			End Get
		End Property

	End Class

	''' <summary>
	''' Per-column slots of UAUADODB.Field, one for each table column. They start as Nothing and are
	''' only ever handed to GetField together with the column's name, never read directly by the
	''' entity.
	''' </summary>
	Private Class MyFields
		Private _NumCapRH_qRh As UAUADODB.Field
		Private _Status_qRh As UAUADODB.Field
		Private _Anexos_qRh As UAUADODB.Field
		Private _NomeArquivo_qRh As UAUADODB.Field
		Private _LogErro_qRh As UAUADODB.Field
		Private _DtGeracao_qRh As UAUADODB.Field
		Private _UsrGeracao_qRh As UAUADODB.Field
		Private _DtRetorno_qRh As UAUADODB.Field
		Private _UsrRetorno_qRh As UAUADODB.Field

		Public Property NumCapRH_qRh() As UAUADODB.Field
			Get
				Return _NumCapRH_qRh
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCapRH_qRh = Value
			End Set
		End Property
		Public Property Status_qRh() As UAUADODB.Field
			Get
				Return _Status_qRh
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Status_qRh = Value
			End Set
		End Property
		Public Property Anexos_qRh() As UAUADODB.Field
			Get
				Return _Anexos_qRh
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_qRh = Value
			End Set
		End Property
		Public Property NomeArquivo_qRh() As UAUADODB.Field
			Get
				Return _NomeArquivo_qRh
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NomeArquivo_qRh = Value
			End Set
		End Property
		Public Property LogErro_qRh() As UAUADODB.Field
			Get
				Return _LogErro_qRh
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_LogErro_qRh = Value
			End Set
		End Property
		Public Property DtGeracao_qRh() As UAUADODB.Field
			Get
				Return _DtGeracao_qRh
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtGeracao_qRh = Value
			End Set
		End Property
		Public Property UsrGeracao_qRh() As UAUADODB.Field
			Get
				Return _UsrGeracao_qRh
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrGeracao_qRh = Value
			End Set
		End Property
		Public Property DtRetorno_qRh() As UAUADODB.Field
			Get
				Return _DtRetorno_qRh
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtRetorno_qRh = Value
			End Set
		End Property
		Public Property UsrRetorno_qRh() As UAUADODB.Field
			Get
				Return _UsrRetorno_qRh
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrRetorno_qRh = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' The key column as an Integer, read and written through the base GetInteger and SetInteger on
	''' the field that GetField resolves for NumCapRH_qRh. How a null column is returned is up to
	''' GetInteger.
	''' </summary>
	Public Overridable Property NumCapRH_qRh As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_qRh, ColumnNames.NumCapRH_qRh))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_qRh, ColumnNames.NumCapRH_qRh), Value)
		End Set
	End Property

	''' <summary>
	''' A TinyInt column is exposed as Byte, so only values from 0 to 255 can be assigned.
	''' Anexos_qRh below follows the same pattern.
	''' </summary>
	Public Overridable Property Status_qRh As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Status_qRh, ColumnNames.Status_qRh))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Status_qRh, ColumnNames.Status_qRh), Value)
		End Set
	End Property

	Public Overridable Property Anexos_qRh As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_qRh, ColumnNames.Anexos_qRh))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Anexos_qRh, ColumnNames.Anexos_qRh), Value)
		End Set
	End Property

	''' <summary>
	''' VarChar(60) column. The length limit is declared only in Parameters.NomeArquivo_qRh, and
	''' this setter does not check length.
	''' </summary>
	Public Overridable Property NomeArquivo_qRh As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NomeArquivo_qRh, ColumnNames.NomeArquivo_qRh))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NomeArquivo_qRh, ColumnNames.NomeArquivo_qRh), Value)
		End Set
	End Property

	Public Overridable Property LogErro_qRh As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.LogErro_qRh, ColumnNames.LogErro_qRh))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.LogErro_qRh, ColumnNames.LogErro_qRh), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column read through GetDateTime. DtRetorno_qRh works the same way but may be null;
	''' check IsColumnNull before reading it, as GetInfoData does.
	''' </summary>
	Public Overridable Property DtGeracao_qRh As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtGeracao_qRh, ColumnNames.DtGeracao_qRh))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DtGeracao_qRh, ColumnNames.DtGeracao_qRh), Value)
		End Set
	End Property

	Public Overridable Property UsrGeracao_qRh As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrGeracao_qRh, ColumnNames.UsrGeracao_qRh))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrGeracao_qRh, ColumnNames.UsrGeracao_qRh), Value)
		End Set
	End Property

	Public Overridable Property DtRetorno_qRh As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtRetorno_qRh, ColumnNames.DtRetorno_qRh))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DtRetorno_qRh, ColumnNames.DtRetorno_qRh), Value)
		End Set
	End Property

	Public Overridable Property UsrRetorno_qRh As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrRetorno_qRh, ColumnNames.UsrRetorno_qRh))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrRetorno_qRh, ColumnNames.UsrRetorno_qRh), Value)
		End Set
	End Property


#Region "String Properties"

	''' <summary>
	''' String view of the key. A null column reads as "" and assigning "" writes null. Any other
	''' text is converted by SetIntegerAsString and stored through the typed NumCapRH_qRh property.
	''' </summary>
	Public Overridable Property s_NumCapRH_qRh As String
		Get
			' The null check runs first, so GetIntegerAsString is only reached for a column that
			' holds a value.
			If MyBase.IsColumnNull(ColumnNames.NumCapRH_qRh) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_qRh, ColumnNames.NumCapRH_qRh))
			End If
		End Get
		Set
			' An empty string marks the column as null rather than being parsed. Other
			' whitespace-only text still goes to the converter.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumCapRH_qRh)
			Else
				' For example, s_NumCapRH_qRh = "42" assigns 42 through the Integer property,
				' while s_NumCapRH_qRh = "" calls SetColumnNull instead.
				Me.NumCapRH_qRh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte column as text. For example, "3" stores 3 in Status_qRh, and "" stores null. The
	''' conversion is done by SetByteAsString, and the result must fit in a Byte.
	''' </summary>
	Public Overridable Property s_Status_qRh As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Status_qRh) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_qRh, ColumnNames.Status_qRh))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Status_qRh)
			Else
				Me.Status_qRh = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_qRh As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_qRh) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_qRh, ColumnNames.Anexos_qRh))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_qRh)
			Else
				Me.Anexos_qRh = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, SetStringAsString converts the text and the result is stored through the
	''' typed property. Only the exact empty string becomes null, so " " is stored as text.
	''' </summary>
	Public Overridable Property s_NomeArquivo_qRh As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NomeArquivo_qRh) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NomeArquivo_qRh, ColumnNames.NomeArquivo_qRh))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NomeArquivo_qRh)
			Else
				Me.NomeArquivo_qRh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_LogErro_qRh As String
		Get
			If MyBase.IsColumnNull(ColumnNames.LogErro_qRh) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.LogErro_qRh, ColumnNames.LogErro_qRh))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.LogErro_qRh)
			Else
				Me.LogErro_qRh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date column as text. "" stores null, and other text is converted by SetDateTimeAsString, so
	''' which text forms are accepted depends on that base method.
	''' </summary>
	Public Overridable Property s_DtGeracao_qRh As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtGeracao_qRh) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtGeracao_qRh, ColumnNames.DtGeracao_qRh))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtGeracao_qRh)
			Else
				Me.DtGeracao_qRh = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrGeracao_qRh As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrGeracao_qRh) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrGeracao_qRh, ColumnNames.UsrGeracao_qRh))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrGeracao_qRh)
			Else
				Me.UsrGeracao_qRh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtRetorno_qRh As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtRetorno_qRh) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtRetorno_qRh, ColumnNames.DtRetorno_qRh))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtRetorno_qRh)
			Else
				Me.DtRetorno_qRh = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrRetorno_qRh As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrRetorno_qRh) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrRetorno_qRh, ColumnNames.UsrRetorno_qRh))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrRetorno_qRh)
			Else
				Me.UsrRetorno_qRh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region

#Region "Where Clause"
	''' <summary>
	''' Cache for the Where builder. It is created on first access and bound to this entity, so
	''' conditions register on this entity's Query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Returns the same WhereClause on every access, which keeps its per-column cached conditions
	''' alive between calls.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
		If _whereClause Is Nothing Then
			_whereClause = New WhereClause(Me)
		End If
		Return _whereClause
		End Get
	End Property

	<ComVisible(False)> _
	Public Class WhereClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' TearOff is created once per WhereClause and holds a reference back to it, so it can
		''' reach the entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffWhereParameter(Me)
			End If
		Return _tearOff
		End Get
		End Property
		
		''' <summary>
		''' The first read creates an equality condition on NumCapRH_qRh through TearOff and caches
		''' it. Later reads return that same object, so changing its value or operator edits the
		''' already registered condition instead of adding another. The other column properties
		''' repeat this pattern.
		''' </summary>
		Public ReadOnly Property NumCapRH_qRh() As WhereParameter
			Get
				If _NumCapRH_qRh_W Is Nothing Then
					_NumCapRH_qRh_W = TearOff.NumCapRH_qRh
				End If
				Return _NumCapRH_qRh_W
			End Get
		End Property
		Public ReadOnly Property Status_qRh() As WhereParameter
			Get
				If _Status_qRh_W Is Nothing Then
					_Status_qRh_W = TearOff.Status_qRh
				End If
				Return _Status_qRh_W
			End Get
		End Property
		Public ReadOnly Property Anexos_qRh() As WhereParameter
			Get
				If _Anexos_qRh_W Is Nothing Then
					_Anexos_qRh_W = TearOff.Anexos_qRh
				End If
				Return _Anexos_qRh_W
			End Get
		End Property
		Public ReadOnly Property NomeArquivo_qRh() As WhereParameter
			Get
				If _NomeArquivo_qRh_W Is Nothing Then
					_NomeArquivo_qRh_W = TearOff.NomeArquivo_qRh
				End If
				Return _NomeArquivo_qRh_W
			End Get
		End Property
		Public ReadOnly Property LogErro_qRh() As WhereParameter
			Get
				If _LogErro_qRh_W Is Nothing Then
					_LogErro_qRh_W = TearOff.LogErro_qRh
				End If
				Return _LogErro_qRh_W
			End Get
		End Property
		Public ReadOnly Property DtGeracao_qRh() As WhereParameter
			Get
				If _DtGeracao_qRh_W Is Nothing Then
					_DtGeracao_qRh_W = TearOff.DtGeracao_qRh
				End If
				Return _DtGeracao_qRh_W
			End Get
		End Property
		Public ReadOnly Property UsrGeracao_qRh() As WhereParameter
			Get
				If _UsrGeracao_qRh_W Is Nothing Then
					_UsrGeracao_qRh_W = TearOff.UsrGeracao_qRh
				End If
				Return _UsrGeracao_qRh_W
			End Get
		End Property
		Public ReadOnly Property DtRetorno_qRh() As WhereParameter
			Get
				If _DtRetorno_qRh_W Is Nothing Then
					_DtRetorno_qRh_W = TearOff.DtRetorno_qRh
				End If
				Return _DtRetorno_qRh_W
			End Get
		End Property
		Public ReadOnly Property UsrRetorno_qRh() As WhereParameter
			Get
				If _UsrRetorno_qRh_W Is Nothing Then
					_UsrRetorno_qRh_W = TearOff.UsrRetorno_qRh
				End If
				Return _UsrRetorno_qRh_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached column condition and then flushes the Query's where list. Doing both
		''' keeps the two in step, so the next column access registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumCapRH_qRh_W = Nothing
		_Status_qRh_W = Nothing
		_Anexos_qRh_W = Nothing
		_NomeArquivo_qRh_W = Nothing
		_LogErro_qRh_W = Nothing
		_DtGeracao_qRh_W = Nothing
		_UsrGeracao_qRh_W = Nothing
		_DtRetorno_qRh_W = Nothing
		_UsrRetorno_qRh_W = Nothing
			' FlushWhereParameters acts on the entity's Query, so it also drops conditions added
			' through TearOff that no cached field points to.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _NumCapRH_qRh_W As WhereParameter = Nothing
		Private _Status_qRh_W As WhereParameter = Nothing
		Private _Anexos_qRh_W As WhereParameter = Nothing
		Private _NomeArquivo_qRh_W As WhereParameter = Nothing
		Private _LogErro_qRh_W As WhereParameter = Nothing
		Private _DtGeracao_qRh_W As WhereParameter = Nothing
		Private _UsrGeracao_qRh_W As WhereParameter = Nothing
		Private _DtRetorno_qRh_W As WhereParameter = Nothing
		Private _UsrRetorno_qRh_W As WhereParameter = Nothing
		
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCapRH_qRh() As WhereParameter
				Get
					' Each condition starts as an equality test on the column, carrying a freshly
					' built ADO parameter of the column's type and size from Parameters.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_qRh, Parameters.NumCapRH_qRh, WhereParameter.Operand.Equal)
					' The condition is registered with the table name from QuerySource, tying it
					' to this entity's table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_qRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_qRh, Parameters.Status_qRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_qRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_qRh, Parameters.Anexos_qRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivo_qRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeArquivo_qRh, Parameters.NomeArquivo_qRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LogErro_qRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.LogErro_qRh, Parameters.LogErro_qRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtGeracao_qRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtGeracao_qRh, Parameters.DtGeracao_qRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrGeracao_qRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrGeracao_qRh, Parameters.UsrGeracao_qRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtRetorno_qRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtRetorno_qRh, Parameters.DtRetorno_qRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrRetorno_qRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrRetorno_qRh, Parameters.UsrRetorno_qRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
		
		Private _tearOff As TearOffWhereParameter = Nothing
		
		Private _entity As BusinessEntity
	End Class

#End Region	

#Region "Aggregate Clause"
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Cache for the aggregate builder. It is created once per entity and bound to it, the same way
	''' as Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If
		Return _aggregateClause
		End Get
	End Property

	<ComVisible(False)> _
	Public Class AggregateClause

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

		Public ReadOnly Property NumCapRH_qRh() As AggregateParameter
			Get
				If _NumCapRH_qRh_W Is Nothing Then
					_NumCapRH_qRh_W = TearOff.NumCapRH_qRh
				End If
				Return _NumCapRH_qRh_W
			End Get
		End Property
		Public ReadOnly Property Status_qRh() As AggregateParameter
			Get
				If _Status_qRh_W Is Nothing Then
					_Status_qRh_W = TearOff.Status_qRh
				End If
				Return _Status_qRh_W
			End Get
		End Property
		Public ReadOnly Property Anexos_qRh() As AggregateParameter
			Get
				If _Anexos_qRh_W Is Nothing Then
					_Anexos_qRh_W = TearOff.Anexos_qRh
				End If
				Return _Anexos_qRh_W
			End Get
		End Property
		Public ReadOnly Property NomeArquivo_qRh() As AggregateParameter
			Get
				If _NomeArquivo_qRh_W Is Nothing Then
					_NomeArquivo_qRh_W = TearOff.NomeArquivo_qRh
				End If
				Return _NomeArquivo_qRh_W
			End Get
		End Property
		Public ReadOnly Property LogErro_qRh() As AggregateParameter
			Get
				If _LogErro_qRh_W Is Nothing Then
					_LogErro_qRh_W = TearOff.LogErro_qRh
				End If
				Return _LogErro_qRh_W
			End Get
		End Property
		Public ReadOnly Property DtGeracao_qRh() As AggregateParameter
			Get
				If _DtGeracao_qRh_W Is Nothing Then
					_DtGeracao_qRh_W = TearOff.DtGeracao_qRh
				End If
				Return _DtGeracao_qRh_W
			End Get
		End Property
		Public ReadOnly Property UsrGeracao_qRh() As AggregateParameter
			Get
				If _UsrGeracao_qRh_W Is Nothing Then
					_UsrGeracao_qRh_W = TearOff.UsrGeracao_qRh
				End If
				Return _UsrGeracao_qRh_W
			End Get
		End Property
		Public ReadOnly Property DtRetorno_qRh() As AggregateParameter
			Get
				If _DtRetorno_qRh_W Is Nothing Then
					_DtRetorno_qRh_W = TearOff.DtRetorno_qRh
				End If
				Return _DtRetorno_qRh_W
			End Get
		End Property
		Public ReadOnly Property UsrRetorno_qRh() As AggregateParameter
			Get
				If _UsrRetorno_qRh_W Is Nothing Then
					_UsrRetorno_qRh_W = TearOff.UsrRetorno_qRh
				End If
				Return _UsrRetorno_qRh_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached aggregate parameters and then flushes the Query's aggregate list, so
		''' cache and Query stay consistent for the next build.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCapRH_qRh_W = Nothing
		_Status_qRh_W = Nothing
		_Anexos_qRh_W = Nothing
		_NomeArquivo_qRh_W = Nothing
		_LogErro_qRh_W = Nothing
		_DtGeracao_qRh_W = Nothing
		_UsrGeracao_qRh_W = Nothing
		_DtRetorno_qRh_W = Nothing
		_UsrRetorno_qRh_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _NumCapRH_qRh_W As AggregateParameter = Nothing
		Private _Status_qRh_W As AggregateParameter = Nothing
		Private _Anexos_qRh_W As AggregateParameter = Nothing
		Private _NomeArquivo_qRh_W As AggregateParameter = Nothing
		Private _LogErro_qRh_W As AggregateParameter = Nothing
		Private _DtGeracao_qRh_W As AggregateParameter = Nothing
		Private _UsrGeracao_qRh_W As AggregateParameter = Nothing
		Private _DtRetorno_qRh_W As AggregateParameter = Nothing
		Private _UsrRetorno_qRh_W As AggregateParameter = Nothing

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property NumCapRH_qRh() As AggregateParameter
			Get
				' Aggregate parameters carry only the column name and a fresh ADO parameter, with
				' no operator. They are added to the Query without a table name, unlike where
				' conditions.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_qRh, Parameters.NumCapRH_qRh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_qRh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_qRh, Parameters.Status_qRh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_qRh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_qRh, Parameters.Anexos_qRh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NomeArquivo_qRh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeArquivo_qRh, Parameters.NomeArquivo_qRh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property LogErro_qRh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LogErro_qRh, Parameters.LogErro_qRh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtGeracao_qRh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtGeracao_qRh, Parameters.DtGeracao_qRh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrGeracao_qRh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrGeracao_qRh, Parameters.UsrGeracao_qRh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtRetorno_qRh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtRetorno_qRh, Parameters.DtRetorno_qRh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrRetorno_qRh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrRetorno_qRh, Parameters.UsrRetorno_qRh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause As AggregateClause
		End Class
		
		Private _tearOff As TearOffAggregateParameter = Nothing

		Private _entity As BusinessEntity
	End Class	

#End Region	

	''' <summary>
	''' Builds a positional INSERT covering all nine columns. Column names come from the parameter
	''' names with "@" removed, and each gets a "?" placeholder, so values bind by the order
	''' CreateParameters appends them.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As Command = New CommandClass()
		Dim m_tableFields As StringBuilder = New StringBuilder()
		Dim m_fieldsValues As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters must run before the loop, because the column list and placeholders are
		' derived from cmd.Parameters.
		Me.CreateParameters(cmd) 

		Dim p As Parameter

		' Each parameter adds "[name]," and "?,". For @Status_qRh that is "[Status_qRh]," in the
		' column list and one more "?," in the values list.
		For Each p In cmd.Parameters
			m_tableFields.Append("[")
			' Only "@" is stripped, so a parameter name maps to its column exactly as ColumnNames
			' spells it.
			m_tableFields.Append(p.Name.Replace("@", ""))
			m_tableFields.Append("],")
			m_fieldsValues.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma. With nine parameters the result is
		' INSERT INTO [QualificacaoRh] ([NumCapRH_qRh],...,[UsrRetorno_qRh]) VALUES
		' (?,?,?,?,?,?,?,?,?). This relies on CreateParameters adding at least one parameter,
		' because an empty builder would give a length of -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, m_tableFields.ToString(0, m_tableFields.Length - 1), m_fieldsValues.ToString(0, m_fieldsValues.Length - 1))
                   
		Return cmd
	End Function

	''' <summary>
	''' Builds the UPDATE from the same nine parameters in the same order as the INSERT. The
	''' statement text itself comes from GetSQLUpdate in the base class.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd) 

		' GetSQLUpdate receives the parameter collection, so the columns it can set are exactly
		' those appended by CreateParameters.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Builds a DELETE that binds only the key parameter. The text is a declaration prefix followed
	''' by the key condition from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim whereSql As StringBuilder = New StringBuilder()
		
		Dim cmd As UAUADODB.Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the key is appended, which matches the single-column key returned by
		' GetPrimaryKeyFields.
		cmd.Parameters.Append(Parameters.NumCapRH_qRh)

		' CommandText starts with the declaration prefix for the appended parameter, and the
		' DELETE is concatenated after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	
		' For this table the result is prefix + "DELETE FROM [QualificacaoRh] WHERE " + key
		' condition.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Appends one fresh parameter per column in a fixed order. Both GetInsertCommand and
	''' GetUpdateCommand depend on this order, so a new column must be added here and in Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.NumCapRH_qRh)
		cmd.Parameters.Append(Parameters.Status_qRh)
		cmd.Parameters.Append(Parameters.Anexos_qRh)
		cmd.Parameters.Append(Parameters.NomeArquivo_qRh)
		cmd.Parameters.Append(Parameters.LogErro_qRh)
		cmd.Parameters.Append(Parameters.DtGeracao_qRh)
		cmd.Parameters.Append(Parameters.UsrGeracao_qRh)
		cmd.Parameters.Append(Parameters.DtRetorno_qRh)
		cmd.Parameters.Append(Parameters.UsrRetorno_qRh)
	End Sub
	
	''' <summary>
	''' The key is the single column NumCapRH_qRh, taken from the concrete QualificacaoRh class's
	''' ColumnNames.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {QualificacaoRh.ColumnNames.NumCapRH_qRh}
	End Function
	''' <summary>
	''' Moves the cursor to a zero-based row position by rewinding and stepping forward. For
	''' example, Index 3 makes three MoveNext calls and lands on the fourth row. Zero or negative
	''' values stay on the first row. Index at or beyond RowCount steps RowCount - 1 times, which
	''' moves to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		ElseIf Index <= 0 Then
			MyBase.Rewind()
			Return
		Else
			MyBase.Rewind()
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
			Return
		End If
		
	End Sub


	''' <summary>
	''' Creates the JoinsProxy on first access and registers it on the Query exactly once through
	''' SetJoins. Later accesses return the registered instance, so joins added to it reach the
	''' query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs only inside the Nothing check. Replacing _joins elsewhere would
                ' leave the Query holding the old list.
                MyBase.Query.SetJoins(_joins)	
            End If
            Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
#Region "JoinsProxy"
	<ComVisible(False)> _
	Public Class JoinsProxy
   		Inherits ListJoinsParameter

		Public Sub New()
		End Sub

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias gives Nothing instead of an error
                ' from the base indexer.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is made on every index, so each one has its own cached
                    ' conditions and TearOff. Keep the returned clause in a variable to reuse its
                    ' cached conditions.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class
#End Region

#Region "JoinClause"
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' TearOff is built on the wrapped JoinParameter, not on this clause, so its conditions go
        ''' straight into that parameter's JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set, by name, through the wrapped
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes all result columns previously added from the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and the cached per-column conditions together.
        ''' Clearing only one side would leave the cached properties returning conditions that are
        ''' no longer in the list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCapRH_qRh_J = Nothing
            _Status_qRh_J = Nothing
            _Anexos_qRh_J = Nothing
            _NomeArquivo_qRh_J = Nothing
            _LogErro_qRh_J = Nothing
            _DtGeracao_qRh_J = Nothing
            _UsrGeracao_qRh_J = Nothing
            _DtRetorno_qRh_J = Nothing
            _UsrRetorno_qRh_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a join condition keyed by column name and returns it. Passing a
        ''' FromJoinClause qualifies the column with that clause's alias, and an existing condition
        ''' with the same key is returned unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _QualificacaoRh.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnName As String
            If FromJoinClause IsNot Nothing Then
                ' For example, a clause whose alias is Q, with parameter @Status_qRh, gives the
                ' key "[Q].[Status_qRh]".
                ColumnName = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@", ""), "]")
            Else
                ' With no source clause the key is the bare column name, such as "Status_qRh".
                ' That is the same key the TearOff properties look up, so both paths can share one
                ' condition.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            End If

            Dim c As JoinCondition

            ' When the key already exists, the stored condition is returned and the Operand
            ' argument is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                c = _joinparameter.JoinConditions(ColumnName)
            Else
                ' A new condition takes an empty third argument, the chosen operand, False, and
                ' Nothing for the last two arguments. Only the TearOff path fills the last
                ' argument with the table name.
                c = New JoinCondition(ColumnName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(c)
            End If
            
            Return c
        End Function


        ''' <summary>
        ''' The first read gets the NumCapRH_qRh condition from TearOff, which reuses or creates it
        ''' in the JoinParameter, and caches it here. Later reads skip the lookup. Every other
        ''' column property follows this pattern.
        ''' </summary>
        Public ReadOnly Property NumCapRH_qRh() As JoinCondition
            Get
                If _NumCapRH_qRh_J Is Nothing Then
                    _NumCapRH_qRh_J = TearOff.NumCapRH_qRh
                End If
                Return _NumCapRH_qRh_J
            End Get
        End Property
        Public ReadOnly Property Status_qRh() As JoinCondition
            Get
                If _Status_qRh_J Is Nothing Then
                    _Status_qRh_J = TearOff.Status_qRh
                End If
                Return _Status_qRh_J
            End Get
        End Property
        Public ReadOnly Property Anexos_qRh() As JoinCondition
            Get
                If _Anexos_qRh_J Is Nothing Then
                    _Anexos_qRh_J = TearOff.Anexos_qRh
                End If
                Return _Anexos_qRh_J
            End Get
        End Property
        Public ReadOnly Property NomeArquivo_qRh() As JoinCondition
            Get
                If _NomeArquivo_qRh_J Is Nothing Then
                    _NomeArquivo_qRh_J = TearOff.NomeArquivo_qRh
                End If
                Return _NomeArquivo_qRh_J
            End Get
        End Property
        Public ReadOnly Property LogErro_qRh() As JoinCondition
            Get
                If _LogErro_qRh_J Is Nothing Then
                    _LogErro_qRh_J = TearOff.LogErro_qRh
                End If
                Return _LogErro_qRh_J
            End Get
        End Property
        Public ReadOnly Property DtGeracao_qRh() As JoinCondition
            Get
                If _DtGeracao_qRh_J Is Nothing Then
                    _DtGeracao_qRh_J = TearOff.DtGeracao_qRh
                End If
                Return _DtGeracao_qRh_J
            End Get
        End Property
        Public ReadOnly Property UsrGeracao_qRh() As JoinCondition
            Get
                If _UsrGeracao_qRh_J Is Nothing Then
                    _UsrGeracao_qRh_J = TearOff.UsrGeracao_qRh
                End If
                Return _UsrGeracao_qRh_J
            End Get
        End Property
        Public ReadOnly Property DtRetorno_qRh() As JoinCondition
            Get
                If _DtRetorno_qRh_J Is Nothing Then
                    _DtRetorno_qRh_J = TearOff.DtRetorno_qRh
                End If
                Return _DtRetorno_qRh_J
            End Get
        End Property
        Public ReadOnly Property UsrRetorno_qRh() As JoinCondition
            Get
                If _UsrRetorno_qRh_J Is Nothing Then
                    _UsrRetorno_qRh_J = TearOff.UsrRetorno_qRh
                End If
                Return _UsrRetorno_qRh_J
            End Get
        End Property

        Private _NumCapRH_qRh_J As JoinCondition = Nothing
        Private _Status_qRh_J As JoinCondition = Nothing
        Private _Anexos_qRh_J As JoinCondition = Nothing
        Private _NomeArquivo_qRh_J As JoinCondition = Nothing
        Private _LogErro_qRh_J As JoinCondition = Nothing
        Private _DtGeracao_qRh_J As JoinCondition = Nothing
        Private _UsrGeracao_qRh_J As JoinCondition = Nothing
        Private _DtRetorno_qRh_J As JoinCondition = Nothing
        Private _UsrRetorno_qRh_J As JoinCondition = Nothing

        <ComVisible(False)> _
    Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCapRH_qRh() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup key is the bare column name, the same key AddJoinCondition builds
                    ' when no source clause is given.
                    If Me._clause.JoinConditions.ContainsKey("NumCapRH_qRh") Then
                        where = Me._clause.JoinConditions("NumCapRH_qRh")
                    Else
                        ' New conditions use equality, a fresh typed parameter, and
                        ' "QualificacaoRh" as the last argument, and they are added to the
                        ' JoinParameter before being returned.
                        where = New JoinCondition(ColumnNames.NumCapRH_qRh, Parameters.NumCapRH_qRh, String.Empty, WhereParameter.Operand.Equal, _
                                                                    False, Nothing, "QualificacaoRh")
                        Me._clause.AddJoinCondition(where)
                    End If                    
                    Return where
                End Get
            End Property
            Public ReadOnly Property Status_qRh() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Status_qRh") Then
                        where = Me._clause.JoinConditions("Status_qRh")
                    Else
                        where = New JoinCondition(ColumnNames.Status_qRh, Parameters.Status_qRh, String.Empty, WhereParameter.Operand.Equal, _
                                                                    False, Nothing, "QualificacaoRh")
                        Me._clause.AddJoinCondition(where)
                    End If                    
                    Return where
                End Get
            End Property
            Public ReadOnly Property Anexos_qRh() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Anexos_qRh") Then
                        where = Me._clause.JoinConditions("Anexos_qRh")
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_qRh, Parameters.Anexos_qRh, String.Empty, WhereParameter.Operand.Equal, _
                                                                    False, Nothing, "QualificacaoRh")
                        Me._clause.AddJoinCondition(where)
                    End If                    
                    Return where
                End Get
            End Property
            Public ReadOnly Property NomeArquivo_qRh() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NomeArquivo_qRh") Then
                        where = Me._clause.JoinConditions("NomeArquivo_qRh")
                    Else
                        where = New JoinCondition(ColumnNames.NomeArquivo_qRh, Parameters.NomeArquivo_qRh, String.Empty, WhereParameter.Operand.Equal, _
                                                                    False, Nothing, "QualificacaoRh")
                        Me._clause.AddJoinCondition(where)
                    End If                    
                    Return where
                End Get
            End Property
            Public ReadOnly Property LogErro_qRh() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("LogErro_qRh") Then
                        where = Me._clause.JoinConditions("LogErro_qRh")
                    Else
                        where = New JoinCondition(ColumnNames.LogErro_qRh, Parameters.LogErro_qRh, String.Empty, WhereParameter.Operand.Equal, _
                                                                    False, Nothing, "QualificacaoRh")
                        Me._clause.AddJoinCondition(where)
                    End If                    
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtGeracao_qRh() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DtGeracao_qRh") Then
                        where = Me._clause.JoinConditions("DtGeracao_qRh")
                    Else
                        where = New JoinCondition(ColumnNames.DtGeracao_qRh, Parameters.DtGeracao_qRh, String.Empty, WhereParameter.Operand.Equal, _
                                                                    False, Nothing, "QualificacaoRh")
                        Me._clause.AddJoinCondition(where)
                    End If                    
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrGeracao_qRh() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrGeracao_qRh") Then
                        where = Me._clause.JoinConditions("UsrGeracao_qRh")
                    Else
                        where = New JoinCondition(ColumnNames.UsrGeracao_qRh, Parameters.UsrGeracao_qRh, String.Empty, WhereParameter.Operand.Equal, _
                                                                    False, Nothing, "QualificacaoRh")
                        Me._clause.AddJoinCondition(where)
                    End If                    
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtRetorno_qRh() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DtRetorno_qRh") Then
                        where = Me._clause.JoinConditions("DtRetorno_qRh")
                    Else
                        where = New JoinCondition(ColumnNames.DtRetorno_qRh, Parameters.DtRetorno_qRh, String.Empty, WhereParameter.Operand.Equal, _
                                                                    False, Nothing, "QualificacaoRh")
                        Me._clause.AddJoinCondition(where)
                    End If                    
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrRetorno_qRh() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrRetorno_qRh") Then
                        where = Me._clause.JoinConditions("UsrRetorno_qRh")
                    Else
                        where = New JoinCondition(ColumnNames.UsrRetorno_qRh, Parameters.UsrRetorno_qRh, String.Empty, WhereParameter.Operand.Equal, _
                                                                    False, Nothing, "QualificacaoRh")
                        Me._clause.AddJoinCondition(where)
                    End If                    
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
        
		Private _tearOff As TearOffJoinParameter = Nothing
		
        Private _joinparameter As JoinParameter

    End Class

#End Region	

	''' <summary>
	''' Runs every data check for an info object before it is written. At present that is the
	''' not-null check, and any exception is rethrown with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objQualificacaoRhInfo As QualificacaoRhInfo)
		Try
			'valida not null
			ValidaDadosNotNull(objQualificacaoRhInfo)
		Catch ex As Exception
			Throw
		End Try
		
	End Sub
	Private Sub ValidaDELETE(ByVal NumCapRH_qRh As Integer)
	End Sub
	''' <summary>
	''' Collects the names of the required columns that are missing and throws
	''' ExceptionValoresInvalidos once with all of them. For example, if both strings are Nothing
	''' the message argument is "NomeArquivo_qRh,UsrGeracao_qRh,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objQualificacaoRhInfo As QualificacaoRhInfo)
		Dim retorno As String = ""
		Try
			' Only Nothing counts as missing for the string columns, so an empty string passes
			' this check.
			If objQualificacaoRhInfo.NomeArquivo_qRh Is Nothing Then
				retorno += "NomeArquivo_qRh,"
			End If

			' The generation date is the only required non-string column. It is compared against a
			' date literal and is reported as missing when it equals that value.
			If objQualificacaoRhInfo.DtGeracao_qRh = "#12:00:00 AM#" Then
				retorno += "DtGeracao_qRh,"
			End If

			If objQualificacaoRhInfo.UsrGeracao_qRh Is Nothing Then
				retorno += "UsrGeracao_qRh,"
			End If

			' The exception is thrown only when at least one name was collected, so one call
			' reports every missing required column, not just the first.
			If Not retorno = "" Then
				' The first argument is an empty string, and the second is the comma-terminated
				' list of column names.
				Throw New ExceptionValoresInvalidos("", retorno)
			End If
		Catch ex As Exception
			Throw 
		End Try
		
	End Sub

	''' <summary>
	''' Validates the info object, then either adds a new row or reuses the existing row with the
	''' same key, and copies all columns into it. Only the recordset is changed, and nothing is sent
	''' to the database here.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objQualificacaoRhInfo As QualificacaoRhInfo)
		Try
		ValidaDados(objQualificacaoRhInfo)
		
		'essa logica deve ser utilizada caso exista chave primaria na tabela
		'verifica se o registro a ser incluido existe, 
		'senao existir adiona ele, 
		'existindo sobrepoe.		
		If (MyBase.RowCount <> 0) Then
			' When rows are loaded, the key is searched for first. A match leaves the cursor on
			' that row, so the assignments below overwrite it instead of creating a duplicate.
			MyBase.FindByPrimaryKey(objQualificacaoRhInfo)
			' EOF after FindByPrimaryKey means no row has that key, so a new row is added. When
			' nothing is loaded at all, the search is skipped and a row is added directly.
			If CType(Me.DefaultView, RecordsetClass).EOF Then
				MyBase.AddNew()			
			End If		
		Else
			MyBase.AddNew()
		End If
		
		' The key, status, file name, generation date and generation user are copied
		' unconditionally. The other four columns can be null and are handled one by one below.
		Me.NumCapRH_qRh = objQualificacaoRhInfo.NumCapRH_qRh
		Me.Status_qRh = objQualificacaoRhInfo.Status_qRh
		' A null in the info object is carried over as a null column instead of the default Byte
		' value that reading Anexos_qRh would give.
		If objQualificacaoRhInfo.IsColumnNull(objQualificacaoRhInfo.ColumnNames().Anexos_qRh) Then
			MyBase.SetColumnNull(objQualificacaoRhInfo.ColumnNames().Anexos_qRh)
		Else
			Me.Anexos_qRh = objQualificacaoRhInfo.Anexos_qRh
		End If
		
		Me.NomeArquivo_qRh = objQualificacaoRhInfo.NomeArquivo_qRh
		If objQualificacaoRhInfo.IsColumnNull(objQualificacaoRhInfo.ColumnNames().LogErro_qRh) Then
			MyBase.SetColumnNull(objQualificacaoRhInfo.ColumnNames().LogErro_qRh)
		Else
			Me.LogErro_qRh = objQualificacaoRhInfo.LogErro_qRh
		End If
		
		Me.DtGeracao_qRh = objQualificacaoRhInfo.DtGeracao_qRh
		Me.UsrGeracao_qRh = objQualificacaoRhInfo.UsrGeracao_qRh
		If objQualificacaoRhInfo.IsColumnNull(objQualificacaoRhInfo.ColumnNames().DtRetorno_qRh) Then
			MyBase.SetColumnNull(objQualificacaoRhInfo.ColumnNames().DtRetorno_qRh)
		Else
			Me.DtRetorno_qRh = objQualificacaoRhInfo.DtRetorno_qRh
		End If
		
		If objQualificacaoRhInfo.IsColumnNull(objQualificacaoRhInfo.ColumnNames().UsrRetorno_qRh) Then
			MyBase.SetColumnNull(objQualificacaoRhInfo.ColumnNames().UsrRetorno_qRh)
		Else
			Me.UsrRetorno_qRh = objQualificacaoRhInfo.UsrRetorno_qRh
		End If
		
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Validates the info object and then passes it to the base Insert. A validation failure stops
	''' before any base call is made.
	''' </summary>
	Public Sub Insert(ByVal objQualificacaoRhInfo As QualificacaoRhInfo)
		Try
		ValidaDados(objQualificacaoRhInfo)
		MyBase.Insert(objQualificacaoRhInfo)
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Same order as Insert: required columns are checked before the base Alter runs.
	''' </summary>
	Public Sub Alter(ByVal objQualificacaoRhInfo As QualificacaoRhInfo)
		Try
		ValidaDados(objQualificacaoRhInfo)
        MyBase.Alter(objQualificacaoRhInfo)
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Deletes by key alone. It builds an info object with only NumCapRH_qRh set and sends it to
	''' the info-based overload.
	''' </summary>
	Public Sub Delete(ByVal NumCapRH_qRh As Integer)
		Try
			ValidaDELETE(NumCapRH_qRh)
            ' Only the key is filled in. The other columns keep the info object's defaults, which
            ' the key-based delete does not read.
            Dim objQualificacaoRhInfo As New QualificacaoRhInfo
			
			objQualificacaoRhInfo.NumCapRH_qRh = NumCapRH_qRh
			
			Delete(objQualificacaoRhInfo)
            
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Deletes the row in the database through the base Delete and then, if rows are loaded,
	''' removes the same key from the in-memory recordset, so the loaded data matches the table.
	''' </summary>
	Public Sub Delete(ByVal objQualificacaoRhInfo As QualificacaoRhInfo)
		Dim objQualificacaoRh As New QualificacaoRh
		Try
			ValidaDELETE(objQualificacaoRhInfo.NumCapRH_qRh)
			'ATENÇÂO REGRA ESPECIFICA:
			'este método está deletando pela chave primária, causando problemas quando não o registro 
			'não possui chave primária.			
			MyBase.Delete(objQualificacaoRhInfo)	
			' The local cleanup runs only when the recordset has rows. With nothing loaded there
			' is no local row to remove.
			If (MyBase.RowCount <> 0) Then
				' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the search and
				' delete, because FindByPrimaryKey moves the cursor.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objQualificacaoRhInfoParam As New QualificacaoRhInfo
				objQualificacaoRhInfoParam.NumCapRH_qRh = objQualificacaoRhInfo.NumCapRH_qRh
				
				' The search uses a fresh info object carrying only the key, so only the key value
				' affects which row is found.
				MyBase.FindByPrimaryKey(objQualificacaoRhInfoParam)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' ADO's Delete with adAffectCurrent removes only the row the search landed on.
					' When the key was not found (EOF), nothing is deleted.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					' AcceptChanges receives the same current-row scope as the delete just before
					' it.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If			  		
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Returns the current row as an info object. When there is no current row (EOF or BOF
	''' true), a new info object with default values is returned.
	''' </summary>
	Public Function GetInfoData() As QualificacaoRhInfo
		Dim objQualificacaoRhInfo As New QualificacaoRhInfo
		' The recordset is checked for EOF and BOF before any column is read, so no property
		' getter runs without a current row.
		If CType(Me.DefaultView, RecordsetClass).EOF OrElse CType(Me.DefaultView, RecordsetClass).BOF Then
			Return objQualificacaoRhInfo
		Else		
			objQualificacaoRhInfo.NumCapRH_qRh	= Me.NumCapRH_qRh
			objQualificacaoRhInfo.Status_qRh	= Me.Status_qRh
			' The four nullable columns are copied only when they are not null. Otherwise the info
			' object keeps its own default, and AddNew's IsColumnNull checks on the info object
			' depend on that.
			If Not MyBase.IsColumnNull("Anexos_qRh") Then
				objQualificacaoRhInfo.Anexos_qRh	= Me.Anexos_qRh
			End If
			objQualificacaoRhInfo.NomeArquivo_qRh	= Me.NomeArquivo_qRh
			If Not MyBase.IsColumnNull("LogErro_qRh") Then
				objQualificacaoRhInfo.LogErro_qRh	= Me.LogErro_qRh
			End If
			objQualificacaoRhInfo.DtGeracao_qRh	= Me.DtGeracao_qRh
			objQualificacaoRhInfo.UsrGeracao_qRh	= Me.UsrGeracao_qRh
			If Not MyBase.IsColumnNull("DtRetorno_qRh") Then
				objQualificacaoRhInfo.DtRetorno_qRh	= Me.DtRetorno_qRh
			End If
			If Not MyBase.IsColumnNull("UsrRetorno_qRh") Then
				objQualificacaoRhInfo.UsrRetorno_qRh	= Me.UsrRetorno_qRh
			End If
			Return objQualificacaoRhInfo
		End If
	End Function
	
	<ComVisible(False)> _
	Public Class Parameters 
		
		Public Shared ReadOnly Property NumCapRH_qRh() As UAUADODB.Parameter
			Get
				' Fixed-size types pass 0 as the size. Only the VarChar parameters pass a length:
				' 60, 800 and 8.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_qRh", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Status_qRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_qRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_qRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_qRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NomeArquivo_qRh() As UAUADODB.Parameter
			Get
				' Size 60 matches NomeArquivo_qRh. LogErro_qRh uses 800, and the two user columns
				' use 8.
				Return UAUADODBUtil.CriaADODBAParameter("@NomeArquivo_qRh", SqlDbType.VarChar, 60)
			End Get
		End Property
		Public Shared ReadOnly Property LogErro_qRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@LogErro_qRh", SqlDbType.VarChar, 800)
			End Get
		End Property
		Public Shared ReadOnly Property DtGeracao_qRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtGeracao_qRh", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrGeracao_qRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrGeracao_qRh", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DtRetorno_qRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtRetorno_qRh", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrRetorno_qRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrRetorno_qRh", SqlDbType.VarChar, 8)
			End Get
		End Property
	End Class

End Class
