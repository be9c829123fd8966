' Maps one database table, named by QuerySource, onto a recordset-backed entity built on
' SqlClientEntity, and exposes each of its eleven columns as a typed property and as a string
' property. Rows enter through LoadAll, LoadByPrimaryKey, or the base class's dynamic query. That
' query is filled in through the nested Where, Aggregate and Joins builders. Each builder
' registers its parameters on the shared Query object and caches them until it is reset. Changes
' leave through GetInsertCommand, GetUpdateCommand and GetDeleteCommand, which build positional
' ADO commands from the Parameters definitions. The PersoCapInfo-based AddNew, Insert, Alter and
' Delete methods validate the input first, then hand off to the base class or edit the in-memory
' recordset.
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _PersoCap
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column. Every typed property passes its slot, together with the matching
	''' ColumnNames constant, to GetField, so the instance shared by all properties of this entity
	''' lives here.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' Every SELECT, INSERT, UPDATE and DELETE text below, and every Where and Aggregate
		' registration, uses QuerySource as the table name. It must therefore be set before any
		' other member runs.
		Me.QuerySource = "PersoCap"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' The SQL text has no placeholders, so the parameter list passed to LoadFromSql is Nothing.
	''' The Boolean returned is whatever LoadFromSql reports for the load.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameterList As ListDictionary = Nothing
		

    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameterList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The arguments arrive in the alphabetical order of GetPrimaryKeyFields, but they are added to
	''' parameterList in column order. The SQL is the parameter declaration prefix, then the SELECT,
	''' then the primary-key predicate returned by GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Ano_Per As Short, ByVal Cap_per As String, ByVal CodId_per As Long, ByVal CredDeb_per As String, ByVal Empresa_per As Short, ByVal Etapa_per As String, ByVal ProvReal_per As String) As Boolean

		Dim parameterList As ListDictionary = New ListDictionary()
		Dim Where As String = ""
		
		' Each entry pairs a freshly created ADO parameter definition with its value. The
		' declaration prefix at the next step is built from this list, so the list must be
		' complete before that call.
		parameterList.Add(_PersoCap.Parameters.Empresa_per, Empresa_per)
		parameterList.Add(_PersoCap.Parameters.Cap_per, Cap_per)
		parameterList.Add(_PersoCap.Parameters.ProvReal_per, ProvReal_per)
		parameterList.Add(_PersoCap.Parameters.Etapa_per, Etapa_per)
		parameterList.Add(_PersoCap.Parameters.CredDeb_per, CredDeb_per)
		parameterList.Add(_PersoCap.Parameters.CodId_per, CodId_per)
		parameterList.Add(_PersoCap.Parameters.Ano_Per, Ano_Per)
						
		Dim SQLParamDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
        ' At this point Where is still the empty string, so the text ends with "WHERE " and the
        ' predicate is not yet present. It is attached by the concatenation in the return
        ' statement.
        SQLParamDeclaration += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + Where
		
        Where = Me.GetWherePrimaryKey
	
		' The final text is the declaration prefix followed by "SELECT * FROM [PersoCap] WHERE "
		' and the text of GetWherePrimaryKey. The same parameterList supplies the values.
		Return MyBase.LoadFromSql(SQLParamDeclaration & Where, parameterList, CommandTypeEnum.adCmdText)
		
	End Function

	#Region "ColumnNames COM Helper Class"
    ' This class is used with ASP classic and VB6 to emulate integer based enumerations
    ' Usage: dt.Columns(PersoCap.ColumnNames.Empresa_per)  
    ' Note: .Net languages should use the ColumnNames  Enumeration
	Private _columnNamesCom As PersoCapColumnNames
	
	''' <summary>
	''' Created on first call and kept for the life of the entity, so repeated calls return the same
	''' PersoCapColumnNames instance.
	''' </summary>
	Public Function ColumnNamesCOM() As PersoCapColumnNames				
		If _columnNamesCom Is Nothing Then
			_columnNamesCom = New PersoCapColumnNames()	
		End If		
		Return _columnNamesCom
	End Function

	''' <summary>
	''' ComClass exposes these read-only properties to COM callers. Each returns the matching
	''' ColumnNames constant, so the two sets of names cannot drift apart.
	''' </summary>
	<ComClass()> _
	Public Class PersoCapColumnNames
	
		Public ReadOnly Property Empresa_per() As String
			Get
				Return ColumnNames.Empresa_per
			End Get
		End Property 
		Public ReadOnly Property Cap_per() As String
			Get
				Return ColumnNames.Cap_per
			End Get
		End Property 
		Public ReadOnly Property ProvReal_per() As String
			Get
				Return ColumnNames.ProvReal_per
			End Get
		End Property 
		Public ReadOnly Property Etapa_per() As String
			Get
				Return ColumnNames.Etapa_per
			End Get
		End Property 
		Public ReadOnly Property CredDeb_per() As String
			Get
				Return ColumnNames.CredDeb_per
			End Get
		End Property 
		Public ReadOnly Property EspObrBcoFor_per() As String
			Get
				Return ColumnNames.EspObrBcoFor_per
			End Get
		End Property 
		Public ReadOnly Property Compl_per() As String
			Get
				Return ColumnNames.Compl_per
			End Get
		End Property 
		Public ReadOnly Property HistPadrao_per() As String
			Get
				Return ColumnNames.HistPadrao_per
			End Get
		End Property 
		Public ReadOnly Property Anexos_Per() As String
			Get
				Return ColumnNames.Anexos_Per
			End Get
		End Property 
		Public ReadOnly Property Ano_Per() As String
			Get
				Return ColumnNames.Ano_Per
			End Get
		End Property 
		Public ReadOnly Property CodId_per() As String
			Get
				Return ColumnNames.CodId_per
			End Get
		End Property 
		
	End Class
	#End Region	
	
	#Region "ColumnNames"
	    ''' <summary>
	    ''' The constant values are the literal column names. They serve as keys for GetField,
	    ''' IsColumnNull and SetColumnNull, and as column names in the where, aggregate and join
	    ''' parameters. The mixed casing of Anexos_Per and Ano_Per must match the table as written.
	    ''' </summary>
	    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class ColumnNames
        
        Public Const Empresa_per As String = "Empresa_per"
        Public Const Cap_per As String = "Cap_per"
        Public Const ProvReal_per As String = "ProvReal_per"
        Public Const Etapa_per As String = "Etapa_per"
        Public Const CredDeb_per As String = "CredDeb_per"
        Public Const EspObrBcoFor_per As String = "EspObrBcoFor_per"
        Public Const Compl_per As String = "Compl_per"
        Public Const HistPadrao_per As String = "HistPadrao_per"
        Public Const Anexos_Per As String = "Anexos_Per"
        Public Const Ano_Per As String = "Ano_Per"
        Public Const CodId_per As String = "CodId_per"

    End Class
	#End Region	

	#Region "MyFields"
	''' <summary>
	''' Private holder for the Field objects handed to GetField. It has one property per column and
	''' no logic of its own.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_per As UAUADODB.Field
		Public Property Cap_per As UAUADODB.Field
		Public Property ProvReal_per As UAUADODB.Field
		Public Property Etapa_per As UAUADODB.Field
		Public Property CredDeb_per As UAUADODB.Field
		Public Property EspObrBcoFor_per As UAUADODB.Field
		Public Property Compl_per As UAUADODB.Field
		Public Property HistPadrao_per As UAUADODB.Field
		Public Property Anexos_Per As UAUADODB.Field
		Public Property Ano_Per As UAUADODB.Field
		Public Property CodId_per As UAUADODB.Field

	End Class
	#End Region
	
	''' <summary>
	''' Each typed property reads and writes the current row through GetField and a Get/Set method
	''' of the matching width. Short pairs with the SmallInt parameters, Byte with TinyInt, Long
	''' with BigInt, and String with VarChar.
	''' </summary>
	Public Overridable Property Empresa_per As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_per, ColumnNames.Empresa_per))		
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_per, ColumnNames.Empresa_per), Value)
		End Set
	End Property
	
	Public Overridable Property Cap_per As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cap_per, ColumnNames.Cap_per))		
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Cap_per, ColumnNames.Cap_per), Value)
		End Set
	End Property
	
	Public Overridable Property ProvReal_per As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ProvReal_per, ColumnNames.ProvReal_per))		
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ProvReal_per, ColumnNames.ProvReal_per), Value)
		End Set
	End Property
	
	Public Overridable Property Etapa_per As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Etapa_per, ColumnNames.Etapa_per))		
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Etapa_per, ColumnNames.Etapa_per), Value)
		End Set
	End Property
	
	Public Overridable Property CredDeb_per As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CredDeb_per, ColumnNames.CredDeb_per))		
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CredDeb_per, ColumnNames.CredDeb_per), Value)
		End Set
	End Property
	
	Public Overridable Property EspObrBcoFor_per As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EspObrBcoFor_per, ColumnNames.EspObrBcoFor_per))		
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.EspObrBcoFor_per, ColumnNames.EspObrBcoFor_per), Value)
		End Set
	End Property
	
	Public Overridable Property Compl_per As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Compl_per, ColumnNames.Compl_per))		
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Compl_per, ColumnNames.Compl_per), Value)
		End Set
	End Property
	
	Public Overridable Property HistPadrao_per As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.HistPadrao_per, ColumnNames.HistPadrao_per))		
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.HistPadrao_per, ColumnNames.HistPadrao_per), Value)
		End Set
	End Property
	
	''' <summary>
	''' Byte limits this column to 0 through 255, which matches the TinyInt definition in
	''' Parameters.Anexos_Per.
	''' </summary>
	Public Overridable Property Anexos_Per As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Per, ColumnNames.Anexos_Per))		
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_Per, ColumnNames.Anexos_Per), Value)
		End Set
	End Property
	
	Public Overridable Property Ano_Per As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Ano_Per, ColumnNames.Ano_Per))		
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Ano_Per, ColumnNames.Ano_Per), Value)
		End Set
	End Property
	
	''' <summary>
	''' CodId_per is the identity column named by GetIdentityField. The insert command reads its
	''' value back as an output parameter instead of writing it.
	''' </summary>
	Public Overridable Property CodId_per As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.CodId_per, ColumnNames.CodId_per))		
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.CodId_per, ColumnNames.CodId_per), Value)
		End Set
	End Property
	
	''' <summary>
	''' The s_ properties give a string view of each column: a NULL column reads as String.Empty,
	''' and assigning String.Empty stores NULL. Any other value is converted by the matching
	''' SetXAsString helper and written through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_per As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_per) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_per, ColumnNames.Empresa_per))
			End If
		End Get
		Set(ByVal Value As String) 
			' The VB = operator treats a Nothing string as equal to String.Empty, so assigning
			' Nothing also sets the column to NULL.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_per)
			Else
				' The text is converted by SetShortAsString and then assigned through Empresa_per,
				' so it follows the same write path as a typed assignment.
				Me.Empresa_per = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Cap_per As String
		Get
			If Me.IsColumnNull(ColumnNames.Cap_per) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_per, ColumnNames.Cap_per))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cap_per)
			Else
				' For string columns, the value goes through SetStringAsString before the typed
				' setter. Only an exactly empty string maps to NULL; a single space is written as
				' data.
				Me.Cap_per = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ProvReal_per As String
		Get
			If Me.IsColumnNull(ColumnNames.ProvReal_per) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ProvReal_per, ColumnNames.ProvReal_per))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ProvReal_per)
			Else
				Me.ProvReal_per = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Etapa_per As String
		Get
			If Me.IsColumnNull(ColumnNames.Etapa_per) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Etapa_per, ColumnNames.Etapa_per))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Etapa_per)
			Else
				Me.Etapa_per = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CredDeb_per As String
		Get
			If Me.IsColumnNull(ColumnNames.CredDeb_per) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CredDeb_per, ColumnNames.CredDeb_per))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CredDeb_per)
			Else
				Me.CredDeb_per = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_EspObrBcoFor_per As String
		Get
			If Me.IsColumnNull(ColumnNames.EspObrBcoFor_per) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.EspObrBcoFor_per, ColumnNames.EspObrBcoFor_per))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EspObrBcoFor_per)
			Else
				Me.EspObrBcoFor_per = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Compl_per As String
		Get
			If Me.IsColumnNull(ColumnNames.Compl_per) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Compl_per, ColumnNames.Compl_per))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Compl_per)
			Else
				Me.Compl_per = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_HistPadrao_per As String
		Get
			If Me.IsColumnNull(ColumnNames.HistPadrao_per) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.HistPadrao_per, ColumnNames.HistPadrao_per))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.HistPadrao_per)
			Else
				Me.HistPadrao_per = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Anexos_Per As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_Per) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Per, ColumnNames.Anexos_Per))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Anexos_Per)
			Else
				' The string is converted by SetByteAsString before assignment. Whether text
				' outside 0 through 255 is accepted depends on that helper.
				Me.Anexos_Per = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Ano_Per As String
		Get
			If Me.IsColumnNull(ColumnNames.Ano_Per) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Ano_Per, ColumnNames.Ano_Per))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Ano_Per)
			Else
				Me.Ano_Per = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodId_per As String
		Get
			If Me.IsColumnNull(ColumnNames.CodId_per) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.CodId_per, ColumnNames.CodId_per))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodId_per)
			Else
				' The conversion goes through SetLongAsString and then the CodId_per setter, the
				' same path a direct Long assignment takes.
				Me.CodId_per = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property
	
	
	#Region "Where Clause"
	''' <summary>
	''' Builds equality conditions for the dynamic query of the entity passed to the constructor.
	''' Each column property returns a WhereParameter that is already registered under the entity's
	''' QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' A single TearOffWhereParameter is created on first use and reused. It holds a reference
		''' back to this clause to reach _entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's class"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a property here creates and
		''' registers another WhereParameter. Reading Cap_per twice therefore puts two conditions on
		''' that column into the query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_per() As WhereParameter
				Get
					' The new parameter starts with Operand.Equal and the Parameters definition
					' for its column. It is registered on the entity's Query before it is
					' returned, so the caller sets the value on an object the query already holds.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_per, Parameters.Empresa_per, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_per() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_per, Parameters.Cap_per, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProvReal_per() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProvReal_per, Parameters.ProvReal_per, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Etapa_per() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Etapa_per, Parameters.Etapa_per, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CredDeb_per() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CredDeb_per, Parameters.CredDeb_per, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EspObrBcoFor_per() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EspObrBcoFor_per, Parameters.EspObrBcoFor_per, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Compl_per() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Compl_per, Parameters.Compl_per, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistPadrao_per() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HistPadrao_per, Parameters.HistPadrao_per, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Per() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Per, Parameters.Anexos_Per, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ano_Per() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_Per, Parameters.Ano_Per, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodId_per() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodId_per, Parameters.CodId_per, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers a condition through TearOff and caches it. Later reads return
		''' the same object, so the column gets at most one condition through this path until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_per() As WhereParameter 
			Get
				If _Empresa_per_W Is Nothing Then
					_Empresa_per_W = TearOff.Empresa_per
				End If
				Return _Empresa_per_W
			End Get
		End Property

		Public ReadOnly Property Cap_per() As WhereParameter 
			Get
				If _Cap_per_W Is Nothing Then
					_Cap_per_W = TearOff.Cap_per
				End If
				Return _Cap_per_W
			End Get
		End Property

		Public ReadOnly Property ProvReal_per() As WhereParameter 
			Get
				If _ProvReal_per_W Is Nothing Then
					_ProvReal_per_W = TearOff.ProvReal_per
				End If
				Return _ProvReal_per_W
			End Get
		End Property

		Public ReadOnly Property Etapa_per() As WhereParameter 
			Get
				If _Etapa_per_W Is Nothing Then
					_Etapa_per_W = TearOff.Etapa_per
				End If
				Return _Etapa_per_W
			End Get
		End Property

		Public ReadOnly Property CredDeb_per() As WhereParameter 
			Get
				If _CredDeb_per_W Is Nothing Then
					_CredDeb_per_W = TearOff.CredDeb_per
				End If
				Return _CredDeb_per_W
			End Get
		End Property

		Public ReadOnly Property EspObrBcoFor_per() As WhereParameter 
			Get
				If _EspObrBcoFor_per_W Is Nothing Then
					_EspObrBcoFor_per_W = TearOff.EspObrBcoFor_per
				End If
				Return _EspObrBcoFor_per_W
			End Get
		End Property

		Public ReadOnly Property Compl_per() As WhereParameter 
			Get
				If _Compl_per_W Is Nothing Then
					_Compl_per_W = TearOff.Compl_per
				End If
				Return _Compl_per_W
			End Get
		End Property

		Public ReadOnly Property HistPadrao_per() As WhereParameter 
			Get
				If _HistPadrao_per_W Is Nothing Then
					_HistPadrao_per_W = TearOff.HistPadrao_per
				End If
				Return _HistPadrao_per_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Per() As WhereParameter 
			Get
				If _Anexos_Per_W Is Nothing Then
					_Anexos_Per_W = TearOff.Anexos_Per
				End If
				Return _Anexos_Per_W
			End Get
		End Property

		Public ReadOnly Property Ano_Per() As WhereParameter 
			Get
				If _Ano_Per_W Is Nothing Then
					_Ano_Per_W = TearOff.Ano_Per
				End If
				Return _Ano_Per_W
			End Get
		End Property

		Public ReadOnly Property CodId_per() As WhereParameter 
			Get
				If _CodId_per_W Is Nothing Then
					_CodId_per_W = TearOff.CodId_per
				End If
				Return _CodId_per_W
			End Get
		End Property

		''' <summary>
		''' Cached conditions, one per column. All are Nothing until first read and again after
		''' WhereClauseReset.
		''' </summary>
		Private _Empresa_per_W As WhereParameter = Nothing
		Private _Cap_per_W As WhereParameter = Nothing
		Private _ProvReal_per_W As WhereParameter = Nothing
		Private _Etapa_per_W As WhereParameter = Nothing
		Private _CredDeb_per_W As WhereParameter = Nothing
		Private _EspObrBcoFor_per_W As WhereParameter = Nothing
		Private _Compl_per_W As WhereParameter = Nothing
		Private _HistPadrao_per_W As WhereParameter = Nothing
		Private _Anexos_Per_W As WhereParameter = Nothing
		Private _Ano_Per_W As WhereParameter = Nothing
		Private _CodId_per_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Flushing alone would leave these caches pointing at parameters
		''' the query no longer holds, and clearing the caches alone would leave the old conditions
		''' in the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_per_W = Nothing
		_Cap_per_W = Nothing
		_ProvReal_per_W = Nothing
		_Etapa_per_W = Nothing
		_CredDeb_per_W = Nothing
		_EspObrBcoFor_per_W = Nothing
		_Compl_per_W = Nothing
		_HistPadrao_per_W = Nothing
		_Anexos_Per_W = Nothing
		_Ano_Per_W = Nothing
		_CodId_per_W = Nothing
				' Removes the registered where parameters from the entity's Query after the caches
				' are cleared.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every registration made by this clause and its TearOff.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first read with this entity and kept, so every caller shares the same caches and
    ''' the same Query.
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
	''' Aggregate counterpart of WhereClause. Each column property yields an AggregateParameter
	''' added to the entity's Query, either cached (the column properties) or created fresh on every
	''' read (TearOff).
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public class AggregateClause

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

		#Region "AggregateParameter TearOff's class"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read creates an AggregateParameter for the column and passes it to
			''' AddAggregateParameter. The add happens before the caller sees the object, so two
			''' reads give two aggregates on the same column.
			''' </summary>
			Public ReadOnly Property Empresa_per() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_per, Parameters.Empresa_per)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Cap_per() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Cap_per, Parameters.Cap_per)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ProvReal_per() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ProvReal_per, Parameters.ProvReal_per)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Etapa_per() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Etapa_per, Parameters.Etapa_per)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CredDeb_per() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CredDeb_per, Parameters.CredDeb_per)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property EspObrBcoFor_per() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.EspObrBcoFor_per, Parameters.EspObrBcoFor_per)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Compl_per() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Compl_per, Parameters.Compl_per)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property HistPadrao_per() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.HistPadrao_per, Parameters.HistPadrao_per)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Anexos_Per() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Per, Parameters.Anexos_Per)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Ano_Per() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Ano_Per, Parameters.Ano_Per)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CodId_per() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodId_per, Parameters.CodId_per)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read goes through TearOff and the result is cached, so repeated reads of
		''' Empresa_per refer to one registered aggregate until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_per() As AggregateParameter 
			Get
				If _Empresa_per_W Is Nothing Then
					_Empresa_per_W = TearOff.Empresa_per
				End If
				Return _Empresa_per_W
			End Get
		End Property

		Public ReadOnly Property Cap_per() As AggregateParameter 
			Get
				If _Cap_per_W Is Nothing Then
					_Cap_per_W = TearOff.Cap_per
				End If
				Return _Cap_per_W
			End Get
		End Property

		Public ReadOnly Property ProvReal_per() As AggregateParameter 
			Get
				If _ProvReal_per_W Is Nothing Then
					_ProvReal_per_W = TearOff.ProvReal_per
				End If
				Return _ProvReal_per_W
			End Get
		End Property

		Public ReadOnly Property Etapa_per() As AggregateParameter 
			Get
				If _Etapa_per_W Is Nothing Then
					_Etapa_per_W = TearOff.Etapa_per
				End If
				Return _Etapa_per_W
			End Get
		End Property

		Public ReadOnly Property CredDeb_per() As AggregateParameter 
			Get
				If _CredDeb_per_W Is Nothing Then
					_CredDeb_per_W = TearOff.CredDeb_per
				End If
				Return _CredDeb_per_W
			End Get
		End Property

		Public ReadOnly Property EspObrBcoFor_per() As AggregateParameter 
			Get
				If _EspObrBcoFor_per_W Is Nothing Then
					_EspObrBcoFor_per_W = TearOff.EspObrBcoFor_per
				End If
				Return _EspObrBcoFor_per_W
			End Get
		End Property

		Public ReadOnly Property Compl_per() As AggregateParameter 
			Get
				If _Compl_per_W Is Nothing Then
					_Compl_per_W = TearOff.Compl_per
				End If
				Return _Compl_per_W
			End Get
		End Property

		Public ReadOnly Property HistPadrao_per() As AggregateParameter 
			Get
				If _HistPadrao_per_W Is Nothing Then
					_HistPadrao_per_W = TearOff.HistPadrao_per
				End If
				Return _HistPadrao_per_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Per() As AggregateParameter 
			Get
				If _Anexos_Per_W Is Nothing Then
					_Anexos_Per_W = TearOff.Anexos_Per
				End If
				Return _Anexos_Per_W
			End Get
		End Property

		Public ReadOnly Property Ano_Per() As AggregateParameter 
			Get
				If _Ano_Per_W Is Nothing Then
					_Ano_Per_W = TearOff.Ano_Per
				End If
				Return _Ano_Per_W
			End Get
		End Property

		Public ReadOnly Property CodId_per() As AggregateParameter 
			Get
				If _CodId_per_W Is Nothing Then
					_CodId_per_W = TearOff.CodId_per
				End If
				Return _CodId_per_W
			End Get
		End Property

		Private _Empresa_per_W As AggregateParameter = Nothing
		Private _Cap_per_W As AggregateParameter = Nothing
		Private _ProvReal_per_W As AggregateParameter = Nothing
		Private _Etapa_per_W As AggregateParameter = Nothing
		Private _CredDeb_per_W As AggregateParameter = Nothing
		Private _EspObrBcoFor_per_W As AggregateParameter = Nothing
		Private _Compl_per_W As AggregateParameter = Nothing
		Private _HistPadrao_per_W As AggregateParameter = Nothing
		Private _Anexos_Per_W As AggregateParameter = Nothing
		Private _Ano_Per_W As AggregateParameter = Nothing
		Private _CodId_per_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate, then flushes the query's aggregate list, so the next
		''' column read registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_per_W = Nothing
		_Cap_per_W = Nothing
		_ProvReal_per_W = Nothing
		_Etapa_per_W = Nothing
		_CredDeb_per_W = Nothing
		_EspObrBcoFor_per_W = Nothing
		_Compl_per_W = Nothing
		_HistPadrao_per_W = Nothing
		_Anexos_Per_W = Nothing
		_Ano_Per_W = Nothing
		_CodId_per_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily created with this entity and shared by all callers, like Where.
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
	''' Builds a positional INSERT whose text ends by assigning SCOPE_IDENTITY() to the last
	''' placeholder. That placeholder binds to CodId_per, the last parameter appended by
	''' CreateParameters and the one switched to output.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command 
		Dim cmd As Command = New CommandClass()
		
		Dim sqlFields as StringBuilder = New StringBuilder()
		Dim sqlValues as StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' CreateParameters appends all eleven parameters in column order. The placeholder order in
		' the text below depends on that order.
		CreateParameters( cmd )

		For Each p As Parameter in cmd.Parameters

			' The identity column is left out of the column and value lists, so ten columns and
			' ten "?" are emitted, while CodId_per stays in the parameter collection for the
			' output placeholder.
			If p.Name <> PersoCap.Parameters.CodId_per.Name Then
			
			sqlFields.Append("[")
			' Parameter names carry an @ prefix, as in "@Cap_per". Stripping it yields the
			' bracketed column name "[Cap_per]".
			sqlFields.Append(p.Name.Replace("@", ""))
			sqlFields.Append("],")
			sqlValues.Append("?,") 
			
			End If 
			
		Next 
        
        Dim lastId As Parameter = new ParameterClass() 
        ' Marking CodId_per as output lets the value assigned from SCOPE_IDENTITY() come back
        ' through the command's parameter collection.
        cmd.Parameters(PersoCap.Parameters.CodId_per.Name).Direction = ParameterDirectionEnum.adParamOutput
		
		' The ToString(0, Length - 1) calls drop the trailing commas. The result reads INSERT INTO
		' [PersoCap] ([Empresa_per],…,[Ano_Per]) VALUES (?,…,?) SELECT ? = SCOPE_IDENTITY(), which
		' has eleven placeholders for eleven parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
				Me.QuerySource, sqlFields.ToString( 0, sqlFields.Length - 1 ), _
				sqlValues.ToString( 0, sqlValues.Length - 1 ), "?")
		
		Return cmd

	End Function

	''' <summary>
	''' Appends all eleven parameters in column order and lets GetSQLUpdate build the text from that
	''' collection, so the text and the parameter order come from the same source.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() as UAUADODB.Command 
		Dim cmd As Command = New CommandClass()
		 
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters( cmd ) 

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd

	End Function

	''' <summary>
	''' Uses only the seven primary-key parameters, in the alphabetical order of
	''' GetPrimaryKeyFields. The text is a declaration prefix followed by a DELETE restricted by
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() as UAUADODB.Command 
		Dim sqlFields as StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' These seven appends mirror the GetPrimaryKeyFields array entry for entry. Reordering one
		' list without the other changes which parameter each key position receives.
		cmd.Parameters.Append(Parameters.Ano_Per)
		cmd.Parameters.Append(Parameters.Cap_per)
		cmd.Parameters.Append(Parameters.CodId_per)
		cmd.Parameters.Append(Parameters.CredDeb_per)
		cmd.Parameters.Append(Parameters.Empresa_per)
		cmd.Parameters.Append(Parameters.Etapa_per)
		cmd.Parameters.Append(Parameters.ProvReal_per)
		' The declaration prefix is built from the parameters already appended, so all seven must
		' be present before this call.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        ' The DELETE statement is appended after the prefix, and its predicate comes from
        ' GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey
		
		Return cmd

	End Function

	''' <summary>
	''' Fixed column order shared by the insert and update commands. The insert relies on CodId_per
	''' being appended last, to pair with its final placeholder.
	''' </summary>
	Private Sub CreateParameters( cmd As Command )

		cmd.Parameters.Append(Parameters.Empresa_per)
		cmd.Parameters.Append(Parameters.Cap_per)
		cmd.Parameters.Append(Parameters.ProvReal_per)
		cmd.Parameters.Append(Parameters.Etapa_per)
		cmd.Parameters.Append(Parameters.CredDeb_per)
		cmd.Parameters.Append(Parameters.EspObrBcoFor_per)
		cmd.Parameters.Append(Parameters.Compl_per)
		cmd.Parameters.Append(Parameters.HistPadrao_per)
		cmd.Parameters.Append(Parameters.Anexos_Per)
		cmd.Parameters.Append(Parameters.Ano_Per)
		cmd.Parameters.Append(Parameters.CodId_per)

	End Sub

	''' <summary>
	''' The key has seven columns, including the identity CodId_per. The array order is the order
	''' used by GetDeleteCommand, ValidaDELETE and both Delete overloads.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return new String(){"Ano_Per","Cap_per","CodId_per","CredDeb_per","Empresa_per","Etapa_per","ProvReal_per"}
	End Function

	''' <summary>
	''' This column is excluded from the INSERT column list and returned through SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "CodId_per"
	End Function

	#Region "Parameters"
    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every read rather than returning a stored
    ''' field. Name, SqlDbType and size match the column, and numeric types pass a size of 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 
			
		Public Shared ReadOnly Property Empresa_per As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_per", SqlDbType.SmallInt, 0)
			End Get
		End Property
			
		Public Shared ReadOnly Property Cap_per As UAUADODB.Parameter
			Get
				' VarChar sizes per column: Cap_per 30; ProvReal_per, Etapa_per, CredDeb_per and
				' EspObrBcoFor_per 1; Compl_per 45; HistPadrao_per 50.
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_per", SqlDbType.VarChar, 30)
			End Get
		End Property
			
		Public Shared ReadOnly Property ProvReal_per As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProvReal_per", SqlDbType.VarChar, 1)
			End Get
		End Property
			
		Public Shared ReadOnly Property Etapa_per As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Etapa_per", SqlDbType.VarChar, 1)
			End Get
		End Property
			
		Public Shared ReadOnly Property CredDeb_per As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CredDeb_per", SqlDbType.VarChar, 1)
			End Get
		End Property
			
		Public Shared ReadOnly Property EspObrBcoFor_per As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EspObrBcoFor_per", SqlDbType.VarChar, 1)
			End Get
		End Property
			
		Public Shared ReadOnly Property Compl_per As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Compl_per", SqlDbType.VarChar, 45)
			End Get
		End Property
			
		Public Shared ReadOnly Property HistPadrao_per As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@HistPadrao_per", SqlDbType.VarChar, 50)
			End Get
		End Property
			
		Public Shared ReadOnly Property Anexos_Per As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Per", SqlDbType.TinyInt, 0)
			End Get
		End Property
			
		Public Shared ReadOnly Property Ano_Per As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ano_Per", SqlDbType.SmallInt, 0)
			End Get
		End Property
			
		Public Shared ReadOnly Property CodId_per As UAUADODB.Parameter
			Get
				' BigInt matches the Long type of the CodId_per property and the identity value
				' produced on insert.
				Return UAUADODBUtil.CriaADODBAParameter("@CodId_per", SqlDbType.BigInt, 0)
			End Get
		End Property
			
	End Class
