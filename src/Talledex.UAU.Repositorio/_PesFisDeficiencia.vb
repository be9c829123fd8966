' Maps the PesFisDeficiencia table (an integer key, six bit flags, a note, and a change date and
' user) onto a row-set entity built on SqlClientEntity, with typed and string-form accessors over
' the current row. Rows are loaded with LoadAll or LoadByPrimaryKey. Writes go through the
' info-object overloads of AddNew, Insert, Alter and Delete, which validate first. The overridden
' Get*Command functions build the ADODB insert, update and delete commands from the shared
' Parameters factory. Nested Where, Aggregate and Join classes queue conditions on the entity's
' Query, caching one condition per column until their reset or clear method runs, and every part
' takes its column names from ColumnNames.
#If Not _xplicit_Narrowing_ON Then
Option Strict ON
#End If

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports System.Text

''' <summary>
''' Abstract base for the table entity, so it is only used through a subclass; Delete creates a
''' PesFisDeficiencia, which derives from this class. Every SQL string built here starts from
''' QuerySource, so the table name is set once in the constructor and read everywhere else.
''' </summary>
Public MustInherit Class _PesFisDeficiencia 
	Inherits SqlClientEntity

		Public Sub New() 
			' All loads, commands and where parameters read QuerySource, so it must be set before
			' any of them run. It is therefore assigned here in the constructor rather than
			' lazily.
			Me.QuerySource = "PesFisDeficiencia"
		End Sub
	
		Public Overloads Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub
		
		Public Function LoadAll() As Boolean
		
				Dim parametros As ListDictionary = Nothing
				' Passes Nothing for the parameter dictionary because the statement has no
				' placeholders. The table name is not bracketed here, unlike in LoadByPrimaryKey
				' and the command builders.
				Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Builds a parameterised single-row select by key. A declaration prefix for the key
		''' parameter comes first, then the SELECT text, then the base class's primary-key WHERE
		''' text. The result is whatever LoadFromSql reports.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Codigo_PesDef As Integer) As Boolean

			Dim parametros As ListDictionary = New ListDictionary()
			Dim sqlWhere As String = ""

			' The dictionary pairs the parameter object with the caller's value.
			' CriaDeclaracaoParametros and LoadFromSql both read the same dictionary, so the
			' declaration and the bound value stay consistent.
			parametros.Add(_PesFisDeficiencia.Parameters.Codigo_PesDef, Codigo_PesDef)

			Dim parmDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

			' At this point sqlWhere is still empty, so sql ends in "WHERE ". The key condition is
			' joined on only in the LoadFromSql call below, after GetWherePrimaryKey has filled
			' sqlWhere.
			Dim sql As String = parmDeclaration + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere

			' The WHERE text must be appended after the declaration prefix. For key 42 the final
			' text is the declaration, then "SELECT * FROM [PesFisDeficiencia] WHERE ", then the
			' base class's key condition, with 42 bound through parametros.
			sqlWhere = MyBase.GetWherePrimaryKey()

			Return MyBase.LoadFromSql(sql + sqlWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Holds the lazily created column-name object returned by ColumnNamesCOM. It stays Nothing
		''' until that function is first called, and the same instance is returned on every later
		''' call.
		''' </summary>
		Private aiu As PesFisDeficienciaColumnNames

		''' <summary>
		''' Classe usada para facilitar o entendimento entre os nomes do campos no banco de dados e as propriedades da classe.
		''' </summary>	
		Public Function ColumnNamesCOM() As PesFisDeficienciaColumnNames
		
			If (aiu Is Nothing) Then
					aiu = New PesFisDeficienciaColumnNames()
			End If
			
			Return aiu
		
		End Function
		
		''' <summary>
		''' Each typed property passes both the matching MyFields slot and the literal column name
		''' to GetField, then reads or writes through the typed Get/Set helper for that column's
		''' type. The helpers used are Integer, Boolean, String and DateTime.
		''' </summary>
		Public Overridable Property Codigo_PesDef() As Integer
			Get
				Return Me.GetInteger(Me.GetField(Me.fields.Codigo_PesDef, "Codigo_PesDef"))
			End Get
			Set(ByVal Value As Integer)
				Me.SetInteger(Me.GetField(Me.fields.Codigo_PesDef, "Codigo_PesDef"), Value)
			End Set
		End Property		
		
		Public Overridable Property Fisica_PesDef() As Boolean
			Get
				Return Me.GetBoolean(Me.GetField(Me.fields.Fisica_PesDef, "Fisica_PesDef"))
			End Get
			Set(ByVal Value As Boolean)
				Me.SetBoolean(Me.GetField(Me.fields.Fisica_PesDef, "Fisica_PesDef"), Value)
			End Set
		End Property		
		
		Public Overridable Property Auditiva_PesDef() As Boolean
			Get
				Return Me.GetBoolean(Me.GetField(Me.fields.Auditiva_PesDef, "Auditiva_PesDef"))
			End Get
			Set(ByVal Value As Boolean)
				Me.SetBoolean(Me.GetField(Me.fields.Auditiva_PesDef, "Auditiva_PesDef"), Value)
			End Set
		End Property		
		
		Public Overridable Property Visual_PesDef() As Boolean
			Get
				Return Me.GetBoolean(Me.GetField(Me.fields.Visual_PesDef, "Visual_PesDef"))
			End Get
			Set(ByVal Value As Boolean)
				Me.SetBoolean(Me.GetField(Me.fields.Visual_PesDef, "Visual_PesDef"), Value)
			End Set
		End Property		
		
		Public Overridable Property Mental_PesDef() As Boolean
			Get
				Return Me.GetBoolean(Me.GetField(Me.fields.Mental_PesDef, "Mental_PesDef"))
			End Get
			Set(ByVal Value As Boolean)
				Me.SetBoolean(Me.GetField(Me.fields.Mental_PesDef, "Mental_PesDef"), Value)
			End Set
		End Property		
		
		Public Overridable Property Intelectual_PesDef() As Boolean
			Get
				Return Me.GetBoolean(Me.GetField(Me.fields.Intelectual_PesDef, "Intelectual_PesDef"))
			End Get
			Set(ByVal Value As Boolean)
				Me.SetBoolean(Me.GetField(Me.fields.Intelectual_PesDef, "Intelectual_PesDef"), Value)
			End Set
		End Property		
		
		Public Overridable Property Reabilitado_PesDef() As Boolean
			Get
				Return Me.GetBoolean(Me.GetField(Me.fields.Reabilitado_PesDef, "Reabilitado_PesDef"))
			End Get
			Set(ByVal Value As Boolean)
				Me.SetBoolean(Me.GetField(Me.fields.Reabilitado_PesDef, "Reabilitado_PesDef"), Value)
			End Set
		End Property		
		
		Public Overridable Property Observacao_PesDef() As String
			Get
				Return Me.GetString(Me.GetField(Me.fields.Observacao_PesDef, "Observacao_PesDef"))
			End Get
			Set(ByVal Value As String)
				Me.SetString(Me.GetField(Me.fields.Observacao_PesDef, "Observacao_PesDef"), Value)
			End Set
		End Property		
		
		Public Overridable Property DtAlt_PesDef() As DateTime
			Get
				Return Me.GetDateTime(Me.GetField(Me.fields.DtAlt_PesDef, "DtAlt_PesDef"))
			End Get
			Set(ByVal Value As DateTime)
				Me.SetDateTime(Me.GetField(Me.fields.DtAlt_PesDef, "DtAlt_PesDef"), Value)
			End Set
		End Property		
		
		Public Overridable Property UsrAlt_PesDef() As String
			Get
				Return Me.GetString(Me.GetField(Me.fields.UsrAlt_PesDef, "UsrAlt_PesDef"))
			End Get
			Set(ByVal Value As String)
				Me.SetString(Me.GetField(Me.fields.UsrAlt_PesDef, "UsrAlt_PesDef"), Value)
			End Set
		End Property		
		
		''' <summary>
		''' The s_ properties expose each column as text so that a null column can be represented.
		''' Reading a null column gives String.Empty, and assigning String.Empty sets the column to
		''' null instead of converting it.
		''' </summary>
		Public Overridable Property s_Codigo_PesDef() As String
			Get
				' The null check must run before the conversion. Without it, GetIntegerAsString
				' would be asked to format a null column rather than returning the empty string.
				If Me.IsColumnNull("Codigo_PesDef") Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(Me.GetField(Me.fields.Codigo_PesDef, "Codigo_PesDef"))
			End Get
			Set(ByVal Value As String)
				' Only an exactly empty string means null. Any other text, including whitespace,
				' is handed to SetIntegerAsString for conversion.
				If String.Empty = Value Then
					MyBase.SetColumnNull("Codigo_PesDef")
				Else
					' The converted value goes through the typed Codigo_PesDef setter, so writes
					' follow the same GetField path as direct typed assignment. For example,
					' s_Codigo_PesDef = "15" stores the integer 15.
					Me.Codigo_PesDef = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property		
		
		''' <summary>
		''' Follows the same null-to-empty rule as s_Codigo_PesDef. Assigning "" marks Fisica_PesDef
		''' as null, and any other text goes through SetBooleanAsString and then the typed Boolean
		''' setter.
		''' </summary>
		Public Overridable Property s_Fisica_PesDef() As String
			Get
				If Me.IsColumnNull("Fisica_PesDef") Then
					Return String.Empty
				End If
				Return MyBase.GetBooleanAsString(Me.GetField(Me.fields.Fisica_PesDef, "Fisica_PesDef"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Fisica_PesDef")
				Else
					Me.Fisica_PesDef = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property		
		
		Public Overridable Property s_Auditiva_PesDef() As String
			Get
				If Me.IsColumnNull("Auditiva_PesDef") Then
					Return String.Empty
				End If
				Return MyBase.GetBooleanAsString(Me.GetField(Me.fields.Auditiva_PesDef, "Auditiva_PesDef"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Auditiva_PesDef")
				Else
					Me.Auditiva_PesDef = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property		
		
		Public Overridable Property s_Visual_PesDef() As String
			Get
				If Me.IsColumnNull("Visual_PesDef") Then
					Return String.Empty
				End If
				Return MyBase.GetBooleanAsString(Me.GetField(Me.fields.Visual_PesDef, "Visual_PesDef"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Visual_PesDef")
				Else
					Me.Visual_PesDef = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property		
		
		Public Overridable Property s_Mental_PesDef() As String
			Get
				If Me.IsColumnNull("Mental_PesDef") Then
					Return String.Empty
				End If
				Return MyBase.GetBooleanAsString(Me.GetField(Me.fields.Mental_PesDef, "Mental_PesDef"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Mental_PesDef")
				Else
					Me.Mental_PesDef = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property		
		
		Public Overridable Property s_Intelectual_PesDef() As String
			Get
				If Me.IsColumnNull("Intelectual_PesDef") Then
					Return String.Empty
				End If
				Return MyBase.GetBooleanAsString(Me.GetField(Me.fields.Intelectual_PesDef, "Intelectual_PesDef"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Intelectual_PesDef")
				Else
					Me.Intelectual_PesDef = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property		
		
		Public Overridable Property s_Reabilitado_PesDef() As String
			Get
				If Me.IsColumnNull("Reabilitado_PesDef") Then
					Return String.Empty
				End If
				Return MyBase.GetBooleanAsString(Me.GetField(Me.fields.Reabilitado_PesDef, "Reabilitado_PesDef"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Reabilitado_PesDef")
				Else
					Me.Reabilitado_PesDef = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property		
		
		Public Overridable Property s_Observacao_PesDef() As String
			Get
				If Me.IsColumnNull("Observacao_PesDef") Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(Me.GetField(Me.fields.Observacao_PesDef, "Observacao_PesDef"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Observacao_PesDef")
				Else
					Me.Observacao_PesDef = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property		
		
		''' <summary>
		''' Dates follow the same rule: an empty string nulls the column, and any other text is
		''' converted by SetDateTimeAsString before it is stored through DtAlt_PesDef.
		''' </summary>
		Public Overridable Property s_DtAlt_PesDef() As String
			Get
				If Me.IsColumnNull("DtAlt_PesDef") Then
					Return String.Empty
				End If
				Return MyBase.GetDateTimeAsString(Me.GetField(Me.fields.DtAlt_PesDef, "DtAlt_PesDef"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("DtAlt_PesDef")
				Else
					Me.DtAlt_PesDef = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property		
		
		Public Overridable Property s_UsrAlt_PesDef() As String
			Get
				If Me.IsColumnNull("UsrAlt_PesDef") Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(Me.GetField(Me.fields.UsrAlt_PesDef, "UsrAlt_PesDef"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("UsrAlt_PesDef")
				Else
					Me.UsrAlt_PesDef = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property		
		
	''' <summary>
	''' Holds the column names as compile-time constants. The column-name class, the where,
	''' aggregate and join tear-offs and the accessors all read them, so renaming a column here must
	''' match the literal strings passed to GetField and IsColumnNull elsewhere in this class.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class ColumnNames 	
		
			Public Const Codigo_PesDef As String = "Codigo_PesDef"
			Public Const Fisica_PesDef As String = "Fisica_PesDef"
			Public Const Auditiva_PesDef As String = "Auditiva_PesDef"
			Public Const Visual_PesDef As String = "Visual_PesDef"
			Public Const Mental_PesDef As String = "Mental_PesDef"
			Public Const Intelectual_PesDef As String = "Intelectual_PesDef"
			Public Const Reabilitado_PesDef As String = "Reabilitado_PesDef"
			Public Const Observacao_PesDef As String = "Observacao_PesDef"
			Public Const DtAlt_PesDef As String = "DtAlt_PesDef"
			Public Const UsrAlt_PesDef As String = "UsrAlt_PesDef"

	End Class

	''' <summary>
	''' Marked ComClass, unlike ColumnNames, which is not COM-visible. It returns the same constant
	''' strings through instance properties, so COM callers read column names through this class,
	''' reached via ColumnNamesCOM.
	''' </summary>
	<ComClass()> Public Class PesFisDeficienciaColumnNames 
	
			Public ReadOnly Property Codigo_PesDef() As String
				Get
					Return ColumnNames.Codigo_PesDef
				End Get
			End Property
			
			Public ReadOnly Property Fisica_PesDef() As String
				Get
					Return ColumnNames.Fisica_PesDef
				End Get
			End Property
			
			Public ReadOnly Property Auditiva_PesDef() As String
				Get
					Return ColumnNames.Auditiva_PesDef
				End Get
			End Property
			
			Public ReadOnly Property Visual_PesDef() As String
				Get
					Return ColumnNames.Visual_PesDef
				End Get
			End Property
			
			Public ReadOnly Property Mental_PesDef() As String
				Get
					Return ColumnNames.Mental_PesDef
				End Get
			End Property
			
			Public ReadOnly Property Intelectual_PesDef() As String
				Get
					Return ColumnNames.Intelectual_PesDef
				End Get
			End Property
			
			Public ReadOnly Property Reabilitado_PesDef() As String
				Get
					Return ColumnNames.Reabilitado_PesDef
				End Get
			End Property
			
			Public ReadOnly Property Observacao_PesDef() As String
				Get
					Return ColumnNames.Observacao_PesDef
				End Get
			End Property
			
			Public ReadOnly Property DtAlt_PesDef() As String
				Get
					Return ColumnNames.DtAlt_PesDef
				End Get
			End Property
			
			Public ReadOnly Property UsrAlt_PesDef() As String
				Get
					Return ColumnNames.UsrAlt_PesDef
				End Get
			End Property
			
	End Class

		#Region "Where Clause"
	    ''' <summary>
	    ''' Builds WHERE conditions on the owning entity's Query. Each column property below adds
	    ''' its condition once and caches it, while the TearOff object adds a fresh condition on
	    ''' every access.
	    ''' </summary>
	    <System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Creates the tear-off on first use and keeps it for the life of this clause. Only the
		''' condition objects it produces are cached per column, not the tear-off's own results.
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
		''' Every property read on this class constructs a new WhereParameter with the Equal operand
		''' and registers it with the query. Reading the same property twice therefore adds two
		''' conditions on that column, for example a lower and an upper bound once the operand is
		''' changed.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Codigo_PesDef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_PesDef, Parameters.Codigo_PesDef, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property adds
					' the condition to the query. The condition is keyed by the entity's
					' QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fisica_PesDef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Fisica_PesDef, Parameters.Fisica_PesDef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Auditiva_PesDef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Auditiva_PesDef, Parameters.Auditiva_PesDef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Visual_PesDef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Visual_PesDef, Parameters.Visual_PesDef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mental_PesDef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mental_PesDef, Parameters.Mental_PesDef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Intelectual_PesDef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Intelectual_PesDef, Parameters.Intelectual_PesDef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Reabilitado_PesDef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Reabilitado_PesDef, Parameters.Reabilitado_PesDef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Observacao_PesDef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_PesDef, Parameters.Observacao_PesDef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlt_PesDef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlt_PesDef, Parameters.DtAlt_PesDef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PesDef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_PesDef, Parameters.UsrAlt_PesDef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first tear-off result, so repeated reads of Where.Codigo_PesDef return the
		''' same WhereParameter and add only one condition to the query.
		''' </summary>
		Public ReadOnly Property Codigo_PesDef() As WhereParameter 
			Get
				If _Codigo_PesDef_W Is Nothing Then
					_Codigo_PesDef_W = TearOff.Codigo_PesDef
				End If
				Return _Codigo_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Fisica_PesDef() As WhereParameter 
			Get
				If _Fisica_PesDef_W Is Nothing Then
					_Fisica_PesDef_W = TearOff.Fisica_PesDef
				End If
				Return _Fisica_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Auditiva_PesDef() As WhereParameter 
			Get
				If _Auditiva_PesDef_W Is Nothing Then
					_Auditiva_PesDef_W = TearOff.Auditiva_PesDef
				End If
				Return _Auditiva_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Visual_PesDef() As WhereParameter 
			Get
				If _Visual_PesDef_W Is Nothing Then
					_Visual_PesDef_W = TearOff.Visual_PesDef
				End If
				Return _Visual_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Mental_PesDef() As WhereParameter 
			Get
				If _Mental_PesDef_W Is Nothing Then
					_Mental_PesDef_W = TearOff.Mental_PesDef
				End If
				Return _Mental_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Intelectual_PesDef() As WhereParameter 
			Get
				If _Intelectual_PesDef_W Is Nothing Then
					_Intelectual_PesDef_W = TearOff.Intelectual_PesDef
				End If
				Return _Intelectual_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Reabilitado_PesDef() As WhereParameter 
			Get
				If _Reabilitado_PesDef_W Is Nothing Then
					_Reabilitado_PesDef_W = TearOff.Reabilitado_PesDef
				End If
				Return _Reabilitado_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Observacao_PesDef() As WhereParameter 
			Get
				If _Observacao_PesDef_W Is Nothing Then
					_Observacao_PesDef_W = TearOff.Observacao_PesDef
				End If
				Return _Observacao_PesDef_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_PesDef() As WhereParameter 
			Get
				If _DtAlt_PesDef_W Is Nothing Then
					_DtAlt_PesDef_W = TearOff.DtAlt_PesDef
				End If
				Return _DtAlt_PesDef_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PesDef() As WhereParameter 
			Get
				If _UsrAlt_PesDef_W Is Nothing Then
					_UsrAlt_PesDef_W = TearOff.UsrAlt_PesDef
				End If
				Return _UsrAlt_PesDef_W
			End Get
		End Property

			Private _Codigo_PesDef_W As WhereParameter = Nothing
			Private _Fisica_PesDef_W As WhereParameter = Nothing
			Private _Auditiva_PesDef_W As WhereParameter = Nothing
			Private _Visual_PesDef_W As WhereParameter = Nothing
			Private _Mental_PesDef_W As WhereParameter = Nothing
			Private _Intelectual_PesDef_W As WhereParameter = Nothing
			Private _Reabilitado_PesDef_W As WhereParameter = Nothing
			Private _Observacao_PesDef_W As WhereParameter = Nothing
			Private _DtAlt_PesDef_W As WhereParameter = Nothing
			Private _UsrAlt_PesDef_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached column condition and flushes the query's where parameters together.
		''' Flushing alone would leave cached objects that are no longer in the query, and clearing
		''' the cache alone would leave old conditions active.
		''' </summary>
		Public Sub WhereClauseReset()

			_Codigo_PesDef_W = Nothing
			_Fisica_PesDef_W = Nothing
			_Auditiva_PesDef_W = Nothing
			_Visual_PesDef_W = Nothing
			_Mental_PesDef_W = Nothing
			_Intelectual_PesDef_W = Nothing
			_Reabilitado_PesDef_W = Nothing
			_Observacao_PesDef_W = Nothing
			_DtAlt_PesDef_W = Nothing
			_UsrAlt_PesDef_W = Nothing
				' Runs after the cache fields are cleared. The next property read then builds and
				' registers a new condition on an empty list.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	
		#End Region

		#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. The cached properties add one aggregate per
    ''' column, while the tear-off adds a new one on each read, and AggregateClauseReset clears both
    ''' the caches and the query's aggregate list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class AggregateClause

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
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' Each read builds an AggregateParameter for the column and adds it to the query's
		''' aggregate list immediately. Reading it twice adds two aggregates.
		''' </summary>
		Public ReadOnly Property Codigo_PesDef() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_PesDef, Parameters.Codigo_PesDef)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Fisica_PesDef() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fisica_PesDef, Parameters.Fisica_PesDef)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Auditiva_PesDef() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Auditiva_PesDef, Parameters.Auditiva_PesDef)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Visual_PesDef() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Visual_PesDef, Parameters.Visual_PesDef)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Mental_PesDef() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mental_PesDef, Parameters.Mental_PesDef)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Intelectual_PesDef() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Intelectual_PesDef, Parameters.Intelectual_PesDef)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Reabilitado_PesDef() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Reabilitado_PesDef, Parameters.Reabilitado_PesDef)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Observacao_PesDef() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_PesDef, Parameters.Observacao_PesDef)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtAlt_PesDef() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_PesDef, Parameters.DtAlt_PesDef)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PesDef() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_PesDef, Parameters.UsrAlt_PesDef)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Keeps the first aggregate created for this column, so repeated reads do not add
		''' duplicates to the query.
		''' </summary>
		Public ReadOnly Property Codigo_PesDef() As AggregateParameter 
			Get
				If _Codigo_PesDef_W Is Nothing Then
					_Codigo_PesDef_W = TearOff.Codigo_PesDef
				End If
				Return _Codigo_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Fisica_PesDef() As AggregateParameter 
			Get
				If _Fisica_PesDef_W Is Nothing Then
					_Fisica_PesDef_W = TearOff.Fisica_PesDef
				End If
				Return _Fisica_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Auditiva_PesDef() As AggregateParameter 
			Get
				If _Auditiva_PesDef_W Is Nothing Then
					_Auditiva_PesDef_W = TearOff.Auditiva_PesDef
				End If
				Return _Auditiva_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Visual_PesDef() As AggregateParameter 
			Get
				If _Visual_PesDef_W Is Nothing Then
					_Visual_PesDef_W = TearOff.Visual_PesDef
				End If
				Return _Visual_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Mental_PesDef() As AggregateParameter 
			Get
				If _Mental_PesDef_W Is Nothing Then
					_Mental_PesDef_W = TearOff.Mental_PesDef
				End If
				Return _Mental_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Intelectual_PesDef() As AggregateParameter 
			Get
				If _Intelectual_PesDef_W Is Nothing Then
					_Intelectual_PesDef_W = TearOff.Intelectual_PesDef
				End If
				Return _Intelectual_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Reabilitado_PesDef() As AggregateParameter 
			Get
				If _Reabilitado_PesDef_W Is Nothing Then
					_Reabilitado_PesDef_W = TearOff.Reabilitado_PesDef
				End If
				Return _Reabilitado_PesDef_W
			End Get
		End Property

		Public ReadOnly Property Observacao_PesDef() As AggregateParameter 
			Get
				If _Observacao_PesDef_W Is Nothing Then
					_Observacao_PesDef_W = TearOff.Observacao_PesDef
				End If
				Return _Observacao_PesDef_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_PesDef() As AggregateParameter 
			Get
				If _DtAlt_PesDef_W Is Nothing Then
					_DtAlt_PesDef_W = TearOff.DtAlt_PesDef
				End If
				Return _DtAlt_PesDef_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PesDef() As AggregateParameter 
			Get
				If _UsrAlt_PesDef_W Is Nothing Then
					_UsrAlt_PesDef_W = TearOff.UsrAlt_PesDef
				End If
				Return _UsrAlt_PesDef_W
			End Get
		End Property

			Private _Codigo_PesDef_W As AggregateParameter = Nothing
			Private _Fisica_PesDef_W As AggregateParameter = Nothing
			Private _Auditiva_PesDef_W As AggregateParameter = Nothing
			Private _Visual_PesDef_W As AggregateParameter = Nothing
			Private _Mental_PesDef_W As AggregateParameter = Nothing
			Private _Intelectual_PesDef_W As AggregateParameter = Nothing
			Private _Reabilitado_PesDef_W As AggregateParameter = Nothing
			Private _Observacao_PesDef_W As AggregateParameter = Nothing
			Private _DtAlt_PesDef_W As AggregateParameter = Nothing
			Private _UsrAlt_PesDef_W As AggregateParameter = Nothing

		''' <summary>
		''' Nulls all ten cached aggregates before flushing the query's list. This keeps the cache
		''' and the query in the same empty state.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_PesDef_W = Nothing
		_Fisica_PesDef_W = Nothing
		_Auditiva_PesDef_W = Nothing
		_Visual_PesDef_W = Nothing
		_Mental_PesDef_W = Nothing
		_Intelectual_PesDef_W = Nothing
		_Reabilitado_PesDef_W = Nothing
		_Observacao_PesDef_W = Nothing
		_DtAlt_PesDef_W = Nothing
		_UsrAlt_PesDef_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	
		#End Region	

	''' <summary>
	''' Builds a positional INSERT statement from the ten parameters that CreateParameters appends.
	''' Column names come from the parameter names, so the parameter order and the column order
	''' always match the "?" placeholders.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass() 

			Dim ColumnNames As StringBuilder = new StringBuilder()
			Dim Columns As StringBuilder = new StringBuilder()

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			' The parameters must be appended before the loop below, because both the column list
			' and the placeholder count are derived from cmd.Parameters.
			Me.CreateParameters(cmd) 

			For Each p As UAUADODB.Parameter in cmd.Parameters
				ColumnNames.Append("[")
				' Strips "@" from names such as "@Codigo_PesDef", giving the bracketed column name
				' "[Codigo_PesDef]".
				ColumnNames.Append(p.Name.Replace("@", ""))
				ColumnNames.Append("],")
				Columns.Append("?,")
			Next

			' ToString(0, Length - 1) drops the trailing comma. With ten parameters the text
			' becomes "INSERT INTO [PesFisDeficiencia] ([Codigo_PesDef],...,[UsrAlt_PesDef])
			' VALUES (?,?,?,?,?,?,?,?,?,?)".
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
					Me.QuerySource, ColumnNames.ToString(0, ColumnNames.Length - 1), Columns.ToString(0, Columns.Length - 1))

			Return cmd

	End Function
	
	''' <summary>
	''' Uses the same ten parameters as the insert. The SET and WHERE text is produced by the base
	''' GetSQLUpdate from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
			Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()    
			
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
			Me.CreateParameters(cmd) 
		
			cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
	
			Return cmd
			
	End Function
	
	''' <summary>
	''' Builds a delete by key. Only the key parameter is appended, and the text is the declaration
	''' prefix followed by the DELETE and the base primary-key WHERE text.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim strSQL As StringBuilder = new StringBuilder()
			Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()    
			
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			cmd.Parameters.Append(_PesFisDeficiencia.Parameters.Codigo_PesDef)
				
			' The declaration text is assigned first and the DELETE is appended with +=, so the
			' order of these two lines matters.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

			Return cmd
			
	End Function

		''' <summary>
		''' Fixes the parameter order shared by the insert and update commands. Inserting, removing
		''' or reordering a line here changes both the INSERT column list and the update parameter
		''' collection.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

			cmd.Parameters.Append(_PesFisDeficiencia.Parameters.Codigo_PesDef)
			cmd.Parameters.Append(_PesFisDeficiencia.Parameters.Fisica_PesDef)
			cmd.Parameters.Append(_PesFisDeficiencia.Parameters.Auditiva_PesDef)
			cmd.Parameters.Append(_PesFisDeficiencia.Parameters.Visual_PesDef)
			cmd.Parameters.Append(_PesFisDeficiencia.Parameters.Mental_PesDef)
			cmd.Parameters.Append(_PesFisDeficiencia.Parameters.Intelectual_PesDef)
			cmd.Parameters.Append(_PesFisDeficiencia.Parameters.Reabilitado_PesDef)
			cmd.Parameters.Append(_PesFisDeficiencia.Parameters.Observacao_PesDef)
			cmd.Parameters.Append(_PesFisDeficiencia.Parameters.DtAlt_PesDef)
			cmd.Parameters.Append(_PesFisDeficiencia.Parameters.UsrAlt_PesDef)
		End Sub

	''' <summary>
	''' The key is the single column Codigo_PesDef. This matches the single key parameter used in
	''' LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		Return new String() { "Codigo_PesDef" }
		
	End Function
		
	''' <summary>
	''' Positions the cursor on the zero-based row Index by rewinding and then stepping forward. An
	''' Index at or past RowCount lands on the last row, and zero or a negative Index lands on the
	''' first row.
	''' </summary>
	Public sub Item(ByVal Index As Integer)
	
'	Caso passar o Index com valor maior que a quantidade de registro é selecionado o último		
	If Index >= Me.RowCount Then 
		MyBase.Rewind()
		' Runs RowCount - 1 times. With 5 rows and Index 9, it makes 4 MoveNext calls and lands on
		' the fifth row. With 0 rows, the range 0 To -2 is empty, so only Rewind runs.
		For i As Integer = 0 To Me.RowCount - 2
			MoveNext() 
		Next
	Else
'			Caso seja passado o Index "0", retorna para o primeiro registro
		If Index <= 0 Then 
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Runs Index times. For example, Index 2 makes 2 MoveNext calls and lands on the third
			' row.
			For i As Integer = 0 To (Index - 1)
				MoveNext() 
			Next
		End If
	End If

	End Sub	
							
		''' <summary>
		''' Creates the join list on first access and hands it to the query once. Later reads return
		''' the same proxy, so joins added through it remain registered.
		''' </summary>
		Public ReadOnly Property Joins As JoinsProxy
		Get	
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
				End If
			Return _joins
		End Get
		End Property
		
		''' <summary>
		''' Entry point for validation before AddNew, Insert and Alter. It delegates to
		''' ValidaDadosNotNull and rethrows whatever that raises.
		''' </summary>
		Private Sub ValidaDados(ByVal objPesFisDeficienciaInfo as PesFisDeficienciaInfo )

			Try
			
				ValidaDadosNotNull(objPesFisDeficienciaInfo)
				
			Catch excErro As Exception
				Throw 
			End try		

		End Sub
		
		Private Sub ValidaDELETE(ByVal Codigo_PesDef As Integer)

		End Sub
		
		''' <summary>
		''' Collects the name of every required field that is missing, then raises one
		''' ExceptionValoresInvalidos that lists them all. It does not stop at the first missing
		''' field.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objPesFisDeficienciaInfo as PesFisDeficienciaInfo )

			Dim STRCAMPO As String
			STRCAMPO = ""

			Try

					'Então, não enviando data de alteração implica em um erro da aplicação com campos necesários.
					If objPesFisDeficienciaInfo.DtAlt_PesDef = CDate("#12:00:00 AM#") THEN
							' Each missing name is followed by a comma. If both fields are
							' missing, STRCAMPO becomes "DtAlt_PesDef,UsrAlt_PesDef,".
							STRCAMPO = STRCAMPO & "DtAlt_PesDef,"
					End If

					'Então, não enviando Usuário implica em um erro da aplicação com campos necesários.
					If objPesFisDeficienciaInfo.UsrAlt_PesDef Is Nothing THEN
							' Only Nothing counts as missing here. An empty string user passes
							' this check.
							STRCAMPO = STRCAMPO & "UsrAlt_PesDef,"
					End If

					' Throws only when at least one name was collected, so a valid info object
					' returns without side effects.
					If STRCAMPO <> "" Then
							Throw New ExceptionValoresInvalidos("",STRCAMPO)
					End If

			Catch exc As Exception
					Throw 
			End try
			
		End Sub

	
		''' <summary>
		''' Copies an info object into the row set, inserting a new row only when no loaded row has
		''' the same key. Validation runs first, so an invalid object throws before any row is added
		''' or changed.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objPesFisDeficienciaInfo As PesFisDeficienciaInfo)

			Try
				
				ValidaDados(objPesFisDeficienciaInfo)

				' With no rows loaded, the key search is skipped and a new row is always added.
				If MyBase.RowCount <> 0 Then
					MyBase.FindByPrimaryKey(objPesFisDeficienciaInfo)

					' EOF after FindByPrimaryKey means no row matched the key, so a new row is
					' added. Otherwise the matched row stays current and is overwritten by the
					' assignments below.
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If


	
				' The key, change date and change user are copied unconditionally. The other
				' columns copy nulls across as nulls.
				Me.Codigo_PesDef = objPesFisDeficienciaInfo.Codigo_PesDef
	
				' Null in the info object becomes null in the row instead of a default Boolean.
				' This matches the null test in GetInfoData, so a value can make a full round
				' trip.
				If (objPesFisDeficienciaInfo.IsColumnNull(objPesFisDeficienciaInfo.ColumnNames().Fisica_PesDef)) Then
					MyBase.SetColumnNull(objPesFisDeficienciaInfo.ColumnNames().Fisica_PesDef)
				Else
					Me.Fisica_PesDef = objPesFisDeficienciaInfo.Fisica_PesDef
				End If

				If (objPesFisDeficienciaInfo.IsColumnNull(objPesFisDeficienciaInfo.ColumnNames().Auditiva_PesDef)) Then
					MyBase.SetColumnNull(objPesFisDeficienciaInfo.ColumnNames().Auditiva_PesDef)
				Else
					Me.Auditiva_PesDef = objPesFisDeficienciaInfo.Auditiva_PesDef
				End If

				If (objPesFisDeficienciaInfo.IsColumnNull(objPesFisDeficienciaInfo.ColumnNames().Visual_PesDef)) Then
					MyBase.SetColumnNull(objPesFisDeficienciaInfo.ColumnNames().Visual_PesDef)
				Else
					Me.Visual_PesDef = objPesFisDeficienciaInfo.Visual_PesDef
				End If

				If (objPesFisDeficienciaInfo.IsColumnNull(objPesFisDeficienciaInfo.ColumnNames().Mental_PesDef)) Then
					MyBase.SetColumnNull(objPesFisDeficienciaInfo.ColumnNames().Mental_PesDef)
				Else
					Me.Mental_PesDef = objPesFisDeficienciaInfo.Mental_PesDef
				End If

				If (objPesFisDeficienciaInfo.IsColumnNull(objPesFisDeficienciaInfo.ColumnNames().Intelectual_PesDef)) Then
					MyBase.SetColumnNull(objPesFisDeficienciaInfo.ColumnNames().Intelectual_PesDef)
				Else
					Me.Intelectual_PesDef = objPesFisDeficienciaInfo.Intelectual_PesDef
				End If

				If (objPesFisDeficienciaInfo.IsColumnNull(objPesFisDeficienciaInfo.ColumnNames().Reabilitado_PesDef)) Then
					MyBase.SetColumnNull(objPesFisDeficienciaInfo.ColumnNames().Reabilitado_PesDef)
				Else
					Me.Reabilitado_PesDef = objPesFisDeficienciaInfo.Reabilitado_PesDef
				End If

				If (objPesFisDeficienciaInfo.IsColumnNull(objPesFisDeficienciaInfo.ColumnNames().Observacao_PesDef)) Then
					MyBase.SetColumnNull(objPesFisDeficienciaInfo.ColumnNames().Observacao_PesDef)
				Else
					Me.Observacao_PesDef = objPesFisDeficienciaInfo.Observacao_PesDef
				End If

				Me.DtAlt_PesDef = objPesFisDeficienciaInfo.DtAlt_PesDef

				Me.UsrAlt_PesDef = objPesFisDeficienciaInfo.UsrAlt_PesDef

			Catch exc As Exception
				Throw
			End try

		End Sub

		''' <summary>
		''' Validates, then hands the info object to the base Insert. A validation failure therefore
		''' never reaches the base class.
		''' </summary>
		Public Overloads Sub Insert(ByVal objPesFisDeficienciaInfo as PesFisDeficienciaInfo)

			Try

				ValidaDados(objPesFisDeficienciaInfo)

				MyBase.Insert(objPesFisDeficienciaInfo)

			Catch exc As Exception
				Throw 
			End try		

		End Sub

		''' <summary>
		''' Same order as Insert: ValidaDados first, then the base Alter.
		''' </summary>
		Public Overloads Sub Alter(ByVal objPesFisDeficienciaInfo as PesFisDeficienciaInfo)

			Try
			
				ValidaDados(objPesFisDeficienciaInfo)

				MyBase.Alter(objPesFisDeficienciaInfo)

			Catch exc As Exception
				Throw 
			End try		

		End Sub

		''' <summary>
		''' Builds an info object carrying only the key and forwards it to the info overload. Both
		''' delete paths therefore share the same database and in-memory handling.
		''' </summary>
		Public Overloads Sub Delete(ByVal Codigo_PesDef As Integer)

			Try

				ValidaDELETE(Codigo_PesDef)

				Dim keyObjeto As New PesFisDeficienciaInfo()

					keyObjeto.Codigo_PesDef = Codigo_PesDef

				Me.Delete(keyObjeto)
			
			Catch exc As Exception

				Throw

			End Try

		End Sub

		''' <summary>
		''' Deletes through the base class, then removes the same key from the loaded rows so the
		''' in-memory set matches. The current position and filter are saved and restored around
		''' that search.
		''' </summary>
		Public Overloads Sub Delete(ByVal objPesFisDeficienciaInfo as PesFisDeficienciaInfo)

			Dim PesFisDeficiencia As New PesFisDeficiencia()

			Try
	
				ValidaDELETE(objPesFisDeficienciaInfo.Codigo_PesDef)
				
				' The base delete runs before the local search. If it throws, the loaded rows are
				' left untouched.
				MyBase.Delete(objPesFisDeficienciaInfo)

				If MyBase.RowCount <> 0 Then
					' Saves the position and filter because FindByPrimaryKey moves the cursor.
					' RestaurarPosicaoFiltro puts them back after the local row is removed.
					MyBase.ArmazenarPosicaoEFiltro()

					Dim objKeysPesFisDeficienciaInfo As New PesFisDeficienciaInfo		
		
					objKeysPesFisDeficienciaInfo.Codigo_PesDef = objPesFisDeficienciaInfo.Codigo_PesDef
					
					' Searches with a key-only info object built from the caller's key.
					MyBase.FindByPrimaryKey(objKeysPesFisDeficienciaInfo)
					If Not (Me.DefaultView.EOF) Then
						' Deletes only the current row and accepts only that change, leaving
						' pending edits on other rows as they were.
						Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
						Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
					End If

					MyBase.RestaurarPosicaoFiltro()

				End If
			Catch exc As Exception

				Throw

			End Try

		End Sub

		''' <summary>
		''' Builds a detached info object from the current row. Nullable columns are copied only
		''' when not null, so a null column leaves that member in the info object's initial state.
		''' </summary>
		Public Function GetInfoData() As PesFisDeficienciaInfo

			Dim objPesFisDeficienciaInfo As New PesFisDeficienciaInfo()

			' A row set at EOF or BOF, that is one with no current row, returns an info
			' object with no fields set.
			If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

	
				objPesFisDeficienciaInfo.Codigo_PesDef = Me.Codigo_PesDef
	
				If Not Me.IsColumnNull("Fisica_PesDef") Then
					objPesFisDeficienciaInfo.Fisica_PesDef = Me.Fisica_PesDef
				End If

				If Not Me.IsColumnNull("Auditiva_PesDef") Then
					objPesFisDeficienciaInfo.Auditiva_PesDef = Me.Auditiva_PesDef
				End If

				If Not Me.IsColumnNull("Visual_PesDef") Then
					objPesFisDeficienciaInfo.Visual_PesDef = Me.Visual_PesDef
				End If

				If Not Me.IsColumnNull("Mental_PesDef") Then
					objPesFisDeficienciaInfo.Mental_PesDef = Me.Mental_PesDef
				End If

				If Not Me.IsColumnNull("Intelectual_PesDef") Then
					objPesFisDeficienciaInfo.Intelectual_PesDef = Me.Intelectual_PesDef
				End If

				If Not Me.IsColumnNull("Reabilitado_PesDef") Then
					objPesFisDeficienciaInfo.Reabilitado_PesDef = Me.Reabilitado_PesDef
				End If

				If Not Me.IsColumnNull("Observacao_PesDef") Then
					objPesFisDeficienciaInfo.Observacao_PesDef = Me.Observacao_PesDef
				End If

				' The change date and user are copied without a null test, as are the key above
				' and in AddNew.
				objPesFisDeficienciaInfo.DtAlt_PesDef = Me.DtAlt_PesDef

				objPesFisDeficienciaInfo.UsrAlt_PesDef = Me.UsrAlt_PesDef

			End If

			Return objPesFisDeficienciaInfo

		End Function

	''' <summary>
	''' Factory for the ADODB parameters used by loads, commands and joins. Names carry the "@"
	''' prefix, which the insert builder strips to get column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class Parameters
		
		''' <summary>
		''' Each read calls CriaADODBAParameter again; nothing is cached in this class. A size of 0
		''' is passed for the fixed-size types Int, Bit and DateTime.
		''' </summary>
		Public Shared ReadOnly Property Codigo_PesDef As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_PesDef", System.Data.SqlDbType.Int, 0 )
			End Get
		End Property


		Public Shared ReadOnly Property Fisica_PesDef As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Fisica_PesDef", System.Data.SqlDbType.Bit, 0 )
			End Get
		End Property


		Public Shared ReadOnly Property Auditiva_PesDef As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Auditiva_PesDef", System.Data.SqlDbType.Bit, 0 )
			End Get
		End Property


		Public Shared ReadOnly Property Visual_PesDef As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Visual_PesDef", System.Data.SqlDbType.Bit, 0 )
			End Get
		End Property


		Public Shared ReadOnly Property Mental_PesDef As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mental_PesDef", System.Data.SqlDbType.Bit, 0 )
			End Get
		End Property


		Public Shared ReadOnly Property Intelectual_PesDef As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Intelectual_PesDef", System.Data.SqlDbType.Bit, 0 )
			End Get
		End Property


		Public Shared ReadOnly Property Reabilitado_PesDef As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Reabilitado_PesDef", System.Data.SqlDbType.Bit, 0 )
			End Get
		End Property


		Public Shared ReadOnly Property Observacao_PesDef As UAUADODB.Parameter 
			Get
				' Sized 255 to match the VarChar column for the note.
				Return UAUADODBUtil.CriaADODBAParameter("@Observacao_PesDef", System.Data.SqlDbType.VarChar, 255 )
			End Get
		End Property


		Public Shared ReadOnly Property DtAlt_PesDef As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_PesDef", System.Data.SqlDbType.DateTime, 0 )
			End Get
		End Property


		Public Shared ReadOnly Property UsrAlt_PesDef As UAUADODB.Parameter 
			Get
				' The change user parameter is a VarChar of size 8.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_PesDef", System.Data.SqlDbType.VarChar, 8 )
			End Get
		End Property


	End Class
	
	#Region "PesFisDeficiencia Join Class"
	''' <summary>
	''' Wraps one JoinParameter from the query's join list. Unlike the where tear-off, its tear-off
	''' reuses an existing condition for a column instead of adding a duplicate.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
Public Class JoinClause		
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is built on the wrapped JoinParameter, not on this clause. Its lookups
		''' therefore see every condition already stored for this join, however the clause was
		''' obtained.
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
		''' Adiciona uma nova coluna aos resultados da query. Isto deve ser chamdo somente uma vez para cada coluna
		''' a ser adicionada.
		''' </summary>
		''' <param name="ColumnName">O primeiro parâmetro, O Nome da coluna.</param>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Limpa as colunas resultantes da Join.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		
		''' <summary>
		''' Limpa as condições da Join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clears the join's conditions and all ten cached column conditions together, so no
			' cached property returns a condition that is no longer in the join.
			_joinparameter.JoinConditions.Clear()
			_Codigo_PesDef_J = Nothing
			_Fisica_PesDef_J = Nothing
			_Auditiva_PesDef_J = Nothing
			_Visual_PesDef_J = Nothing
			_Mental_PesDef_J = Nothing
			_Intelectual_PesDef_J = Nothing
			_Reabilitado_PesDef_J = Nothing
			_Observacao_PesDef_J = Nothing
			_DtAlt_PesDef_J = Nothing
			_UsrAlt_PesDef_J = Nothing
		End Sub
		
		
		''' <summary>
		''' Adciona uma condição para a Join. É uma condição quando o relacionamento é diferente da chave estrangeira
		''' </summary>
		''' <param name="FromJoinClause">A junção da tabela que está sendo mapeada.Para fazer a junção nesta tabela, passe nulo para 
		''' o campo FromJoinClause. Isto identifica que essa tabela está fazendo a ligação com a tabela principal.</param>
		''' <param name="ColumnParameter">O ADODB.Parameter da coluna na tabela para fazer a junção.</param>
		Public Function AddJoinCondition(ByVal FromJoinClause As _PesFisDeficiencia.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
										Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			' ColunaPai is both the left-hand column text and the dictionary key for the
			' condition.
			Dim ColunaPai As String 
			
			' With no FromJoinClause the key is the bare column name, such as "Codigo_PesDef".
			' This is the same key the tear-off properties use, so whichever call creates that
			' entry first is the one both return.
			If FromJoinClause Is Nothing Then
				ColunaPai = ColumnParameter.Name.Replace("@","")
			Else
				' With a source join aliased "D", the key becomes "[D].[Codigo_PesDef]", which
				' keeps it separate from conditions on the main table's column.
				ColunaPai = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]" 
			End If
		
			Dim parametro As JoinCondition
			
			' An existing condition for the same key is returned as is; the Operand argument is
			' then not applied to it.
			If _joinparameter.JoinConditions.ContainsKey(ColunaPai) Then
				parametro = _joinparameter.JoinConditions(ColunaPai)
			Else
				parametro = New JoinCondition(ColunaPai, ColumnParameter, "", Operand, False, Nothing, Nothing)         
				_joinparameter.AddJoinCondition(parametro)   
			End If
			
			Return parametro
			
		End Function
		
		#Region "JoinCondition TearOff's"
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Codigo_PesDef() As JoinCondition
				Get
				
					Dim parametro As JoinCondition
					
					' Looks up by column name so that repeated reads, even through a new
					' JoinClause wrapper, return the stored condition rather than adding another.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_PesDef) Then
						parametro = Me._clause.JoinConditions(ColumnNames.Codigo_PesDef)
					Else
						' New conditions default to Equal and carry "PesFisDeficiencia" as their
						' last argument, where AddJoinCondition passes Nothing.
						parametro = New JoinCondition(ColumnNames.Codigo_PesDef, Parameters.Codigo_PesDef, "", WhereParameter.Operand.Equal, False, Nothing, "PesFisDeficiencia")         
						Me._clause.AddJoinCondition(parametro)   
					End If
					
					Return parametro
					
				End Get
			End Property

			Public ReadOnly Property Fisica_PesDef() As JoinCondition
				Get
				
					Dim parametro As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Fisica_PesDef) Then
						parametro = Me._clause.JoinConditions(ColumnNames.Fisica_PesDef)
					Else
						parametro = New JoinCondition(ColumnNames.Fisica_PesDef, Parameters.Fisica_PesDef, "", WhereParameter.Operand.Equal, False, Nothing, "PesFisDeficiencia")         
						Me._clause.AddJoinCondition(parametro)   
					End If
					
					Return parametro
					
				End Get
			End Property

			Public ReadOnly Property Auditiva_PesDef() As JoinCondition
				Get
				
					Dim parametro As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Auditiva_PesDef) Then
						parametro = Me._clause.JoinConditions(ColumnNames.Auditiva_PesDef)
					Else
						parametro = New JoinCondition(ColumnNames.Auditiva_PesDef, Parameters.Auditiva_PesDef, "", WhereParameter.Operand.Equal, False, Nothing, "PesFisDeficiencia")         
						Me._clause.AddJoinCondition(parametro)   
					End If
					
					Return parametro
					
				End Get
			End Property

			Public ReadOnly Property Visual_PesDef() As JoinCondition
				Get
				
					Dim parametro As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Visual_PesDef) Then
						parametro = Me._clause.JoinConditions(ColumnNames.Visual_PesDef)
					Else
						parametro = New JoinCondition(ColumnNames.Visual_PesDef, Parameters.Visual_PesDef, "", WhereParameter.Operand.Equal, False, Nothing, "PesFisDeficiencia")         
						Me._clause.AddJoinCondition(parametro)   
					End If
					
					Return parametro
					
				End Get
			End Property

			Public ReadOnly Property Mental_PesDef() As JoinCondition
				Get
				
					Dim parametro As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mental_PesDef) Then
						parametro = Me._clause.JoinConditions(ColumnNames.Mental_PesDef)
					Else
						parametro = New JoinCondition(ColumnNames.Mental_PesDef, Parameters.Mental_PesDef, "", WhereParameter.Operand.Equal, False, Nothing, "PesFisDeficiencia")         
						Me._clause.AddJoinCondition(parametro)   
					End If
					
					Return parametro
					
				End Get
			End Property

			Public ReadOnly Property Intelectual_PesDef() As JoinCondition
				Get
				
					Dim parametro As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Intelectual_PesDef) Then
						parametro = Me._clause.JoinConditions(ColumnNames.Intelectual_PesDef)
					Else
						parametro = New JoinCondition(ColumnNames.Intelectual_PesDef, Parameters.Intelectual_PesDef, "", WhereParameter.Operand.Equal, False, Nothing, "PesFisDeficiencia")         
						Me._clause.AddJoinCondition(parametro)   
					End If
					
					Return parametro
					
				End Get
			End Property

			Public ReadOnly Property Reabilitado_PesDef() As JoinCondition
				Get
				
					Dim parametro As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Reabilitado_PesDef) Then
						parametro = Me._clause.JoinConditions(ColumnNames.Reabilitado_PesDef)
					Else
						parametro = New JoinCondition(ColumnNames.Reabilitado_PesDef, Parameters.Reabilitado_PesDef, "", WhereParameter.Operand.Equal, False, Nothing, "PesFisDeficiencia")         
						Me._clause.AddJoinCondition(parametro)   
					End If
					
					Return parametro
					
				End Get
			End Property

			Public ReadOnly Property Observacao_PesDef() As JoinCondition
				Get
				
					Dim parametro As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Observacao_PesDef) Then
						parametro = Me._clause.JoinConditions(ColumnNames.Observacao_PesDef)
					Else
						parametro = New JoinCondition(ColumnNames.Observacao_PesDef, Parameters.Observacao_PesDef, "", WhereParameter.Operand.Equal, False, Nothing, "PesFisDeficiencia")         
						Me._clause.AddJoinCondition(parametro)   
					End If
					
					Return parametro
					
				End Get
			End Property

			Public ReadOnly Property DtAlt_PesDef() As JoinCondition
				Get
				
					Dim parametro As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAlt_PesDef) Then
						parametro = Me._clause.JoinConditions(ColumnNames.DtAlt_PesDef)
					Else
						parametro = New JoinCondition(ColumnNames.DtAlt_PesDef, Parameters.DtAlt_PesDef, "", WhereParameter.Operand.Equal, False, Nothing, "PesFisDeficiencia")         
						Me._clause.AddJoinCondition(parametro)   
					End If
					
					Return parametro
					
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PesDef() As JoinCondition
				Get
				
					Dim parametro As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_PesDef) Then
						parametro = Me._clause.JoinConditions(ColumnNames.UsrAlt_PesDef)
					Else
						parametro = New JoinCondition(ColumnNames.UsrAlt_PesDef, Parameters.UsrAlt_PesDef, "", WhereParameter.Operand.Equal, False, Nothing, "PesFisDeficiencia")         
						Me._clause.AddJoinCondition(parametro)   
					End If
					
					Return parametro
					
				End Get
			End Property


		Private _clause as JoinParameter
		End Class
		#End Region	

			''' <summary>
			''' Caches the tear-off result in this wrapper. Even without the cache, the tear-off's
			''' dictionary lookup would return the same stored condition.
			''' </summary>
			Public ReadOnly Property Codigo_PesDef() As JoinCondition 
				Get
					If _Codigo_PesDef_J Is Nothing Then
							_Codigo_PesDef_J = TearOff.Codigo_PesDef
					End If
					Return _Codigo_PesDef_J
				End Get
			End Property

			Public ReadOnly Property Fisica_PesDef() As JoinCondition 
				Get
					If _Fisica_PesDef_J Is Nothing Then
							_Fisica_PesDef_J = TearOff.Fisica_PesDef
					End If
					Return _Fisica_PesDef_J
				End Get
			End Property

			Public ReadOnly Property Auditiva_PesDef() As JoinCondition 
				Get
					If _Auditiva_PesDef_J Is Nothing Then
							_Auditiva_PesDef_J = TearOff.Auditiva_PesDef
					End If
					Return _Auditiva_PesDef_J
				End Get
			End Property

			Public ReadOnly Property Visual_PesDef() As JoinCondition 
				Get
					If _Visual_PesDef_J Is Nothing Then
							_Visual_PesDef_J = TearOff.Visual_PesDef
					End If
					Return _Visual_PesDef_J
				End Get
			End Property

			Public ReadOnly Property Mental_PesDef() As JoinCondition 
				Get
					If _Mental_PesDef_J Is Nothing Then
							_Mental_PesDef_J = TearOff.Mental_PesDef
					End If
					Return _Mental_PesDef_J
				End Get
			End Property

			Public ReadOnly Property Intelectual_PesDef() As JoinCondition 
				Get
					If _Intelectual_PesDef_J Is Nothing Then
							_Intelectual_PesDef_J = TearOff.Intelectual_PesDef
					End If
					Return _Intelectual_PesDef_J
				End Get
			End Property

			Public ReadOnly Property Reabilitado_PesDef() As JoinCondition 
				Get
					If _Reabilitado_PesDef_J Is Nothing Then
							_Reabilitado_PesDef_J = TearOff.Reabilitado_PesDef
					End If
					Return _Reabilitado_PesDef_J
				End Get
			End Property

			Public ReadOnly Property Observacao_PesDef() As JoinCondition 
				Get
					If _Observacao_PesDef_J Is Nothing Then
							_Observacao_PesDef_J = TearOff.Observacao_PesDef
					End If
					Return _Observacao_PesDef_J
				End Get
			End Property

			Public ReadOnly Property DtAlt_PesDef() As JoinCondition 
				Get
					If _DtAlt_PesDef_J Is Nothing Then
							_DtAlt_PesDef_J = TearOff.DtAlt_PesDef
					End If
					Return _DtAlt_PesDef_J
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PesDef() As JoinCondition 
				Get
					If _UsrAlt_PesDef_J Is Nothing Then
							_UsrAlt_PesDef_J = TearOff.UsrAlt_PesDef
					End If
					Return _UsrAlt_PesDef_J
				End Get
			End Property

			Private _Codigo_PesDef_J As JoinCondition = Nothing
			Private _Fisica_PesDef_J As JoinCondition = Nothing
			Private _Auditiva_PesDef_J As JoinCondition = Nothing
			Private _Visual_PesDef_J As JoinCondition = Nothing
			Private _Mental_PesDef_J As JoinCondition = Nothing
			Private _Intelectual_PesDef_J As JoinCondition = Nothing
			Private _Reabilitado_PesDef_J As JoinCondition = Nothing
			Private _Observacao_PesDef_J As JoinCondition = Nothing
			Private _DtAlt_PesDef_J As JoinCondition = Nothing
			Private _UsrAlt_PesDef_J As JoinCondition = Nothing
			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter
				
		End Class
		#End Region

		''' <summary>
		''' Indexes the query's join list by alias and returns this entity's JoinClause wrapper.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> Public Class JoinsProxy
			Inherits DynamicQuery.ListJoinsParameter

			''' <summary>
			''' Returns Nothing for an alias that is not in the list, so callers must check before
			''' using the result.
			''' </summary>
			Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias as String) As _PesFisDeficiencia.JoinClause
				Get 
					If MyBase.Contains(JoinedAlias) Then 
	                    ' A new wrapper is built on every lookup, so its cached condition fields
	                    ' start empty each time. Conditions still persist in the underlying
	                    ' JoinParameter.
	                    Return New _PesFisDeficiencia.JoinClause(MyBase.Item(JoinedAlias))
					Else
						Return Nothing
					End If
				End Get
		    End Property
		End Class
		
		#Region "Class Fields"
        ''' <summary>
        ''' One MyFields instance per entity. Each typed property passes its slot to GetField
        ''' together with the column name.
        ''' </summary>
        Private fields As New MyFields()

		''' <summary>
		''' Has one Field slot per table column, named after the column. A new column needs a slot
		''' here as well as a matching typed property.
		''' </summary>
		Private Class MyFields
			
			Public Property Codigo_PesDef As UAUADODB.Field
			
			Public Property Fisica_PesDef As UAUADODB.Field
		
			Public Property Auditiva_PesDef As UAUADODB.Field
		
			Public Property Visual_PesDef As UAUADODB.Field
		
			Public Property Mental_PesDef As UAUADODB.Field
		
			Public Property Intelectual_PesDef As UAUADODB.Field
		
			Public Property Reabilitado_PesDef As UAUADODB.Field
		
			Public Property Observacao_PesDef As UAUADODB.Field
		
			Public Property DtAlt_PesDef As UAUADODB.Field
		
			Public Property UsrAlt_PesDef As UAUADODB.Field
		
		End Class	
		#End Region
					
		''' <summary>
		''' Stays Nothing until Where is first read, and that clause is then reused for the entity's
		''' lifetime.
		''' </summary>
		Private _whereClause As WhereClause = Nothing

        ''' <summary>
        ''' Returns one WhereClause per entity, so its cached conditions and its reset apply to this
        ''' entity's Query.
        ''' </summary>
        Public ReadOnly Property Where As WhereClause
            Get
                If _whereClause Is Nothing Then
                    _whereClause = New WhereClause(Me)
                End If
                Return _whereClause
            End Get
        End Property		
		
		Private _aggregateClause As AggregateClause = Nothing

		''' <summary>
		''' Backing field for Joins. It remains Nothing, and nothing is passed to SetJoins, until
		''' Joins is first read.
		''' </summary>
		Private _joins As JoinsProxy = Nothing

        ''' <summary>
        ''' Created lazily like Where, holding one AggregateClause bound to this entity.
        ''' </summary>
        Public ReadOnly Property Aggregate As AggregateClause
            Get
                If _aggregateClause Is Nothing Then
                    _aggregateClause = New AggregateClause(Me)
                End If
                Return _aggregateClause
            End Get
        End Property			
End Class
