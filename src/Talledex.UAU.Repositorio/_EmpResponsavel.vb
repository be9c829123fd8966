' Maps the EmpResponsavel table onto a recordset-backed entity. Typed properties read and write
' the current row's columns through the base class, and string-typed twins turn empty text into
' NULL. Parameters and ColumnNames supply the names and types shared by the INSERT, UPDATE and
' DELETE commands built here and by the key lookups. Where, Aggregate and Joins expose lazily
' created builders that register conditions with the base Query, each caching per-column objects
' until reset. The EmpResponsavelInfo-based AddNew, Insert, Alter and Delete run the not-null
' checks first, then hand off to the base class, with AddNew and Delete also finding the row by
' its two-column key among the loaded rows.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' MustInherit, so callers work with the derived EmpResponsavel, which Delete also creates. The SQL
''' text built in this class takes its table name from QuerySource, while the join tear-offs pass
''' the literal "EmpResponsavel", so the two must stay equal.
''' </summary>
Public MustInherit Class _EmpResponsavel
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Private per-entity holder of one Field slot per column; nothing outside the typed properties
	''' touches it, and each of them passes its slot to GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called, which creates it and then returns the
	''' same instance on every later call, so COM clients share one column-name object per entity.
	''' </summary>
	Private qi As EmpResponsavelColumnNames

	Public Sub New()
		' QuerySource names the table for LoadAll, LoadByPrimaryKey, the insert and delete
		' commands and the Where tear-offs' registration, so it has to be set in the constructor
		' before any of those run.
		Me.QuerySource = "EmpResponsavel"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim listParams As ListDictionary = Nothing
		' The statement text is fixed, SELECT * FROM EmpResponsavel with no WHERE, and the
		' parameter list is Nothing because the statement has no placeholders; the Boolean comes
		' straight from the base LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Both key columns are required; listParams pairs each Parameters object with its value,
	''' Empresa_epr first and CodPes_epr second, and the same list is handed to LoadFromSql so the
	''' values travel with the statement.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodPes_epr As Integer, ByVal Empresa_epr As Short) As Boolean
		Dim listParams As ListDictionary = New ListDictionary()
		Dim sWhere As String = ""
		listParams.Add(Parameters.Empresa_epr, Empresa_epr)
		listParams.Add(Parameters.CodPes_epr, CodPes_epr)
		' CriaDeclaracaoParametros turns the list into text placed ahead of the SELECT, so the
		' final command is that declaration text, then the SELECT, then the key condition appended
		' in the call below.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
		' sWhere is still empty here, so this line ends the text at "WHERE "; the condition is
		' only added at the LoadFromSql call after GetWherePrimaryKey fills sWhere. Moving the
		' assignment below that call, or dropping the append there, would leave a bare WHERE.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		' GetWherePrimaryKey supplies the condition text over the key; GetDeleteCommand appends
		' the same call after its own WHERE, so both statements filter on the key the same way.
		sWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & sWhere, listParams, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As EmpResponsavelColumnNames
		If qi Is Nothing Then
			qi = New EmpResponsavelColumnNames()
		End If
		Return qi
	End Function