#End Region	

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With
	''' RowCount 5 and Index 2, it makes two MoveNext calls and lands on the third row. Any Index at
	''' or above RowCount steps once per row after the first, leaving the cursor on the last row. An
	''' Index of zero or less stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)
		
		' With RowCount 0, Index 0 also takes this branch: Rewind runs and the loop from 0 to -2
		' performs no MoveNext.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For x as Integer = 0 to Me.RowCount - 2
				Me.MoveNext()
			Next
			Exit Sub
		End If
		
		If Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If
	
		Me.Rewind()
		
		' Index 3 gives loop values 0, 1 and 2, so three MoveNext calls from the first row reach
		' the fourth row.
		For i as Integer = 0 to Index - 1
			Me.MoveNext()
		Next
		
	End Sub 

	''' <summary>
	''' The proxy is created once, and on that first read it is handed to Query.SetJoins, so joins
	''' added through it are the ones the query sees.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			 
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter from the proxy. The wrapper caches JoinConditions per column, while
	''' the conditions themselves live in the JoinParameter's dictionary.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    public class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

		''' <summary>
		''' The TearOff is built on the shared JoinParameter, not on this wrapper, so conditions it
		''' finds or adds are visible to any other JoinClause over the same parameter.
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
        ''' Both result-column methods pass straight through to the JoinParameter's joined-table
        ''' result list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The dictionary and the per-column caches are cleared together. Otherwise a cached
        ''' property would keep returning a condition that the join no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_per_J = Nothing
            Me._Cap_per_J = Nothing
            Me._ProvReal_per_J = Nothing
            Me._Etapa_per_J = Nothing
            Me._CredDeb_per_J = Nothing
            Me._EspObrBcoFor_per_J = Nothing
            Me._Compl_per_J = Nothing
            Me._HistPadrao_per_J = Nothing
            Me._Anexos_Per_J = Nothing
            Me._Ano_Per_J = Nothing
            Me._CodId_per_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under the computed key, creating and adding one only when
        ''' the key is absent. On a repeat call the existing condition is returned unchanged, so
        ''' Operand only takes effect when the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim columnName As String
            Dim jc As JoinCondition

            ' With no source clause, the key is the bare column name, for example "Cap_per" from
            ' "@Cap_per".
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose JoinedAlias is "p", ColumnParameter @Cap_per yields
                ' the key "[p].[Cap_per]".
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                jc = Me._joinparameter.JoinConditions(columnName)
            Else
                jc = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

		''' <summary>
		''' Cached per wrapper. A new wrapper from JoinsProxy starts empty but still finds the
		''' existing condition through the dictionary check in TearOffJoinParameter.
		''' </summary>
		Public ReadOnly Property Empresa_per() As JoinCondition 
			Get
				If _Empresa_per_J Is Nothing Then
					_Empresa_per_J = TearOff.Empresa_per
				End If
				Return _Empresa_per_J
			End Get
		End Property

		Public ReadOnly Property Cap_per() As JoinCondition 
			Get
				If _Cap_per_J Is Nothing Then
					_Cap_per_J = TearOff.Cap_per
				End If
				Return _Cap_per_J
			End Get
		End Property

		Public ReadOnly Property ProvReal_per() As JoinCondition 
			Get
				If _ProvReal_per_J Is Nothing Then
					_ProvReal_per_J = TearOff.ProvReal_per
				End If
				Return _ProvReal_per_J
			End Get
		End Property

		Public ReadOnly Property Etapa_per() As JoinCondition 
			Get
				If _Etapa_per_J Is Nothing Then
					_Etapa_per_J = TearOff.Etapa_per
				End If
				Return _Etapa_per_J
			End Get
		End Property

		Public ReadOnly Property CredDeb_per() As JoinCondition 
			Get
				If _CredDeb_per_J Is Nothing Then
					_CredDeb_per_J = TearOff.CredDeb_per
				End If
				Return _CredDeb_per_J
			End Get
		End Property

		Public ReadOnly Property EspObrBcoFor_per() As JoinCondition 
			Get
				If _EspObrBcoFor_per_J Is Nothing Then
					_EspObrBcoFor_per_J = TearOff.EspObrBcoFor_per
				End If
				Return _EspObrBcoFor_per_J
			End Get
		End Property

		Public ReadOnly Property Compl_per() As JoinCondition 
			Get
				If _Compl_per_J Is Nothing Then
					_Compl_per_J = TearOff.Compl_per
				End If
				Return _Compl_per_J
			End Get
		End Property

		Public ReadOnly Property HistPadrao_per() As JoinCondition 
			Get
				If _HistPadrao_per_J Is Nothing Then
					_HistPadrao_per_J = TearOff.HistPadrao_per
				End If
				Return _HistPadrao_per_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Per() As JoinCondition 
			Get
				If _Anexos_Per_J Is Nothing Then
					_Anexos_Per_J = TearOff.Anexos_Per
				End If
				Return _Anexos_Per_J
			End Get
		End Property

		Public ReadOnly Property Ano_Per() As JoinCondition 
			Get
				If _Ano_Per_J Is Nothing Then
					_Ano_Per_J = TearOff.Ano_Per
				End If
				Return _Ano_Per_J
			End Get
		End Property

		Public ReadOnly Property CodId_per() As JoinCondition 
			Get
				If _CodId_per_J Is Nothing Then
					_CodId_per_J = TearOff.CodId_per
				End If
				Return _CodId_per_J
			End Get
		End Property

		''' <summary>
		''' Per-column join conditions cached by this wrapper. ClearJoinConditions resets them
		''' together with the dictionary.
		''' </summary>
		Private _Empresa_per_J As JoinCondition = Nothing
		Private _Cap_per_J As JoinCondition = Nothing
		Private _ProvReal_per_J As JoinCondition = Nothing
		Private _Etapa_per_J As JoinCondition = Nothing
		Private _CredDeb_per_J As JoinCondition = Nothing
		Private _EspObrBcoFor_per_J As JoinCondition = Nothing
		Private _Compl_per_J As JoinCondition = Nothing
		Private _HistPadrao_per_J As JoinCondition = Nothing
		Private _Anexos_Per_J As JoinCondition = Nothing
		Private _Ano_Per_J As JoinCondition = Nothing
		Private _CodId_per_J As JoinCondition = Nothing

		#Region "TearOff's class"
		''' <summary>
		''' Each property looks up its bare column name in JoinConditions and creates the condition
		''' only if it is missing. This keeps one condition per column even across several
		''' JoinClause wrappers.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_per() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_per) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_per)
					Else
						' New conditions start with Operand.Equal, an empty third argument, and
						' "PersoCap" as the final argument, and they are added to the
						' JoinParameter before being returned.
						where = New JoinCondition(ColumnNames.Empresa_per, Parameters.Empresa_per, "", WhereParameter.Operand.Equal, False, Nothing, "PersoCap")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_per() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_per) Then
						where = Me._clause.JoinConditions(ColumnNames.Cap_per)
					Else
						where = New JoinCondition(ColumnNames.Cap_per, Parameters.Cap_per, "", WhereParameter.Operand.Equal, False, Nothing, "PersoCap")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ProvReal_per() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ProvReal_per) Then
						where = Me._clause.JoinConditions(ColumnNames.ProvReal_per)
					Else
						where = New JoinCondition(ColumnNames.ProvReal_per, Parameters.ProvReal_per, "", WhereParameter.Operand.Equal, False, Nothing, "PersoCap")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Etapa_per() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Etapa_per) Then
						where = Me._clause.JoinConditions(ColumnNames.Etapa_per)
					Else
						where = New JoinCondition(ColumnNames.Etapa_per, Parameters.Etapa_per, "", WhereParameter.Operand.Equal, False, Nothing, "PersoCap")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CredDeb_per() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CredDeb_per) Then
						where = Me._clause.JoinConditions(ColumnNames.CredDeb_per)
					Else
						where = New JoinCondition(ColumnNames.CredDeb_per, Parameters.CredDeb_per, "", WhereParameter.Operand.Equal, False, Nothing, "PersoCap")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EspObrBcoFor_per() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EspObrBcoFor_per) Then
						where = Me._clause.JoinConditions(ColumnNames.EspObrBcoFor_per)
					Else
						where = New JoinCondition(ColumnNames.EspObrBcoFor_per, Parameters.EspObrBcoFor_per, "", WhereParameter.Operand.Equal, False, Nothing, "PersoCap")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Compl_per() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Compl_per) Then
						where = Me._clause.JoinConditions(ColumnNames.Compl_per)
					Else
						where = New JoinCondition(ColumnNames.Compl_per, Parameters.Compl_per, "", WhereParameter.Operand.Equal, False, Nothing, "PersoCap")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property HistPadrao_per() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistPadrao_per) Then
						where = Me._clause.JoinConditions(ColumnNames.HistPadrao_per)
					Else
						where = New JoinCondition(ColumnNames.HistPadrao_per, Parameters.HistPadrao_per, "", WhereParameter.Operand.Equal, False, Nothing, "PersoCap")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Per() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Per) Then
						where = Me._clause.JoinConditions(ColumnNames.Anexos_Per)
					Else
						where = New JoinCondition(ColumnNames.Anexos_Per, Parameters.Anexos_Per, "", WhereParameter.Operand.Equal, False, Nothing, "PersoCap")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Ano_Per() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ano_Per) Then
						where = Me._clause.JoinConditions(ColumnNames.Ano_Per)
					Else
						where = New JoinCondition(ColumnNames.Ano_Per, Parameters.Ano_Per, "", WhereParameter.Operand.Equal, False, Nothing, "PersoCap")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodId_per() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodId_per) Then
						where = Me._clause.JoinConditions(ColumnNames.CodId_per)
					Else
						where = New JoinCondition(ColumnNames.CodId_per, Parameters.CodId_per, "", WhereParameter.Operand.Equal, False, Nothing, "PersoCap")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
		#End Region	

		Private _tearOff As TearOffJoinParameter

		Private _joinparameter As JoinParameter	
    End Class
	#End Region	

	#Region "JoinsProxy"
	''' <summary>
	''' String-indexed view over the base join list. It returns Nothing for an unknown alias instead
	''' of indexing the base list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

	
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause is built on every lookup, so its per-column cache is not
					' shared between two reads of the same alias. The conditions themselves
					' persist in the underlying JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
				    Return Nothing
				End If
			End Get
		End Property
		
	End Class
	#End Region	 			

	
	''' <summary>
	''' Single validation entry point used by AddNew, Insert and Alter. The Catch block rethrows
	''' with Throw, which keeps the original exception and stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objPersoCapInfo As PersoCapInfo)

		Try 

			ValidaDadosNotNull(objPersoCapInfo)

		Catch 
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Ano_Per As Int16,ByVal Cap_per As String,ByVal CodId_per As Int64,ByVal CredDeb_per As String,ByVal Empresa_per As Int16,ByVal Etapa_per As String,ByVal ProvReal_per As String)

	End Sub
			
	''' <summary>
	''' Collects the name of each required string column that is Nothing. Only Nothing is rejected;
	''' an empty string passes. The numeric columns are value types and cannot be Nothing.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPersoCapInfo As PersoCapInfo)

		Dim camposInvalidos As String = "" 
			
		Try 

			' Names accumulate with a trailing comma each. If Cap_per and CredDeb_per are both
			' Nothing, the text passed on is "Cap_per,CredDeb_per,".
			If objPersoCapInfo.Cap_per Is Nothing Then
				camposInvalidos += "Cap_per,"
			End If
			If objPersoCapInfo.ProvReal_per Is Nothing Then
				camposInvalidos += "ProvReal_per,"
			End If
			If objPersoCapInfo.Etapa_per Is Nothing Then
				camposInvalidos += "Etapa_per,"
			End If
			If objPersoCapInfo.CredDeb_per Is Nothing Then
				camposInvalidos += "CredDeb_per,"
			End If
			
			' One ExceptionValoresInvalidos reports all missing columns at once, rather than
			' stopping at the first one.
			If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
			
		Catch 			
			Throw
		End Try

	End Sub
	
	''' <summary>
	''' Validates, then either reuses the row with the same key or adds a new one, and copies every
	''' column except CodId_per from the info object into the current row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPersoCapInfo As PersoCapInfo)
	
		Try 
		
			ValidaDados(objPersoCapInfo)
	
						
			' When rows are loaded, a matching key moves the cursor onto that row and the
			' assignments below overwrite it. Only a miss, which leaves the view at EOF, adds a
			' new row.
			If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objPersoCapInfo)
				If Me.DefaultView.EOF Then
				
					MyBase.AddNew()
					
				End If
			Else
			
				' With no rows loaded, the key lookup is skipped and a new row is always added.
				MyBase.AddNew()
							
			End If
			
			' The four required strings have passed ValidaDados, so they are assigned directly,
			' without a NULL check.
			Me.Empresa_per = objPersoCapInfo.Empresa_per
			Me.Cap_per = objPersoCapInfo.Cap_per
			Me.ProvReal_per = objPersoCapInfo.ProvReal_per
			Me.Etapa_per = objPersoCapInfo.Etapa_per
			Me.CredDeb_per = objPersoCapInfo.CredDeb_per
			
			' Optional columns copy the source's NULL state. A column that is NULL on the info
			' object becomes NULL here, rather than taking the info object's typed default.
			If objPersoCapInfo.IsColumnNull(objPersoCapInfo.ColumnNames().EspObrBcoFor_per) Then
				Me.SetColumnNull(objPersoCapInfo.ColumnNames().EspObrBcoFor_per)
			Else
				Me.EspObrBcoFor_per = objPersoCapInfo.EspObrBcoFor_per				
			End If	
			
			If objPersoCapInfo.IsColumnNull(objPersoCapInfo.ColumnNames().Compl_per) Then
				Me.SetColumnNull(objPersoCapInfo.ColumnNames().Compl_per)
			Else
				Me.Compl_per = objPersoCapInfo.Compl_per				
			End If	
			
			If objPersoCapInfo.IsColumnNull(objPersoCapInfo.ColumnNames().HistPadrao_per) Then
				Me.SetColumnNull(objPersoCapInfo.ColumnNames().HistPadrao_per)
			Else
				Me.HistPadrao_per = objPersoCapInfo.HistPadrao_per				
			End If	
			
			If objPersoCapInfo.IsColumnNull(objPersoCapInfo.ColumnNames().Anexos_Per) Then
				Me.SetColumnNull(objPersoCapInfo.ColumnNames().Anexos_Per)
			Else
				Me.Anexos_Per = objPersoCapInfo.Anexos_Per				
			End If	
			
			' CodId_per is not assigned, so a newly added row leaves the identity column to the
			' database.
			Me.Ano_Per = objPersoCapInfo.Ano_Per
		
		Catch
			Throw 
		End Try
		
	End Sub
	
	''' <summary>
	''' Validates, delegates the insert to the base class, and returns the info object's CodId_per
	''' as it stands after that call.
	''' </summary>
	Public Function Insert(ByVal objPersoCapInfo As PersoCapInfo) As Integer
		Try 
		
			ValidaDados(objPersoCapInfo)		
			
			MyBase.Insert(objPersoCapInfo)

			' CInt throws an OverflowException when the Long value lies outside the Integer range,
			' for example 3000000000.
			Return CInt(objPersoCapInfo.CodId_per)
		
        Catch
            Throw
		End Try
		
	End Function

	''' <summary>
	''' Alter only adds validation before the base class update. The same four required strings must
	''' be set.
	''' </summary>
	Public Sub Alter(ByVal objPersoCapInfo As PersoCapInfo)
		Try 
		    
            ValidaDados(objPersoCapInfo)	

			MyBase.Alter(objPersoCapInfo)
		
		Catch
			Throw 	
		End Try
		
	End Sub
	
	''' <summary>
	''' Packs the seven key values into a new PersoCapInfo and forwards it to the other Delete
	''' overload, so both entry points share one path.
	''' </summary>
	Public Sub Delete(ByVal Ano_Per As Int16,ByVal Cap_per As String,ByVal CodId_per As Int64,ByVal CredDeb_per As String,ByVal Empresa_per As Int16,ByVal Etapa_per As String,ByVal ProvReal_per As String)

		Try

			ValidaDELETE(Ano_Per,Cap_per,CodId_per,CredDeb_per,Empresa_per,Etapa_per,ProvReal_per)
						
			Dim objPersoCapInfo As PersoCapInfo = New PersoCapInfo()

			objPersoCapInfo.Ano_Per = Ano_Per
			objPersoCapInfo.Cap_per = Cap_per
			objPersoCapInfo.CodId_per = CodId_per
			objPersoCapInfo.CredDeb_per = CredDeb_per
			objPersoCapInfo.Empresa_per = Empresa_per
			objPersoCapInfo.Etapa_per = Etapa_per
			objPersoCapInfo.ProvReal_per = ProvReal_per
			Delete( objPersoCapInfo )	

		Catch 
			Throw 
		End Try
	End Sub
	
	''' <summary>
	''' Deletes the row through the base class, then removes the same key from the loaded recordset
	''' so the local rows match the table. The cursor position and filter are kept as they were.
	''' </summary>
	Public Sub Delete(ByVal objPersoCapInfo As PersoCapInfo)
	
        Dim SQLFind As New PersoCap()
		
		Try

			ValidaDELETE(objPersoCapInfo.Ano_Per,objPersoCapInfo.Cap_per,objPersoCapInfo.CodId_per,objPersoCapInfo.CredDeb_per,objPersoCapInfo.Empresa_per,objPersoCapInfo.Etapa_per,objPersoCapInfo.ProvReal_per)

			' The base delete runs first. If it throws, the Catch rethrows it and the local
			' recordset is left unchanged.
			MyBase.Delete( objPersoCapInfo )
		 	
		 	' When no rows are loaded there is nothing local to remove, and the position save and
		 	' restore are skipped.
		 	Dim rowsLeft as Integer = Me.RowCount
		 	If rowsLeft <> 0 Then

				' Saves the cursor and filter that FindByPrimaryKey is about to move. It is paired
				' with RestaurarPosicaoFiltro below.
				Me.ArmazenarPosicaoEFiltro()
				
				Dim objPersoCap AS New PersoCapInfo

				objPersoCap.Ano_Per = objPersoCapInfo.Ano_Per
				objPersoCap.Cap_per = objPersoCapInfo.Cap_per
				objPersoCap.CodId_per = objPersoCapInfo.CodId_per
				objPersoCap.CredDeb_per = objPersoCapInfo.CredDeb_per
				objPersoCap.Empresa_per = objPersoCapInfo.Empresa_per
				objPersoCap.Etapa_per = objPersoCapInfo.Etapa_per
				objPersoCap.ProvReal_per = objPersoCapInfo.ProvReal_per

				' The search object carries only the seven key values copied from the argument.
				Me.FindByPrimaryKey(objPersoCap)
				
				If Me.DefaultView.EOF = False Then
					' Deletes only the current row found by the key, then accepts that single
					' change, so the removal is not queued again as a pending change.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
				
			End If

		Catch
			Throw 
		End Try
			
	End Sub
	
	''' <summary>
	''' Copies the current row into a new PersoCapInfo, the reverse of AddNew, but here CodId_per is
	''' copied as well.
	''' </summary>
	Public Function GetInfoData() As PersoCapInfo
		
		Dim objPersoCapInfo As PersoCapInfo = New PersoCapInfo()

		' The fields are copied only when neither BOF nor EOF is set. With no current row it
		' therefore returns a PersoCapInfo with nothing assigned. NULL columns are left unset
		' on the returned object.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
                
			objPersoCapInfo.Empresa_per = Me.Empresa_per
			objPersoCapInfo.Cap_per = Me.Cap_per
			objPersoCapInfo.ProvReal_per = Me.ProvReal_per
			objPersoCapInfo.Etapa_per = Me.Etapa_per
			objPersoCapInfo.CredDeb_per = Me.CredDeb_per
			If Not Me.IsColumnNull(ColumnNames.EspObrBcoFor_per) Then
				objPersoCapInfo.EspObrBcoFor_per = Me.EspObrBcoFor_per				
			End If	
			
			If Not Me.IsColumnNull(ColumnNames.Compl_per) Then
				objPersoCapInfo.Compl_per = Me.Compl_per				
			End If	
			
			If Not Me.IsColumnNull(ColumnNames.HistPadrao_per) Then
				objPersoCapInfo.HistPadrao_per = Me.HistPadrao_per				
			End If	
			
			If Not Me.IsColumnNull(ColumnNames.Anexos_Per) Then
				objPersoCapInfo.Anexos_Per = Me.Anexos_Per				
			End If	
			
			' Ano_Per and CodId_per are copied without a NULL check, the same as the required
			' columns above.
			objPersoCapInfo.Ano_Per = Me.Ano_Per
			objPersoCapInfo.CodId_per = Me.CodId_per
		End If
		
		Return objPersoCapInfo

	End Function

End Class