#Region "Properties"
	''' <summary>
	''' Each typed property reads or writes its column on the current row through a base Get/Set
	''' pair; the Short type means only values from -32768 to 32767 can be assigned, in line with
	''' the SmallInt parameter declared in Parameters.
	''' </summary>
	Public Overridable Property Empresa_epr() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_epr, ColumnNames.Empresa_epr))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_epr, ColumnNames.Empresa_epr), Value)
		End Set
	End Property

	''' <summary>
	''' Integer matches the Int parameter declared for CodPes_epr; together with Empresa_epr it
	''' forms the key used by LoadByPrimaryKey, GetDeleteCommand and FindByPrimaryKey.
	''' </summary>
	Public Overridable Property CodPes_epr() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_epr, ColumnNames.CodPes_epr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_epr, ColumnNames.CodPes_epr), Value)
		End Set
	End Property

	''' <summary>
	''' The parameter for this column is VarChar of size 5; the property itself checks no length, so
	''' any text goes to SetString unchanged.
	''' </summary>
	Public Overridable Property CodCargo_epr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCargo_epr, ColumnNames.CodCargo_epr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCargo_epr, ColumnNames.CodCargo_epr), Value)
		End Set
	End Property

	''' <summary>
	''' ImprimeAssinatura_epr and the Boolean columns after it all use the GetBoolean/SetBoolean
	''' pair and map to Bit parameters in Parameters.
	''' </summary>
	Public Overridable Property ImprimeAssinatura_epr() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ImprimeAssinatura_epr, ColumnNames.ImprimeAssinatura_epr))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ImprimeAssinatura_epr, ColumnNames.ImprimeAssinatura_epr), Value)
		End Set
	End Property

	Public Overridable Property RespPrincipal_epr() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.RespPrincipal_epr, ColumnNames.RespPrincipal_epr))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.RespPrincipal_epr, ColumnNames.RespPrincipal_epr), Value)
		End Set
	End Property

	''' <summary>
	''' ValidaDadosNotNull requires UsrCad_epr and CodQualifAssinante_epr when writing through the
	''' Info-based methods, but assigning Nothing through this property is not checked.
	''' </summary>
	Public Overridable Property UsrCad_epr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_epr, ColumnNames.UsrCad_epr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_epr, ColumnNames.UsrCad_epr), Value)
		End Set
	End Property

	''' <summary>
	''' The Info-based methods reject a DataCad_epr equal to the date CDate yields from the literal
	''' in ValidaDadosNotNull; this setter accepts any DateTime.
	''' </summary>
	Public Overridable Property DataCad_epr() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_epr, ColumnNames.DataCad_epr))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_epr, ColumnNames.DataCad_epr), Value)
		End Set
	End Property

	Public Overridable Property CodQualifAssinante_epr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodQualifAssinante_epr, ColumnNames.CodQualifAssinante_epr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodQualifAssinante_epr, ColumnNames.CodQualifAssinante_epr), Value)
		End Set
	End Property

	Public Overridable Property ContadorResponsavel_epr() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ContadorResponsavel_epr, ColumnNames.ContadorResponsavel_epr))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ContadorResponsavel_epr, ColumnNames.ContadorResponsavel_epr), Value)
		End Set
	End Property

	Public Overridable Property SignatarioSped_epr() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.SignatarioSped_epr, ColumnNames.SignatarioSped_epr))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.SignatarioSped_epr, ColumnNames.SignatarioSped_epr), Value)
		End Set
	End Property

	Public Overridable Property RespContatoESocial_epr() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.RespContatoESocial_epr, ColumnNames.RespContatoESocial_epr))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.RespContatoESocial_epr, ColumnNames.RespContatoESocial_epr), Value)
		End Set
	End Property

	Public Overridable Property RespInformacoesESocial_epr() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.RespInformacoesESocial_epr, ColumnNames.RespInformacoesESocial_epr))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.RespInformacoesESocial_epr, ColumnNames.RespInformacoesESocial_epr), Value)
		End Set
	End Property

	Public Overridable Property EncarregadoLgpd_epr() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.EncarregadoLgpd_epr, ColumnNames.EncarregadoLgpd_epr))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.EncarregadoLgpd_epr, ColumnNames.EncarregadoLgpd_epr), Value)
		End Set
	End Property

	Public Overridable Property RespRegistroRecebiveis_epr() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.RespRegistroRecebiveis_epr, ColumnNames.RespRegistroRecebiveis_epr))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.RespRegistroRecebiveis_epr, ColumnNames.RespRegistroRecebiveis_epr), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' Getter: a NULL column yields String.Empty before GetField is reached, so the typed getter
	''' never reads a NULL. Setter: VB's = on strings treats Nothing as equal to String.Empty, so
	''' both Nothing and "" set the column to NULL; any other text goes through SetShortAsString and
	''' then the typed Empresa_epr setter.
	''' </summary>
	Public Overridable Property s_Empresa_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_epr, ColumnNames.Empresa_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_epr)
			Else
				Me.Empresa_epr = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL handling as s_Empresa_epr; other text is converted by SetIntegerAsString and
	''' stored through CodPes_epr, so "42" ends up as the Integer 42 on the current row.
	''' </summary>
	Public Overridable Property s_CodPes_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodPes_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_epr, ColumnNames.CodPes_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodPes_epr)
			Else
				Me.CodPes_epr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns the empty-string rule means an empty string can never be stored through
	''' this property: s_CodCargo_epr = "" leaves the column NULL, and reading it back returns ""
	''' again.
	''' </summary>
	Public Overridable Property s_CodCargo_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCargo_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_epr, ColumnNames.CodCargo_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodCargo_epr)
			Else
				Me.CodCargo_epr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' An empty string means NULL rather than False, so a NULL bit reads back as "" while a False
	''' bit reads back as whatever GetBooleanAsString produces for False.
	''' </summary>
	Public Overridable Property s_ImprimeAssinatura_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ImprimeAssinatura_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ImprimeAssinatura_epr, ColumnNames.ImprimeAssinatura_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ImprimeAssinatura_epr)
			Else
				Me.ImprimeAssinatura_epr = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_RespPrincipal_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.RespPrincipal_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RespPrincipal_epr, ColumnNames.RespPrincipal_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.RespPrincipal_epr)
			Else
				Me.RespPrincipal_epr = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_epr, ColumnNames.UsrCad_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_epr)
			Else
				Me.UsrCad_epr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Conversion between text and DateTime is left to SetDateTimeAsString and GetDateTimeAsString
	''' in both directions; only the empty-string case is handled here.
	''' </summary>
	Public Overridable Property s_DataCad_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_epr, ColumnNames.DataCad_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_epr)
			Else
				Me.DataCad_epr = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodQualifAssinante_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodQualifAssinante_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodQualifAssinante_epr, ColumnNames.CodQualifAssinante_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodQualifAssinante_epr)
			Else
				Me.CodQualifAssinante_epr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ContadorResponsavel_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ContadorResponsavel_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContadorResponsavel_epr, ColumnNames.ContadorResponsavel_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ContadorResponsavel_epr)
			Else
				Me.ContadorResponsavel_epr = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_SignatarioSped_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.SignatarioSped_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.SignatarioSped_epr, ColumnNames.SignatarioSped_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.SignatarioSped_epr)
			Else
				Me.SignatarioSped_epr = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_RespContatoESocial_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.RespContatoESocial_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RespContatoESocial_epr, ColumnNames.RespContatoESocial_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.RespContatoESocial_epr)
			Else
				Me.RespContatoESocial_epr = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_RespInformacoesESocial_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.RespInformacoesESocial_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RespInformacoesESocial_epr, ColumnNames.RespInformacoesESocial_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.RespInformacoesESocial_epr)
			Else
				Me.RespInformacoesESocial_epr = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EncarregadoLgpd_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EncarregadoLgpd_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.EncarregadoLgpd_epr, ColumnNames.EncarregadoLgpd_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.EncarregadoLgpd_epr)
			Else
				Me.EncarregadoLgpd_epr = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_RespRegistroRecebiveis_epr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.RespRegistroRecebiveis_epr) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RespRegistroRecebiveis_epr, ColumnNames.RespRegistroRecebiveis_epr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.RespRegistroRecebiveis_epr)
			Else
				Me.RespRegistroRecebiveis_epr = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Clause"
	''' <summary>
	''' Made once per entity by the Where property and bound to it through _entity; each column
	''' property hands out one WhereParameter that stays registered in the entity's Query until
	''' WhereClauseReset.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' TearOff is created once and kept; unlike the cached properties below, its column
		''' properties build and register a fresh WhereParameter on every read, so going through
		''' TearOff is how a second condition on the same column is added, e.g. reading
		''' Where.TearOff.DataCad_epr twice yields two separate conditions.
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
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_epr() As WhereParameter
				Get
					' Registration happens inside the getter, keyed by the entity's QuerySource,
					' so merely reading the property adds an Equal condition on the column to the
					' query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_epr, Parameters.Empresa_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_epr, Parameters.CodPes_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_epr, Parameters.CodCargo_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ImprimeAssinatura_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ImprimeAssinatura_epr, Parameters.ImprimeAssinatura_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RespPrincipal_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RespPrincipal_epr, Parameters.RespPrincipal_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_epr, Parameters.UsrCad_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_epr, Parameters.DataCad_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodQualifAssinante_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodQualifAssinante_epr, Parameters.CodQualifAssinante_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContadorResponsavel_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContadorResponsavel_epr, Parameters.ContadorResponsavel_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SignatarioSped_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SignatarioSped_epr, Parameters.SignatarioSped_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RespContatoESocial_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RespContatoESocial_epr, Parameters.RespContatoESocial_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RespInformacoesESocial_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RespInformacoesESocial_epr, Parameters.RespInformacoesESocial_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EncarregadoLgpd_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EncarregadoLgpd_epr, Parameters.EncarregadoLgpd_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RespRegistroRecebiveis_epr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RespRegistroRecebiveis_epr, Parameters.RespRegistroRecebiveis_epr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference through which every tear-off property reaches the owning entity's
			''' Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Only the first read goes through TearOff and thus registers with the query; later reads
		''' return the cached object, so reading Where.Empresa_epr twice produces one condition, not
		''' two.
		''' </summary>
		Public ReadOnly Property Empresa_epr() As WhereParameter 
			Get
				If _Empresa_epr_W Is Nothing Then
					_Empresa_epr_W = TearOff.Empresa_epr
				End If
				Return _Empresa_epr_W
			End Get
		End Property

		Public ReadOnly Property CodPes_epr() As WhereParameter 
			Get
				If _CodPes_epr_W Is Nothing Then
					_CodPes_epr_W = TearOff.CodPes_epr
				End If
				Return _CodPes_epr_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_epr() As WhereParameter 
			Get
				If _CodCargo_epr_W Is Nothing Then
					_CodCargo_epr_W = TearOff.CodCargo_epr
				End If
				Return _CodCargo_epr_W
			End Get
		End Property

		Public ReadOnly Property ImprimeAssinatura_epr() As WhereParameter 
			Get
				If _ImprimeAssinatura_epr_W Is Nothing Then
					_ImprimeAssinatura_epr_W = TearOff.ImprimeAssinatura_epr
				End If
				Return _ImprimeAssinatura_epr_W
			End Get
		End Property

		Public ReadOnly Property RespPrincipal_epr() As WhereParameter 
			Get
				If _RespPrincipal_epr_W Is Nothing Then
					_RespPrincipal_epr_W = TearOff.RespPrincipal_epr
				End If
				Return _RespPrincipal_epr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_epr() As WhereParameter 
			Get
				If _UsrCad_epr_W Is Nothing Then
					_UsrCad_epr_W = TearOff.UsrCad_epr
				End If
				Return _UsrCad_epr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_epr() As WhereParameter 
			Get
				If _DataCad_epr_W Is Nothing Then
					_DataCad_epr_W = TearOff.DataCad_epr
				End If
				Return _DataCad_epr_W
			End Get
		End Property

		Public ReadOnly Property CodQualifAssinante_epr() As WhereParameter 
			Get
				If _CodQualifAssinante_epr_W Is Nothing Then
					_CodQualifAssinante_epr_W = TearOff.CodQualifAssinante_epr
				End If
				Return _CodQualifAssinante_epr_W
			End Get
		End Property

		Public ReadOnly Property ContadorResponsavel_epr() As WhereParameter 
			Get
				If _ContadorResponsavel_epr_W Is Nothing Then
					_ContadorResponsavel_epr_W = TearOff.ContadorResponsavel_epr
				End If
				Return _ContadorResponsavel_epr_W
			End Get
		End Property

		Public ReadOnly Property SignatarioSped_epr() As WhereParameter 
			Get
				If _SignatarioSped_epr_W Is Nothing Then
					_SignatarioSped_epr_W = TearOff.SignatarioSped_epr
				End If
				Return _SignatarioSped_epr_W
			End Get
		End Property

		Public ReadOnly Property RespContatoESocial_epr() As WhereParameter 
			Get
				If _RespContatoESocial_epr_W Is Nothing Then
					_RespContatoESocial_epr_W = TearOff.RespContatoESocial_epr
				End If
				Return _RespContatoESocial_epr_W
			End Get
		End Property

		Public ReadOnly Property RespInformacoesESocial_epr() As WhereParameter 
			Get
				If _RespInformacoesESocial_epr_W Is Nothing Then
					_RespInformacoesESocial_epr_W = TearOff.RespInformacoesESocial_epr
				End If
				Return _RespInformacoesESocial_epr_W
			End Get
		End Property

		Public ReadOnly Property EncarregadoLgpd_epr() As WhereParameter 
			Get
				If _EncarregadoLgpd_epr_W Is Nothing Then
					_EncarregadoLgpd_epr_W = TearOff.EncarregadoLgpd_epr
				End If
				Return _EncarregadoLgpd_epr_W
			End Get
		End Property

		Public ReadOnly Property RespRegistroRecebiveis_epr() As WhereParameter 
			Get
				If _RespRegistroRecebiveis_epr_W Is Nothing Then
					_RespRegistroRecebiveis_epr_W = TearOff.RespRegistroRecebiveis_epr
				End If
				Return _RespRegistroRecebiveis_epr_W
			End Get
		End Property

		''' <summary>
		''' Both steps are needed: clearing only the cached fields would let the next read register
		''' a second parameter while the old one stayed in the Query, and flushing only the Query
		''' would leave cached objects that are no longer registered and would never be re-added.
		''' TearOff is kept because it holds no per-query state.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_epr_W = Nothing
			_CodPes_epr_W = Nothing
			_CodCargo_epr_W = Nothing
			_ImprimeAssinatura_epr_W = Nothing
			_RespPrincipal_epr_W = Nothing
			_UsrCad_epr_W = Nothing
			_DataCad_epr_W = Nothing
			_CodQualifAssinante_epr_W = Nothing
			_ContadorResponsavel_epr_W = Nothing
			_SignatarioSped_epr_W = Nothing
			_RespContatoESocial_epr_W = Nothing
			_RespInformacoesESocial_epr_W = Nothing
			_EncarregadoLgpd_epr_W = Nothing
			_RespRegistroRecebiveis_epr_W = Nothing
				' Flushes every where parameter the Query holds, including ones added directly
				' through TearOff that have no cached field here.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Per-column cache filled on first read by the properties above and cleared only by
		''' WhereClauseReset.
		''' </summary>
		Private _Empresa_epr_W As WhereParameter = Nothing
		Private _CodPes_epr_W As WhereParameter = Nothing
		Private _CodCargo_epr_W As WhereParameter = Nothing
		Private _ImprimeAssinatura_epr_W As WhereParameter = Nothing
		Private _RespPrincipal_epr_W As WhereParameter = Nothing
		Private _UsrCad_epr_W As WhereParameter = Nothing
		Private _DataCad_epr_W As WhereParameter = Nothing
		Private _CodQualifAssinante_epr_W As WhereParameter = Nothing
		Private _ContadorResponsavel_epr_W As WhereParameter = Nothing
		Private _SignatarioSped_epr_W As WhereParameter = Nothing
		Private _RespContatoESocial_epr_W As WhereParameter = Nothing
		Private _RespInformacoesESocial_epr_W As WhereParameter = Nothing
		Private _EncarregadoLgpd_epr_W As WhereParameter = Nothing
		Private _RespRegistroRecebiveis_epr_W As WhereParameter = Nothing

		''' <summary>
		''' Typed as BusinessEntity; only its Query and QuerySource are used, and it is set once by
		''' the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

	End Class	


	''' <summary>
	''' Created on first read and then kept for the life of the entity, so cached conditions persist
	''' between reads until WhereClauseReset runs.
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
	''' Mirrors WhereClause for aggregate parameters: the cached column properties register once
	''' through TearOff, TearOff registers on every read, and AggregateClauseReset clears both the
	''' cache and the Query's aggregate list.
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
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_epr() As AggregateParameter
				Get
					' Unlike the where tear-off, the parameter carries no operand and
					' AddAggregateParameter takes no table name; as with where, reading the
					' property is what registers it.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_epr, Parameters.Empresa_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_epr, Parameters.CodPes_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_epr, Parameters.CodCargo_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ImprimeAssinatura_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ImprimeAssinatura_epr, Parameters.ImprimeAssinatura_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RespPrincipal_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RespPrincipal_epr, Parameters.RespPrincipal_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_epr, Parameters.UsrCad_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_epr, Parameters.DataCad_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodQualifAssinante_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodQualifAssinante_epr, Parameters.CodQualifAssinante_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContadorResponsavel_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContadorResponsavel_epr, Parameters.ContadorResponsavel_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SignatarioSped_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SignatarioSped_epr, Parameters.SignatarioSped_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RespContatoESocial_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RespContatoESocial_epr, Parameters.RespContatoESocial_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RespInformacoesESocial_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RespInformacoesESocial_epr, Parameters.RespInformacoesESocial_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EncarregadoLgpd_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EncarregadoLgpd_epr, Parameters.EncarregadoLgpd_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RespRegistroRecebiveis_epr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RespRegistroRecebiveis_epr, Parameters.RespRegistroRecebiveis_epr)
					Me._clause._entity.Query().AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' First read registers through TearOff; later reads return the same object without adding
		''' another aggregate to the query.
		''' </summary>
		Public ReadOnly Property Empresa_epr() As AggregateParameter 
			Get
				If _Empresa_epr_W Is Nothing Then
					_Empresa_epr_W = TearOff.Empresa_epr
				End If
				Return _Empresa_epr_W
			End Get
		End Property

		Public ReadOnly Property CodPes_epr() As AggregateParameter 
			Get
				If _CodPes_epr_W Is Nothing Then
					_CodPes_epr_W = TearOff.CodPes_epr
				End If
				Return _CodPes_epr_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_epr() As AggregateParameter 
			Get
				If _CodCargo_epr_W Is Nothing Then
					_CodCargo_epr_W = TearOff.CodCargo_epr
				End If
				Return _CodCargo_epr_W
			End Get
		End Property

		Public ReadOnly Property ImprimeAssinatura_epr() As AggregateParameter 
			Get
				If _ImprimeAssinatura_epr_W Is Nothing Then
					_ImprimeAssinatura_epr_W = TearOff.ImprimeAssinatura_epr
				End If
				Return _ImprimeAssinatura_epr_W
			End Get
		End Property

		Public ReadOnly Property RespPrincipal_epr() As AggregateParameter 
			Get
				If _RespPrincipal_epr_W Is Nothing Then
					_RespPrincipal_epr_W = TearOff.RespPrincipal_epr
				End If
				Return _RespPrincipal_epr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_epr() As AggregateParameter 
			Get
				If _UsrCad_epr_W Is Nothing Then
					_UsrCad_epr_W = TearOff.UsrCad_epr
				End If
				Return _UsrCad_epr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_epr() As AggregateParameter 
			Get
				If _DataCad_epr_W Is Nothing Then
					_DataCad_epr_W = TearOff.DataCad_epr
				End If
				Return _DataCad_epr_W
			End Get
		End Property

		Public ReadOnly Property CodQualifAssinante_epr() As AggregateParameter 
			Get
				If _CodQualifAssinante_epr_W Is Nothing Then
					_CodQualifAssinante_epr_W = TearOff.CodQualifAssinante_epr
				End If
				Return _CodQualifAssinante_epr_W
			End Get
		End Property

		Public ReadOnly Property ContadorResponsavel_epr() As AggregateParameter 
			Get
				If _ContadorResponsavel_epr_W Is Nothing Then
					_ContadorResponsavel_epr_W = TearOff.ContadorResponsavel_epr
				End If
				Return _ContadorResponsavel_epr_W
			End Get
		End Property

		Public ReadOnly Property SignatarioSped_epr() As AggregateParameter 
			Get
				If _SignatarioSped_epr_W Is Nothing Then
					_SignatarioSped_epr_W = TearOff.SignatarioSped_epr
				End If
				Return _SignatarioSped_epr_W
			End Get
		End Property

		Public ReadOnly Property RespContatoESocial_epr() As AggregateParameter 
			Get
				If _RespContatoESocial_epr_W Is Nothing Then
					_RespContatoESocial_epr_W = TearOff.RespContatoESocial_epr
				End If
				Return _RespContatoESocial_epr_W
			End Get
		End Property

		Public ReadOnly Property RespInformacoesESocial_epr() As AggregateParameter 
			Get
				If _RespInformacoesESocial_epr_W Is Nothing Then
					_RespInformacoesESocial_epr_W = TearOff.RespInformacoesESocial_epr
				End If
				Return _RespInformacoesESocial_epr_W
			End Get
		End Property

		Public ReadOnly Property EncarregadoLgpd_epr() As AggregateParameter 
			Get
				If _EncarregadoLgpd_epr_W Is Nothing Then
					_EncarregadoLgpd_epr_W = TearOff.EncarregadoLgpd_epr
				End If
				Return _EncarregadoLgpd_epr_W
			End Get
		End Property

		Public ReadOnly Property RespRegistroRecebiveis_epr() As AggregateParameter 
			Get
				If _RespRegistroRecebiveis_epr_W Is Nothing Then
					_RespRegistroRecebiveis_epr_W = TearOff.RespRegistroRecebiveis_epr
				End If
				Return _RespRegistroRecebiveis_epr_W
			End Get
		End Property

		''' <summary>
		''' Clears the cache and the Query's aggregate list for the same reason as WhereClauseReset;
		''' resetting aggregates leaves where conditions untouched and vice versa.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_epr_W = Nothing
		_CodPes_epr_W = Nothing
		_CodCargo_epr_W = Nothing
		_ImprimeAssinatura_epr_W = Nothing
		_RespPrincipal_epr_W = Nothing
		_UsrCad_epr_W = Nothing
		_DataCad_epr_W = Nothing
		_CodQualifAssinante_epr_W = Nothing
		_ContadorResponsavel_epr_W = Nothing
		_SignatarioSped_epr_W = Nothing
		_RespContatoESocial_epr_W = Nothing
		_RespInformacoesESocial_epr_W = Nothing
		_EncarregadoLgpd_epr_W = Nothing
		_RespRegistroRecebiveis_epr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Empresa_epr_W As AggregateParameter = Nothing
		Private _CodPes_epr_W As AggregateParameter = Nothing
		Private _CodCargo_epr_W As AggregateParameter = Nothing
		Private _ImprimeAssinatura_epr_W As AggregateParameter = Nothing
		Private _RespPrincipal_epr_W As AggregateParameter = Nothing
		Private _UsrCad_epr_W As AggregateParameter = Nothing
		Private _DataCad_epr_W As AggregateParameter = Nothing
		Private _CodQualifAssinante_epr_W As AggregateParameter = Nothing
		Private _ContadorResponsavel_epr_W As AggregateParameter = Nothing
		Private _SignatarioSped_epr_W As AggregateParameter = Nothing
		Private _RespContatoESocial_epr_W As AggregateParameter = Nothing
		Private _RespInformacoesESocial_epr_W As AggregateParameter = Nothing
		Private _EncarregadoLgpd_epr_W As AggregateParameter = Nothing
		Private _RespRegistroRecebiveis_epr_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

	End Class	


	''' <summary>
	''' Lazily created and kept, as with Where, so cached aggregate parameters survive between reads
	''' until AggregateClauseReset.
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

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As Command = New Command()
		Dim strParameterNames as StringBuilder = new StringBuilder()
		Dim strAtParameterNames as StringBuilder = new StringBuilder()
		cmd.CommandType = _
		CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim param as Parameter 
		' After the loop both builders end in a comma, e.g. "[Empresa_epr],[CodPes_epr]," and
		' "?,?,"; ToString(0, Length - 1) below drops it. CreateParameters appends 14 parameters,
		' so neither builder is empty when trimmed.
		For Each Param In cmd.Parameters
			strParameterNames.Append("[")
			strParameterNames.Append(Param.Name.Replace("@", ""))
			strParameterNames.Append("],")
			strAtParameterNames.Append("?,")
		Next

		' Result: INSERT INTO [EmpResponsavel] ([Empresa_epr],...,[RespRegistroRecebiveis_epr])
		' VALUES (?,...,?) with 14 columns and 14 marks; no parameter values are set in this
		' method.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,strParameterNames.ToString(0,strParameterNames.Length - 1),strAtParameterNames.ToString(0,strAtParameterNames.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same 14 parameters as the insert; the statement text comes from the base
	''' GetSQLUpdate, which receives the parameter collection built here.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As Command = New Command()
		cmd.CommandType = _
			CommandTypeEnum.adCmdText

		CreateParameters( cmd ) 

		cmd.CommandText = GetSQLUpdate(cmd.Parameters) 

		Return cmd

	End Function

	''' <summary>
	''' Only the two key parameters are appended, Empresa_epr then CodPes_epr, the same order
	''' LoadByPrimaryKey adds them; the declaration text from CriaDeclaracaoParametros comes first
	''' and the DELETE with the key condition is appended after it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strUpdate as StringBuilder = new StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = _
		CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_epr)
		cmd.Parameters.Append(Parameters.CodPes_epr)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(
cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & Me.GetWherePrimaryKey 

		Return cmd

	End Function

	''' <summary>
	''' The order of these appends is the column and placeholder order of the INSERT; adding a
	''' column means adding its parameter here, a constant in ColumnNames, a typed property and a
	''' MyFields slot.
	''' </summary>
	Private Sub CreateParameters( ByVal cmd As Command )

		cmd.Parameters.Append(Parameters.Empresa_epr)
		cmd.Parameters.Append(Parameters.CodPes_epr)
		cmd.Parameters.Append(Parameters.CodCargo_epr)
		cmd.Parameters.Append(Parameters.ImprimeAssinatura_epr)
		cmd.Parameters.Append(Parameters.RespPrincipal_epr)
		cmd.Parameters.Append(Parameters.UsrCad_epr)
		cmd.Parameters.Append(Parameters.DataCad_epr)
		cmd.Parameters.Append(Parameters.CodQualifAssinante_epr)
		cmd.Parameters.Append(Parameters.ContadorResponsavel_epr)
		cmd.Parameters.Append(Parameters.SignatarioSped_epr)
		cmd.Parameters.Append(Parameters.RespContatoESocial_epr)
		cmd.Parameters.Append(Parameters.RespInformacoesESocial_epr)
		cmd.Parameters.Append(Parameters.EncarregadoLgpd_epr)
		cmd.Parameters.Append(Parameters.RespRegistroRecebiveis_epr)

	End Sub

	''' <summary>
	''' Lists CodPes_epr before Empresa_epr, the reverse of the order in which LoadByPrimaryKey and
	''' GetDeleteCommand append the key parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String() 
        Return New String() {ColumnNames.CodPes_epr, ColumnNames.Empresa_epr}
	End Function

    ''' <summary>
    ''' Moves the cursor instead of returning a row. An Index of 0 or below goes to the first row.
    ''' An Index of 3 rewinds and moves three times, landing on the fourth row. An Index of RowCount
    ''' or more moves RowCount - 1 times, leaving the cursor on the last row. Each call starts with
    ''' Rewind, so the cost grows with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0 every Index ends at Rewind with no moves: an Index of 0 or more takes
        ' this branch and the loop bound of -2 is below 0, while a negative Index takes the Index
        ' <= 0 branch.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next 'i
        Else
            If (Index <= 0) Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next 'i
            End If
        End If

    End Sub


	''' <summary>
	''' The proxy is registered with Query.SetJoins only when first created; later reads return the
	''' same object, so joins added through it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Single check point run by AddNew, Insert and Alter before they touch any row; it runs only
    ''' ValidaDadosNotNull, and the bare Throw passes its exception on with the original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEmpResponsavelInfo As EmpResponsavelInfo)
        Try
            ValidaDadosNotNull(objEmpResponsavelInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodPes_epr As Integer, ByVal Empresa_epr As Int16)
    End Sub

    'Caso exista alguma coluna do banco declarada como Not Null, implementar essa função com as devidas verificações
    Private Sub ValidaDadosNotNull(ByVal objEmpResponsavelInfo As EmpResponsavelInfo)

        ' Names of missing fields are collected with a trailing comma, e.g. UsrCad_epr and
        ' CodQualifAssinante_epr both Nothing give "UsrCad_epr,CodQualifAssinante_epr,"; all three
        ' checks run before the single throw, so the caller learns every missing field at once.
        Dim sErroValidacao As String
        sErroValidacao = ""
        Try

            'verifica se campos not null foram preenchidos
            If objEmpResponsavelInfo.UsrCad_epr Is Nothing Then
                ' Only Nothing counts as missing; an empty string passes this check.
                sErroValidacao = sErroValidacao & "UsrCad_epr,"
            End If


            'verifica se campos not null foram preenchidos
            If objEmpResponsavelInfo.DataCad_epr = CDate("#12:00:00 AM#") Then
                ' Only a value equal to the date CDate yields from the literal is reported; every
                ' other date passes.
                sErroValidacao = sErroValidacao & "DataCad_epr,"
            End If


            'verifica se campos not null foram preenchidos
            If objEmpResponsavelInfo.CodQualifAssinante_epr Is Nothing Then
                sErroValidacao = sErroValidacao & "CodQualifAssinante_epr,"
            End If


            'Exibindo mensagem de erro de validação
            If sErroValidacao <> "" Then Throw New ExceptionValoresInvalidos("", sErroValidacao)
        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as insert-or-overwrite on the loaded rows: after validation, when rows are loaded
    ''' FindByPrimaryKey searches for the Info's key; a match is overwritten in place, otherwise a
    ''' new row is added. With three rows loaded and a match on the second, no row is added and the
    ''' second row takes the Info's values.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEmpResponsavelInfo As EmpResponsavelInfo)
        Try
            ValidaDados(objEmpResponsavelInfo)

            ' When nothing is loaded there is nothing to search, so the new row is added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objEmpResponsavelInfo)
                ' EOF after the search means no loaded row carries the same key, so only then is a
                ' row added.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' For a matched row these two assignments rewrite the same key values; for a new row
            ' they set the key.
            Me.Empresa_epr = objEmpResponsavelInfo.Empresa_epr

            Me.CodPes_epr = objEmpResponsavelInfo.CodPes_epr
            ' CodCargo_epr is the only column whose NULL is carried over explicitly; the remaining
            ' columns are copied through their typed properties without a null check.
            If objEmpResponsavelInfo.IsColumnNull(objEmpResponsavelInfo.ColumnNames.CodCargo_epr) Then
                Me.SetColumnNull(objEmpResponsavelInfo.ColumnNames.CodCargo_epr)
            Else
                Me.CodCargo_epr = objEmpResponsavelInfo.CodCargo_epr
            End If

			Me.ImprimeAssinatura_epr = objEmpResponsavelInfo.ImprimeAssinatura_epr

			Me.RespPrincipal_epr = objEmpResponsavelInfo.RespPrincipal_epr

			' UsrCad_epr, DataCad_epr and CodQualifAssinante_epr reach this point only after
			' ValidaDadosNotNull found them filled.
			Me.UsrCad_epr = objEmpResponsavelInfo.UsrCad_epr

			Me.DataCad_epr = objEmpResponsavelInfo.DataCad_epr

			Me.CodQualifAssinante_epr = objEmpResponsavelInfo.CodQualifAssinante_epr

			Me.ContadorResponsavel_epr = objEmpResponsavelInfo.ContadorResponsavel_epr

			Me.SignatarioSped_epr = objEmpResponsavelInfo.SignatarioSped_epr

			Me.RespContatoESocial_epr = objEmpResponsavelInfo.RespContatoESocial_epr

			Me.RespInformacoesESocial_epr = objEmpResponsavelInfo.RespInformacoesESocial_epr

			Me.EncarregadoLgpd_epr = objEmpResponsavelInfo.EncarregadoLgpd_epr

			Me.RespRegistroRecebiveis_epr = objEmpResponsavelInfo.RespRegistroRecebiveis_epr
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the whole Info to the base Insert; unlike AddNew it does not search
    ''' the loaded rows here.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objEmpResponsavelInfo As EmpResponsavelInfo)
        Try
            ValidaDados(objEmpResponsavelInfo)

            MyBase.Insert(objEmpResponsavelInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base Alter receives the Info.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objEmpResponsavelInfo As EmpResponsavelInfo)
        Try
            ValidaDados(objEmpResponsavelInfo)

            MyBase.Alter(objEmpResponsavelInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info carrying only the two key values and delegates to the Info overload, so both
    ''' overloads reach the same base Delete and the same removal from the loaded rows.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodPes_epr As Integer, ByVal Empresa_epr As Int16)
        Try
            ValidaDELETE(CodPes_epr, Empresa_epr)

            Dim objEmpResponsavelInfo As New EmpResponsavelInfo()
            objEmpResponsavelInfo.Empresa_epr = Empresa_epr 
            objEmpResponsavelInfo.CodPes_epr = CodPes_epr 
            Delete(objEmpResponsavelInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Two effects: the base Delete receives the Info, then, if rows are loaded, the row with the
    ''' same key is deleted from DefaultView and that change is accepted for the current row.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objEmpResponsavelInfo As EmpResponsavelInfo)

        Dim myEmpResponsavel As New EmpResponsavel()

        Try
            ValidaDELETE(objEmpResponsavelInfo.CodPes_epr, objEmpResponsavelInfo.Empresa_epr)

            'apagando todas os registros diferentes com esta chave primária.
            MyBase.Delete(objEmpResponsavelInfo)

            If MyBase.RowCount <> 0 Then
                ' Saving comes before the search because FindByPrimaryKey moves the cursor;
                ' RestaurarPosicaoFiltro afterwards puts back what was saved, whether or not a row
                ' was found.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh Info with only Empresa_epr and CodPes_epr is used for the search, so
                ' nothing but the key takes part.
                Dim objEmpResponsavelInfoPrimaryKeys As New EmpResponsavelInfo()
                objEmpResponsavelInfoPrimaryKeys.Empresa_epr = objEmpResponsavelInfo.Empresa_epr 
                objEmpResponsavelInfoPrimaryKeys.CodPes_epr = objEmpResponsavelInfo.CodPes_epr 
                MyBase.FindByPrimaryKey(objEmpResponsavelInfoPrimaryKeys)

                ' Not EOF means the search landed on the matching row; only that current row is
                ' deleted and accepted.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As EmpResponsavelInfo

        Dim objInfo As EmpResponsavelInfo
        objInfo = New EmpResponsavelInfo
        ' When there is no current row, EOF or BOF is true. In that case the returned info keeps
        ' its default values instead of reading fields.
        If (Not (Me.DefaultView.EOF Or Me.DefaultView.BOF)) Then
            objInfo.Empresa_epr = Me.Empresa_epr
            objInfo.CodPes_epr = Me.CodPes_epr
            ' A NULL CodCargo_epr is skipped, leaving the Info's own default; the other columns
            ' are read without a null check.
            If Not Me.IsColumnNull(ColumnNames.CodCargo_epr) Then
                objInfo.CodCargo_epr = Me.CodCargo_epr
            End If
            objInfo.ImprimeAssinatura_epr = Me.ImprimeAssinatura_epr
            objInfo.RespPrincipal_epr = Me.RespPrincipal_epr
            objInfo.UsrCad_epr = Me.UsrCad_epr
            objInfo.DataCad_epr = Me.DataCad_epr
            objInfo.CodQualifAssinante_epr = Me.CodQualifAssinante_epr
            objInfo.ContadorResponsavel_epr = Me.ContadorResponsavel_epr
            objInfo.SignatarioSped_epr = Me.SignatarioSped_epr
            objInfo.RespContatoESocial_epr = Me.RespContatoESocial_epr
            objInfo.RespInformacoesESocial_epr = Me.RespInformacoesESocial_epr
            objInfo.EncarregadoLgpd_epr = Me.EncarregadoLgpd_epr
            objInfo.RespRegistroRecebiveis_epr = Me.RespRegistroRecebiveis_epr
        End If
        Return objInfo
    End Function
	
	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read instead of returning a stored
	''' object. Names are "@" plus the column name, which GetInsertCommand and AddJoinCondition rely
	''' on when they strip "@" to get the column. A size is given only for the VarChar columns (5, 8
	''' and 3); the other types pass 0.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property Empresa_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_epr", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodPes_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_epr", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodCargo_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_epr", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property ImprimeAssinatura_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ImprimeAssinatura_epr", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property RespPrincipal_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RespPrincipal_epr", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property UsrCad_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_epr", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataCad_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_epr", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodQualifAssinante_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodQualifAssinante_epr", System.Data.SqlDbType.VarChar, 3)
			End Get
		End Property
	
		Public Shared ReadOnly Property ContadorResponsavel_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContadorResponsavel_epr", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property SignatarioSped_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SignatarioSped_epr", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property RespContatoESocial_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RespContatoESocial_epr", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property RespInformacoesESocial_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RespInformacoesESocial_epr", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property EncarregadoLgpd_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EncarregadoLgpd_epr", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property RespRegistroRecebiveis_epr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RespRegistroRecebiveis_epr", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	
	End Class

	#Region "EmpResponsavelColumnNames"
    ''' <summary>
    ''' Esta Class é usada como propriedade da class EmpResponsavel 
    ''' Para que seja possível utilizar o IntelliSense do Visual Studio.
    ''' </summary> 
	<ComClass()> _
	Public Class EmpResponsavelColumnNames

		''' <summary>
		''' These strings must stay equal to the constants in ColumnNames, since both name the same
		''' columns for their different callers.
		''' </summary>
		Public ReadOnly Property Empresa_epr() As String
			Get
				Return "Empresa_epr"
			End Get
		End Property

		Public ReadOnly Property CodPes_epr() As String
			Get
				Return "CodPes_epr"
			End Get
		End Property

		Public ReadOnly Property CodCargo_epr() As String
			Get
				Return "CodCargo_epr"
			End Get
		End Property

		Public ReadOnly Property ImprimeAssinatura_epr() As String
			Get
				Return "ImprimeAssinatura_epr"
			End Get
		End Property

		Public ReadOnly Property RespPrincipal_epr() As String
			Get
				Return "RespPrincipal_epr"
			End Get
		End Property

		Public ReadOnly Property UsrCad_epr() As String
			Get
				Return "UsrCad_epr"
			End Get
		End Property

		Public ReadOnly Property DataCad_epr() As String
			Get
				Return "DataCad_epr"
			End Get
		End Property

		Public ReadOnly Property CodQualifAssinante_epr() As String
			Get
				Return "CodQualifAssinante_epr"
			End Get
		End Property

		Public ReadOnly Property ContadorResponsavel_epr() As String
			Get
				Return "ContadorResponsavel_epr"
			End Get
		End Property

		Public ReadOnly Property SignatarioSped_epr() As String
			Get
				Return "SignatarioSped_epr"
			End Get
		End Property

		Public ReadOnly Property RespContatoESocial_epr() As String
			Get
				Return "RespContatoESocial_epr"
			End Get
		End Property

		Public ReadOnly Property RespInformacoesESocial_epr() As String
			Get
				Return "RespInformacoesESocial_epr"
			End Get
		End Property

		Public ReadOnly Property EncarregadoLgpd_epr() As String
			Get
				Return "EncarregadoLgpd_epr"
			End Get
		End Property

		Public ReadOnly Property RespRegistroRecebiveis_epr() As String
			Get
				Return "RespRegistroRecebiveis_epr"
			End Get
		End Property

	End Class
	#End Region


	#Region "ColumnNames"
    ''' <summary>
    ''' Use esta inner class para referências os nomes das colunas. 
    ''' Esta maneira não é suportada por componentes COM, neste 
    ''' caso use a inner class EmpResponsavelColumnNames. 
    ''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
	
        ''' <summary>
        ''' Each constant is the database column name and, with "@" in front, the name of the
        ''' matching entry in Parameters; the join tear-offs also use it as the dictionary key for
        ''' their conditions.
        ''' </summary>
        Public Const Empresa_epr As String = "Empresa_epr"
        Public Const CodPes_epr As String = "CodPes_epr"
        Public Const CodCargo_epr As String = "CodCargo_epr"
        Public Const ImprimeAssinatura_epr As String = "ImprimeAssinatura_epr"
        Public Const RespPrincipal_epr As String = "RespPrincipal_epr"
        Public Const UsrCad_epr As String = "UsrCad_epr"
        Public Const DataCad_epr As String = "DataCad_epr"
        Public Const CodQualifAssinante_epr As String = "CodQualifAssinante_epr"
        Public Const ContadorResponsavel_epr As String = "ContadorResponsavel_epr"
        Public Const SignatarioSped_epr As String = "SignatarioSped_epr"
        Public Const RespContatoESocial_epr As String = "RespContatoESocial_epr"
        Public Const RespInformacoesESocial_epr As String = "RespInformacoesESocial_epr"
        Public Const EncarregadoLgpd_epr As String = "EncarregadoLgpd_epr"
        Public Const RespRegistroRecebiveis_epr As String = "RespRegistroRecebiveis_epr"

	End Class
	#End Region	

	#Region "MyFields"
	''' <summary>
	''' One settable UAUADODB.Field slot per column with no logic of its own; each slot is handed to
	''' GetField alongside its column name.
	''' </summary>
	Private Class MyFields

		Private _Empresa_epr As UAUADODB.Field
		Private _CodPes_epr As UAUADODB.Field
		Private _CodCargo_epr As UAUADODB.Field
		Private _ImprimeAssinatura_epr As UAUADODB.Field
		Private _RespPrincipal_epr As UAUADODB.Field
		Private _UsrCad_epr As UAUADODB.Field
		Private _DataCad_epr As UAUADODB.Field
		Private _CodQualifAssinante_epr As UAUADODB.Field
		Private _ContadorResponsavel_epr As UAUADODB.Field
		Private _SignatarioSped_epr As UAUADODB.Field
		Private _RespContatoESocial_epr As UAUADODB.Field
		Private _RespInformacoesESocial_epr As UAUADODB.Field
		Private _EncarregadoLgpd_epr As UAUADODB.Field
		Private _RespRegistroRecebiveis_epr As UAUADODB.Field

		Public Property Empresa_epr() As UAUADODB.Field
			Get
				Return _Empresa_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_epr = Value
			End Set
		End Property

		Public Property CodPes_epr() As UAUADODB.Field
			Get
				Return _CodPes_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodPes_epr = Value
			End Set
		End Property

		Public Property CodCargo_epr() As UAUADODB.Field
			Get
				Return _CodCargo_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodCargo_epr = Value
			End Set
		End Property

		Public Property ImprimeAssinatura_epr() As UAUADODB.Field
			Get
				Return _ImprimeAssinatura_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ImprimeAssinatura_epr = Value
			End Set
		End Property

		Public Property RespPrincipal_epr() As UAUADODB.Field
			Get
				Return _RespPrincipal_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RespPrincipal_epr = Value
			End Set
		End Property

		Public Property UsrCad_epr() As UAUADODB.Field
			Get
				Return _UsrCad_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_epr = Value
			End Set
		End Property

		Public Property DataCad_epr() As UAUADODB.Field
			Get
				Return _DataCad_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_epr = Value
			End Set
		End Property

		Public Property CodQualifAssinante_epr() As UAUADODB.Field
			Get
				Return _CodQualifAssinante_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodQualifAssinante_epr = Value
			End Set
		End Property

		Public Property ContadorResponsavel_epr() As UAUADODB.Field
			Get
				Return _ContadorResponsavel_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ContadorResponsavel_epr = Value
			End Set
		End Property

		Public Property SignatarioSped_epr() As UAUADODB.Field
			Get
				Return _SignatarioSped_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_SignatarioSped_epr = Value
			End Set
		End Property

		Public Property RespContatoESocial_epr() As UAUADODB.Field
			Get
				Return _RespContatoESocial_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RespContatoESocial_epr = Value
			End Set
		End Property

		Public Property RespInformacoesESocial_epr() As UAUADODB.Field
			Get
				Return _RespInformacoesESocial_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RespInformacoesESocial_epr = Value
			End Set
		End Property

		Public Property EncarregadoLgpd_epr() As UAUADODB.Field
			Get
				Return _EncarregadoLgpd_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EncarregadoLgpd_epr = Value
			End Set
		End Property

		Public Property RespRegistroRecebiveis_epr() As UAUADODB.Field
			Get
				Return _RespRegistroRecebiveis_epr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RespRegistroRecebiveis_epr = Value
			End Set
		End Property

	End Class
	#End Region

	#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy; result columns and join conditions are stored
    ''' on that JoinParameter, while this object only caches the condition objects it has handed
    ''' out.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause; its column properties look the condition up by column name
        ''' before creating one, so repeated reads return the same JoinCondition even through a new
        ''' JoinClause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result; ClearResultColumn below empties that
        ''' list on the same JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Both the dictionary and the cached fields are cleared, since clearing only the
        ''' dictionary would let the cached properties keep returning conditions that are no longer
        ''' in it. Protected, so only a derived JoinClause can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_epr_J = Nothing
            _CodPes_epr_J = Nothing
            _CodCargo_epr_J = Nothing
            _ImprimeAssinatura_epr_J = Nothing
            _RespPrincipal_epr_J = Nothing
            _UsrCad_epr_J = Nothing
            _DataCad_epr_J = Nothing
            _CodQualifAssinante_epr_J = Nothing
            _ContadorResponsavel_epr_J = Nothing
            _SignatarioSped_epr_J = Nothing
            _RespContatoESocial_epr_J = Nothing
            _RespInformacoesESocial_epr_J = Nothing
            _EncarregadoLgpd_epr_J = Nothing
            _RespRegistroRecebiveis_epr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause _
                , ByVal ColumnParameter As Parameter _
                , Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim str As String
            If (FromJoinClause Is Nothing) Then
                ' With no FromJoinClause the key equals the ColumnNames constant used by the
                ' tear-off properties, so for this table's parameters both paths return the same
                ' condition.
                str = ColumnParameter.Name.Replace("@", "")
            Else
                str = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            Dim result As JoinCondition
            If (_joinparameter.JoinConditions.ContainsKey(str)) Then
                result = _joinparameter.JoinConditions(str)
            Else
                ' Unlike the tear-off properties, the last constructor argument here is Nothing
                ' rather than "EmpResponsavel".
                result = New JoinCondition(str, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(result)
            End If
            Return result
        End Function

        ''' <summary>
        ''' Cached per JoinClause; a new JoinClause from JoinsProxy starts with empty fields but
        ''' still reaches the existing condition through the tear-off's lookup.
        ''' </summary>
        Public ReadOnly Property Empresa_epr() As JoinCondition
            Get
                If _Empresa_epr_J Is Nothing Then
                    _Empresa_epr_J = TearOff.Empresa_epr
                End If
                Return _Empresa_epr_J
            End Get
        End Property

        Public ReadOnly Property CodPes_epr() As JoinCondition
            Get
                If _CodPes_epr_J Is Nothing Then
                    _CodPes_epr_J = TearOff.CodPes_epr
                End If
                Return _CodPes_epr_J
            End Get
        End Property

        Public ReadOnly Property CodCargo_epr() As JoinCondition
            Get
                If _CodCargo_epr_J Is Nothing Then
                    _CodCargo_epr_J = TearOff.CodCargo_epr
                End If
                Return _CodCargo_epr_J
            End Get
        End Property

        Public ReadOnly Property ImprimeAssinatura_epr() As JoinCondition
            Get
                If _ImprimeAssinatura_epr_J Is Nothing Then
                    _ImprimeAssinatura_epr_J = TearOff.ImprimeAssinatura_epr
                End If
                Return _ImprimeAssinatura_epr_J
            End Get
        End Property

        Public ReadOnly Property RespPrincipal_epr() As JoinCondition
            Get
                If _RespPrincipal_epr_J Is Nothing Then
                    _RespPrincipal_epr_J = TearOff.RespPrincipal_epr
                End If
                Return _RespPrincipal_epr_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_epr() As JoinCondition
            Get
                If _UsrCad_epr_J Is Nothing Then
                    _UsrCad_epr_J = TearOff.UsrCad_epr
                End If
                Return _UsrCad_epr_J
            End Get
        End Property

        Public ReadOnly Property DataCad_epr() As JoinCondition
            Get
                If _DataCad_epr_J Is Nothing Then
                    _DataCad_epr_J = TearOff.DataCad_epr
                End If
                Return _DataCad_epr_J
            End Get
        End Property

        Public ReadOnly Property CodQualifAssinante_epr() As JoinCondition
            Get
                If _CodQualifAssinante_epr_J Is Nothing Then
                    _CodQualifAssinante_epr_J = TearOff.CodQualifAssinante_epr
                End If
                Return _CodQualifAssinante_epr_J
            End Get
        End Property

        Public ReadOnly Property ContadorResponsavel_epr() As JoinCondition
            Get
                If _ContadorResponsavel_epr_J Is Nothing Then
                    _ContadorResponsavel_epr_J = TearOff.ContadorResponsavel_epr
                End If
                Return _ContadorResponsavel_epr_J
            End Get
        End Property

        Public ReadOnly Property SignatarioSped_epr() As JoinCondition
            Get
                If _SignatarioSped_epr_J Is Nothing Then
                    _SignatarioSped_epr_J = TearOff.SignatarioSped_epr
                End If
                Return _SignatarioSped_epr_J
            End Get
        End Property

        Public ReadOnly Property RespContatoESocial_epr() As JoinCondition
            Get
                If _RespContatoESocial_epr_J Is Nothing Then
                    _RespContatoESocial_epr_J = TearOff.RespContatoESocial_epr
                End If
                Return _RespContatoESocial_epr_J
            End Get
        End Property

        Public ReadOnly Property RespInformacoesESocial_epr() As JoinCondition
            Get
                If _RespInformacoesESocial_epr_J Is Nothing Then
                    _RespInformacoesESocial_epr_J = TearOff.RespInformacoesESocial_epr
                End If
                Return _RespInformacoesESocial_epr_J
            End Get
        End Property

        Public ReadOnly Property EncarregadoLgpd_epr() As JoinCondition
            Get
                If _EncarregadoLgpd_epr_J Is Nothing Then
                    _EncarregadoLgpd_epr_J = TearOff.EncarregadoLgpd_epr
                End If
                Return _EncarregadoLgpd_epr_J
            End Get
        End Property

        Public ReadOnly Property RespRegistroRecebiveis_epr() As JoinCondition
            Get
                If _RespRegistroRecebiveis_epr_J Is Nothing Then
                    _RespRegistroRecebiveis_epr_J = TearOff.RespRegistroRecebiveis_epr
                End If
                Return _RespRegistroRecebiveis_epr_J
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                _clause = clause
            End Sub

            ''' <summary>
            ''' Looks up by column name and creates, with table name "EmpResponsavel", only when
            ''' missing, so this path never puts two conditions for one column in the dictionary.
            ''' </summary>
            Public ReadOnly Property Empresa_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_epr) Then
                        result = _clause.JoinConditions(ColumnNames.Empresa_epr)
                    Else
                        result = New JoinCondition(ColumnNames.Empresa_epr, Parameters.Empresa_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property CodPes_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_epr) Then
                        result = _clause.JoinConditions(ColumnNames.CodPes_epr)
                    Else
                        result = New JoinCondition(ColumnNames.CodPes_epr, Parameters.CodPes_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property CodCargo_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_epr) Then
                        result = _clause.JoinConditions(ColumnNames.CodCargo_epr)
                    Else
                        result = New JoinCondition(ColumnNames.CodCargo_epr, Parameters.CodCargo_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property ImprimeAssinatura_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ImprimeAssinatura_epr) Then
                        result = _clause.JoinConditions(ColumnNames.ImprimeAssinatura_epr)
                    Else
                        result = New JoinCondition(ColumnNames.ImprimeAssinatura_epr, Parameters.ImprimeAssinatura_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property RespPrincipal_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.RespPrincipal_epr) Then
                        result = _clause.JoinConditions(ColumnNames.RespPrincipal_epr)
                    Else
                        result = New JoinCondition(ColumnNames.RespPrincipal_epr, Parameters.RespPrincipal_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property UsrCad_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_epr) Then
                        result = _clause.JoinConditions(ColumnNames.UsrCad_epr)
                    Else
                        result = New JoinCondition(ColumnNames.UsrCad_epr, Parameters.UsrCad_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property DataCad_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_epr) Then
                        result = _clause.JoinConditions(ColumnNames.DataCad_epr)
                    Else
                        result = New JoinCondition(ColumnNames.DataCad_epr, Parameters.DataCad_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property CodQualifAssinante_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodQualifAssinante_epr) Then
                        result = _clause.JoinConditions(ColumnNames.CodQualifAssinante_epr)
                    Else
                        result = New JoinCondition(ColumnNames.CodQualifAssinante_epr, Parameters.CodQualifAssinante_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property ContadorResponsavel_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ContadorResponsavel_epr) Then
                        result = _clause.JoinConditions(ColumnNames.ContadorResponsavel_epr)
                    Else
                        result = New JoinCondition(ColumnNames.ContadorResponsavel_epr, Parameters.ContadorResponsavel_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property SignatarioSped_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.SignatarioSped_epr) Then
                        result = _clause.JoinConditions(ColumnNames.SignatarioSped_epr)
                    Else
                        result = New JoinCondition(ColumnNames.SignatarioSped_epr, Parameters.SignatarioSped_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property RespContatoESocial_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.RespContatoESocial_epr) Then
                        result = _clause.JoinConditions(ColumnNames.RespContatoESocial_epr)
                    Else
                        result = New JoinCondition(ColumnNames.RespContatoESocial_epr, Parameters.RespContatoESocial_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property RespInformacoesESocial_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.RespInformacoesESocial_epr) Then
                        result = _clause.JoinConditions(ColumnNames.RespInformacoesESocial_epr)
                    Else
                        result = New JoinCondition(ColumnNames.RespInformacoesESocial_epr, Parameters.RespInformacoesESocial_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property EncarregadoLgpd_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EncarregadoLgpd_epr) Then
                        result = _clause.JoinConditions(ColumnNames.EncarregadoLgpd_epr)
                    Else
                        result = New JoinCondition(ColumnNames.EncarregadoLgpd_epr, Parameters.EncarregadoLgpd_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Public ReadOnly Property RespRegistroRecebiveis_epr() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.RespRegistroRecebiveis_epr) Then
                        result = _clause.JoinConditions(ColumnNames.RespRegistroRecebiveis_epr)
                    Else
                        result = New JoinCondition(ColumnNames.RespRegistroRecebiveis_epr, Parameters.RespRegistroRecebiveis_epr, "", WhereParameter.Operand.Equal, False, Nothing, "EmpResponsavel")
                        _clause.AddJoinCondition(result)
                    End If
                    Return result
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Filled on first read of the matching property and cleared by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_epr_J As JoinCondition = Nothing
        Private _CodPes_epr_J As JoinCondition = Nothing
        Private _CodCargo_epr_J As JoinCondition = Nothing
        Private _ImprimeAssinatura_epr_J As JoinCondition = Nothing
        Private _RespPrincipal_epr_J As JoinCondition = Nothing
        Private _UsrCad_epr_J As JoinCondition = Nothing
        Private _DataCad_epr_J As JoinCondition = Nothing
        Private _CodQualifAssinante_epr_J As JoinCondition = Nothing
        Private _ContadorResponsavel_epr_J As JoinCondition = Nothing
        Private _SignatarioSped_epr_J As JoinCondition = Nothing
        Private _RespContatoESocial_epr_J As JoinCondition = Nothing
        Private _RespInformacoesESocial_epr_J As JoinCondition = Nothing
        Private _EncarregadoLgpd_epr_J As JoinCondition = Nothing
        Private _RespRegistroRecebiveis_epr_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class
	#End Region	

	#Region "JoinsProxy"
    ''' <summary>
    ''' Adds a typed indexer over ListJoinsParameter; this is the object the Joins property hands to
    ''' Query.SetJoins.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must check before use; for a known
        ''' alias it wraps the stored JoinParameter in a new JoinClause on every read.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
	#End Region	
	
End Class
