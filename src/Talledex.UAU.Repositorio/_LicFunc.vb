' Maps table LicFunc to an entity whose typed and text properties read and write the current row
' of a loaded set, and which loads rows in full or by key, adds, inserts, alters and deletes them.
' Where, Aggregate and Joins hand out clause objects that register parameters on the base Query,
' and each clause caches one object per column until it is reset. AddNew, Insert and Alter all
' pass through ValidaDados first, and Delete removes the stored row before the loaded copy.
' INSERT, UPDATE and DELETE commands are built from the CreateParameters list and the
' GetPrimaryKeyFields keys.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Data
Imports System.Text

''' <summary>
''' Base entity for table LicFunc, keyed by NumCapRH_LF, NumMot_LF and Num_LF. It is MustInherit, so
''' instances come from a derived type such as the LicFunc used in Delete.
''' </summary>
Public MustInherit Class _LicFunc
	Inherits SqlClientEntity

		''' <summary>
		''' Create a new instance of <c>_LicFunc</c> class.
		''' </summary>
	Public Sub New() 
		' QuerySource is the table name used by every generated statement in this class.
		' LoadByPrimaryKey, INSERT and DELETE wrap it in brackets; LoadAll uses it as it stands.
		Me.QuerySource = "LicFunc"
	End Sub

#Region "Default Functions"

	''' <summary>
	''' One Field slot per column for this entity instance, handed to GetField by every typed
	''' property.
	''' </summary>
	Private fields As New MyFields

	''' <summary>
	''' Adiciona um novo registro.
	''' </summary>
	Public Overrides Sub AddNew()
		' Adds a blank row through the base. The overload that takes a LicFuncInfo also validates
		' and copies the values.
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Carrega todos os registros.
	''' </summary>
	''' <returns>True se obteve sucesso.</returns>
	Public Function LoadAll() As Boolean

		' The list is left as Nothing because the unfiltered SELECT below has no parameter to
		' bind. A filter added here would also need a ListDictionary like the one LoadByPrimaryKey
		' builds, together with a declaration prefix.
		Dim parameters As ListDictionary = Nothing
		
		' No filter and no parameters, so every row of the table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

	End Function

	''' <summary>
	''' Carrega um registro através da chave primária.
	''' </summary>
	''' <returns>True se obteve sucesso.</returns>
	Public Overridable Function LoadByPrimaryKey( _
			ByVal NumCapRH_LF As Integer, _
			ByVal NumMot_LF As Integer, _
			ByVal Num_LF As Short) As Boolean

		' The key values travel as parameters and are not spliced into the SQL text.
		Dim listParameters As ListDictionary = New ListDictionary()
		
		Dim wherePrimaryKey As String = ""
		' Each key value is stored under a new Parameter object from the Parameters class, so the
		' prefix built below gets the name, SqlDbType and size defined there. For example, the
		' second entry is @Num_LF as SmallInt. Each read of a Parameters property creates a fresh
		' object, so the three keys are always distinct entries.
		listParameters.Add(Parameters.NumCapRH_LF, NumCapRH_LF)
		' Num_LF arrives as a Short, which matches the SmallInt parameter it is keyed under. A
		' value outside -32768 to 32767 cannot reach this line, because the argument type already
		' rules it out.
		listParameters.Add(Parameters.Num_LF, Num_LF)
		' NumMot_LF is added last here although it is second in GetPrimaryKeyFields. A
		' ListDictionary keeps insertion order, so any code that walks this list sees the order
		' NumCapRH_LF, Num_LF, NumMot_LF.
		listParameters.Add(Parameters.NumMot_LF, NumMot_LF)
		' CriaDeclaracaoParametros builds a text prefix from the list. The SELECT is appended
		' after it, so the declarations come before the query in one batch.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

		' wherePrimaryKey is not yet filled here, so this line ends at WHERE and the key predicate
		' is appended further down.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		' The predicate comes from GetWherePrimaryKey, which works from the key fields listed in
		' GetPrimaryKeyFields.
		wherePrimaryKey = Me.GetWherePrimaryKey()

		' After this append the text holds the declaration prefix, then the SELECT head ending in
		' "WHERE ", then the key predicate, in that order. The empty string appended earlier adds
		' nothing, so the predicate follows WHERE directly.
		sql += wherePrimaryKey

		' Returns what LoadFromSql reports; the doc comment above gives True on success.
		Return MyBase.LoadFromSql(sql, listParameters)

	End Function

	''' <summary>
	''' COM clients cannot read the ColumnNames constants, because that class is ComVisible(False)
	''' and constants are not exposed through COM. This instance offers the same names as
	''' properties.
	''' </summary>
	Public Function ColumnNamesCOM() as LicFuncColumnNames

		' Created on first call and reused afterwards, so every call returns the same instance.
		If _licfunccolumnnames Is Nothing Then
			' The object is created lazily, so no LicFuncColumnNames instance exists until a COM
			' client first asks for one. It has no state of its own, so sharing it between callers
			' changes nothing they see.
			_licfunccolumnnames = New LicFuncColumnNames()
		End If

		Return _licfunccolumnnames

	End Function
	''' <summary>
	''' Holds the single LicFuncColumnNames handed out by ColumnNamesCOM. It is Nothing until the
	''' first call, and nothing shown here sets it back to Nothing afterwards.
	''' </summary>
	Private _licfunccolumnnames as LicFuncColumnNames
#End Region	

#Region "Object Property"		
	''' <summary>
	''' Typed accessor on the current row. GetField receives the MyFields slot together with the
	''' column name.
	''' </summary>
	Public Overridable Property NumCapRH_LF As Integer
		Get
			' The value is read from whichever row the cursor is on. Moving with Item, Rewind or
			' MoveNext changes the row this getter reads, so callers position the cursor first, as
			' GetInfoData expects.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_LF, "NumCapRH_LF"))
		End Get
		Set(ByVal Value As Integer)
			' The column name passed beside the slot must equal ColumnNames.NumCapRH_LF exactly.
			' IsColumnNull, SetColumnNull and the s_ property use the same text for this column,
			' so a mismatch would split one column into two lookups.
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_LF, "NumCapRH_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' Short matches the SmallInt parameter; this is one of the three key columns.
	''' </summary>
	Public Overridable Property Num_LF As Short
		Get
			' Short covers -32768 to 32767. Num_LF is one of the three key columns, so a key value
			' outside that range cannot be held through this property, the SmallInt parameter, or
			' the Short argument of LoadByPrimaryKey and Delete.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Num_LF, "Num_LF"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Num_LF, "Num_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' DataIni_LF is the only column ValidaDadosNotNull checks. When a value comes from an info
	''' object through AddNew, Insert or Alter, an unassigned date is refused before anything is
	''' written. A direct assignment to this property skips that check.
	''' </summary>
	Public Overridable Property DataIni_LF As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataIni_LF, "DataIni_LF"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataIni_LF, "DataIni_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' This is an optional column. AddNew copies its null state from the info object, and
	''' GetInfoData skips it when it is null. A null DataRet_LF therefore stays null on the row
	''' instead of turning into a DateTime default.
	''' </summary>
	Public Overridable Property DataRet_LF As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataRet_LF, "DataRet_LF"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataRet_LF, "DataRet_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches TinyInt, so values above 255 cannot be represented.
	''' </summary>
	Public Overridable Property TipoAcidente_LF As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoAcidente_LF, "TipoAcidente_LF"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoAcidente_LF, "TipoAcidente_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' The column is backed by a VarChar parameter of size 255 in the Parameters class. It is a
	''' reference type, so unlike the DateTime and numeric properties it has no value-type default
	''' to stand in for null.
	''' </summary>
	Public Overridable Property Observacao_LF As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Observacao_LF, "Observacao_LF"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Observacao_LF, "Observacao_LF"), Value)
		End Set
	End Property

	Public Overridable Property NumCat_LF As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCat_LF, "NumCat_LF"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCat_LF, "NumCat_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' Unlike QtdeDiasEmpresa_LF, this Integer column has its null state carried over by AddNew and
	''' checked by GetInfoData. The two day counts are therefore handled differently when they are
	''' null.
	''' </summary>
	Public Overridable Property QtdeDiasAfast_LF As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.QtdeDiasAfast_LF, "QtdeDiasAfast_LF"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.QtdeDiasAfast_LF, "QtdeDiasAfast_LF"), Value)
		End Set
	End Property

	Public Overridable Property CodCID_LF As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodCID_LF, "CodCID_LF"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodCID_LF, "CodCID_LF"), Value)
		End Set
	End Property

	Public Overridable Property CRM_LF As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CRM_LF, "CRM_LF"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CRM_LF, "CRM_LF"), Value)
		End Set
	End Property

	Public Overridable Property UFCRM_LF As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UFCRM_LF, "UFCRM_LF"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UFCRM_LF, "UFCRM_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' This is a Byte column like TipoAcidente_LF, InfOnusRemun_LF and OrigemAlteracao_LF, and each
	''' is backed by a TinyInt parameter with range 0 to 255. The s_ text property converts through
	''' SetByteAsString for these columns.
	''' </summary>
	Public Overridable Property TipoCesSind_LF As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoCesSind_LF, "TipoCesSind_LF"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoCesSind_LF, "TipoCesSind_LF"), Value)
		End Set
	End Property

	Public Overridable Property CnpjCesSind_LF As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CnpjCesSind_LF, "CnpjCesSind_LF"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CnpjCesSind_LF, "CnpjCesSind_LF"), Value)
		End Set
	End Property

	Public Overridable Property InfOnusRemun_LF As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.InfOnusRemun_LF, "InfOnusRemun_LF"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.InfOnusRemun_LF, "InfOnusRemun_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean matches the Bit parameter.
	''' </summary>
	Public Overridable Property IndEfRetroativo_LF As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.IndEfRetroativo_LF, "IndEfRetroativo_LF"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.IndEfRetroativo_LF, "IndEfRetroativo_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime is a value type, so this getter cannot return Nothing for a null column. A null can
	''' be seen only through IsColumnNull, or through s_InicioEstab_LF, which yields an empty string
	''' for it.
	''' </summary>
	Public Overridable Property InicioEstab_LF As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.InicioEstab_LF, "InicioEstab_LF"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.InicioEstab_LF, "InicioEstab_LF"), Value)
		End Set
	End Property

	Public Overridable Property TerminoEstab_LF As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.TerminoEstab_LF, "TerminoEstab_LF"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.TerminoEstab_LF, "TerminoEstab_LF"), Value)
		End Set
	End Property

	Public Overridable Property DataAltMot_LF As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAltMot_LF, "DataAltMot_LF"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAltMot_LF, "DataAltMot_LF"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_LF As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_LF, "DataAlt_LF"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_LF, "DataAlt_LF"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_LF As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_LF, "UsrAlt_LF"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_LF, "UsrAlt_LF"), Value)
		End Set
	End Property

	Public Overridable Property DataAnoAqFer_LF As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAnoAqFer_LF, "DataAnoAqFer_LF"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAnoAqFer_LF, "DataAnoAqFer_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' Short column backed by a SmallInt parameter, like Num_LF and NumAnt_LF. Text written through
	''' s_NumFer_LF is converted with SetShortAsString, so it must hold a value within the Short
	''' range.
	''' </summary>
	Public Overridable Property NumFer_LF As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumFer_LF, "NumFer_LF"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumFer_LF, "NumFer_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' Integer key column, second in GetPrimaryKeyFields order.
	''' </summary>
	Public Overridable Property NumMot_LF As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMot_LF, "NumMot_LF"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumMot_LF, "NumMot_LF"), Value)
		End Set
	End Property

	Public Overridable Property OrigemAlteracao_LF As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.OrigemAlteracao_LF, "OrigemAlteracao_LF"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.OrigemAlteracao_LF, "OrigemAlteracao_LF"), Value)
		End Set
	End Property

	Public Overridable Property NumProcesso_LF As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProcesso_LF, "NumProcesso_LF"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProcesso_LF, "NumProcesso_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' Together with NumAnt_LF and NumMotAnt_LF, this column has the same types as the three key
	''' columns: Integer, Short and Integer. Unlike the keys, all three are optional in AddNew and
	''' GetInfoData.
	''' </summary>
	Public Overridable Property NumCapRhAnt_LF As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRhAnt_LF, "NumCapRhAnt_LF"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRhAnt_LF, "NumCapRhAnt_LF"), Value)
		End Set
	End Property

	Public Overridable Property NumAnt_LF As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumAnt_LF, "NumAnt_LF"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumAnt_LF, "NumAnt_LF"), Value)
		End Set
	End Property

	Public Overridable Property NumMotAnt_LF As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMotAnt_LF, "NumMotAnt_LF"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumMotAnt_LF, "NumMotAnt_LF"), Value)
		End Set
	End Property

	''' <summary>
	''' This column is copied without a null check by both AddNew and GetInfoData, the same
	''' treatment the key columns and DataIni_LF get. It is the only non-key Integer column handled
	''' that way.
	''' </summary>
	Public Overridable Property QtdeDiasEmpresa_LF As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.QtdeDiasEmpresa_LF, "QtdeDiasEmpresa_LF"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.QtdeDiasEmpresa_LF, "QtdeDiasEmpresa_LF"), Value)
		End Set
	End Property

	Public Overridable Property ProrrogaLicMaternidade_Lf As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ProrrogaLicMaternidade_Lf, "ProrrogaLicMaternidade_Lf"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.ProrrogaLicMaternidade_Lf, "ProrrogaLicMaternidade_Lf"), Value)
		End Set
	End Property

#End Region

#Region "String Property" 

	''' <summary>
	''' Text view of the column. NULL reads as an empty string and an empty string writes NULL, so
	''' through these properties an empty value and NULL are the same thing.
	''' </summary>
	Public Overridable Property s_NumCapRH_LF As String
		Get
			' The null test runs before GetField, so a null column is reported as an empty string
			' and is never passed to GetIntegerAsString. A reader therefore cannot tell a null
			' from a missing value through this text property.
			If Me.IsColumnNull("NumCapRH_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_LF, "NumCapRH_LF"))
		End Get
		Set(Value As String)
			' Only the exact empty string clears the column; any other text, even " ", goes to
			' SetIntegerAsString for conversion.
			If String.Empty = value Then
				Me.SetColumnNull("NumCapRH_LF")
			Else
				' Assigns through the typed property, so the converted value is stored exactly as
				' a direct typed assignment would store it.
				Me.NumCapRH_LF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text written here is converted by SetShortAsString and then assigned through Num_LF. A value
	''' such as "40000" lies outside the Short range that the key column can hold.
	''' </summary>
	Public Overridable Property s_Num_LF As String
		Get
			If Me.IsColumnNull("Num_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Num_LF, "Num_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Num_LF")
			Else
				Me.Num_LF = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' An empty string written here sets DataIni_LF to null on the row. This path never passes
	''' through ValidaDadosNotNull, which checks info objects only, so a null start date can be set
	''' this way.
	''' </summary>
	Public Overridable Property s_DataIni_LF As String
		Get
			If Me.IsColumnNull("DataIni_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataIni_LF, "DataIni_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataIni_LF")
			Else
				Me.DataIni_LF = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataRet_LF As String
		Get
			If Me.IsColumnNull("DataRet_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataRet_LF, "DataRet_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataRet_LF")
			Else
				Me.DataRet_LF = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The getter returns empty text for null. Any other stored value, 0 included, is formatted by
	''' GetByteAsString, so a zero and a null read differently through this property.
	''' </summary>
	Public Overridable Property s_TipoAcidente_LF As String
		Get
			If Me.IsColumnNull("TipoAcidente_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoAcidente_LF, "TipoAcidente_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoAcidente_LF")
			Else
				Me.TipoAcidente_LF = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Observacao_LF As String
		Get
			If Me.IsColumnNull("Observacao_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Observacao_LF, "Observacao_LF"))
		End Get
		Set(Value As String)
			' For text columns this means an empty Observacao_LF written through this property
			' becomes NULL, never an empty string.
			If String.Empty = value Then
				Me.SetColumnNull("Observacao_LF")
			Else
				Me.Observacao_LF = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCat_LF As String
		Get
			If Me.IsColumnNull("NumCat_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCat_LF, "NumCat_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumCat_LF")
			Else
				Me.NumCat_LF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeDiasAfast_LF As String
		Get
			If Me.IsColumnNull("QtdeDiasAfast_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.QtdeDiasAfast_LF, "QtdeDiasAfast_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QtdeDiasAfast_LF")
			Else
				Me.QtdeDiasAfast_LF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCID_LF As String
		Get
			If Me.IsColumnNull("CodCID_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCID_LF, "CodCID_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodCID_LF")
			Else
				Me.CodCID_LF = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CRM_LF As String
		Get
			If Me.IsColumnNull("CRM_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CRM_LF, "CRM_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CRM_LF")
			Else
				Me.CRM_LF = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UFCRM_LF As String
		Get
			If Me.IsColumnNull("UFCRM_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UFCRM_LF, "UFCRM_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UFCRM_LF")
			Else
				Me.UFCRM_LF = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoCesSind_LF As String
		Get
			If Me.IsColumnNull("TipoCesSind_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoCesSind_LF, "TipoCesSind_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoCesSind_LF")
			Else
				Me.TipoCesSind_LF = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CnpjCesSind_LF As String
		Get
			If Me.IsColumnNull("CnpjCesSind_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CnpjCesSind_LF, "CnpjCesSind_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CnpjCesSind_LF")
			Else
				Me.CnpjCesSind_LF = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_InfOnusRemun_LF As String
		Get
			If Me.IsColumnNull("InfOnusRemun_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.InfOnusRemun_LF, "InfOnusRemun_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("InfOnusRemun_LF")
			Else
				Me.InfOnusRemun_LF = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For a Boolean column this property shows three states: empty text for null, and whatever
	''' GetBooleanAsString returns for True and for False.
	''' </summary>
	Public Overridable Property s_IndEfRetroativo_LF As String
		Get
			If Me.IsColumnNull("IndEfRetroativo_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.IndEfRetroativo_LF, "IndEfRetroativo_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("IndEfRetroativo_LF")
			Else
				' The text is converted to Boolean by SetBooleanAsString before reaching the Bit
				' column.
				Me.IndEfRetroativo_LF = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_InicioEstab_LF As String
		Get
			If Me.IsColumnNull("InicioEstab_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.InicioEstab_LF, "InicioEstab_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("InicioEstab_LF")
			Else
				Me.InicioEstab_LF = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TerminoEstab_LF As String
		Get
			If Me.IsColumnNull("TerminoEstab_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.TerminoEstab_LF, "TerminoEstab_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TerminoEstab_LF")
			Else
				Me.TerminoEstab_LF = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAltMot_LF As String
		Get
			If Me.IsColumnNull("DataAltMot_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAltMot_LF, "DataAltMot_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataAltMot_LF")
			Else
				Me.DataAltMot_LF = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_LF As String
		Get
			If Me.IsColumnNull("DataAlt_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_LF, "DataAlt_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataAlt_LF")
			Else
				Me.DataAlt_LF = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_LF As String
		Get
			If Me.IsColumnNull("UsrAlt_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_LF, "UsrAlt_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrAlt_LF")
			Else
				Me.UsrAlt_LF = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAnoAqFer_LF As String
		Get
			If Me.IsColumnNull("DataAnoAqFer_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAnoAqFer_LF, "DataAnoAqFer_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataAnoAqFer_LF")
			Else
				Me.DataAnoAqFer_LF = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumFer_LF As String
		Get
			If Me.IsColumnNull("NumFer_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumFer_LF, "NumFer_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumFer_LF")
			Else
				Me.NumFer_LF = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' An empty string sets the key column NumMot_LF to null on the row. GetInfoData reads this
	''' column without a null check, and GetPrimaryKeyFields still lists it as a key.
	''' </summary>
	Public Overridable Property s_NumMot_LF As String
		Get
			If Me.IsColumnNull("NumMot_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMot_LF, "NumMot_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumMot_LF")
			Else
				Me.NumMot_LF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_OrigemAlteracao_LF As String
		Get
			If Me.IsColumnNull("OrigemAlteracao_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.OrigemAlteracao_LF, "OrigemAlteracao_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("OrigemAlteracao_LF")
			Else
				Me.OrigemAlteracao_LF = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProcesso_LF As String
		Get
			If Me.IsColumnNull("NumProcesso_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProcesso_LF, "NumProcesso_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumProcesso_LF")
			Else
				Me.NumProcesso_LF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRhAnt_LF As String
		Get
			If Me.IsColumnNull("NumCapRhAnt_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRhAnt_LF, "NumCapRhAnt_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumCapRhAnt_LF")
			Else
				Me.NumCapRhAnt_LF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumAnt_LF As String
		Get
			If Me.IsColumnNull("NumAnt_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumAnt_LF, "NumAnt_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumAnt_LF")
			Else
				Me.NumAnt_LF = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMotAnt_LF As String
		Get
			If Me.IsColumnNull("NumMotAnt_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMotAnt_LF, "NumMotAnt_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumMotAnt_LF")
			Else
				Me.NumMotAnt_LF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' An empty string sets QtdeDiasEmpresa_LF to null on the row. Both AddNew and GetInfoData
	''' treat this column as always present and copy it with no null check.
	''' </summary>
	Public Overridable Property s_QtdeDiasEmpresa_LF As String
		Get
			If Me.IsColumnNull("QtdeDiasEmpresa_LF") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.QtdeDiasEmpresa_LF, "QtdeDiasEmpresa_LF"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QtdeDiasEmpresa_LF")
			Else
				Me.QtdeDiasEmpresa_LF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Clearing goes through SetColumnNull and setting goes through the typed Boolean property, so
	''' a non-empty text must be something SetBooleanAsString can turn into a Boolean.
	''' </summary>
	Public Overridable Property s_ProrrogaLicMaternidade_Lf As String
		Get
			If Me.IsColumnNull("ProrrogaLicMaternidade_Lf") Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ProrrogaLicMaternidade_Lf, "ProrrogaLicMaternidade_Lf"))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ProrrogaLicMaternidade_Lf")
			Else
				Me.ProrrogaLicMaternidade_Lf = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' Fluent filter builder for this entity's dynamic query. Reading a column property adds an
	''' equality condition on that column to the query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is held as BusinessEntity, so the clause reaches only Query and QuerySource
        ''' on it. Every condition built by this clause or its tear-off lands on that one entity's
        ''' Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off object is created once per clause, but its properties are not cached.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is created on first use and then reused, so all the cached
				' properties below go through one TearOffWhereParameter. That object adds a fresh
				' condition on every read.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Nothing until TearOff is first read. There is no reset for it, and WhereClauseReset
		''' leaves it in place because it holds no conditions of its own.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Each property here builds and registers a new WhereParameter on every read.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning WhereClause so that each property can reach the clause's private
			''' _entity, which is allowed from this nested class, along with the entity's Query and
			''' QuerySource.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Reading this twice adds two conditions on NumCapRH_LF. Use it to filter one column
			''' more than once, e.g. a lower and an upper bound.
			''' </summary>
			Public ReadOnly Property NumCapRH_LF() As WhereParameter
				Get
					' Every condition starts with the Equal operand and is bound to the matching
					' parameter from Parameters.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_LF, Parameters.NumCapRH_LF, WhereParameter.Operand.Equal)
					' The condition is registered under this entity's QuerySource, so it applies
					' to LicFunc and not to a joined table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned object is the same one just passed to AddWhereParemeter, so the
					' caller can go on to set its value or operand on it.
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_LF, Parameters.Num_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIni_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIni_LF, Parameters.DataIni_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRet_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRet_LF, Parameters.DataRet_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAcidente_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAcidente_LF, Parameters.TipoAcidente_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Observacao_LF() As WhereParameter
				Get
					' String column: the condition is bound to a freshly made VarChar parameter
					' from the Parameters class, and its operand starts as Equal like every other
					' condition in this tear-off.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_LF, Parameters.Observacao_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCat_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCat_LF, Parameters.NumCat_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasAfast_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeDiasAfast_LF, Parameters.QtdeDiasAfast_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCID_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCID_LF, Parameters.CodCID_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CRM_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CRM_LF, Parameters.CRM_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UFCRM_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UFCRM_LF, Parameters.UFCRM_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCesSind_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCesSind_LF, Parameters.TipoCesSind_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CnpjCesSind_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CnpjCesSind_LF, Parameters.CnpjCesSind_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InfOnusRemun_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InfOnusRemun_LF, Parameters.InfOnusRemun_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndEfRetroativo_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IndEfRetroativo_LF, Parameters.IndEfRetroativo_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InicioEstab_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InicioEstab_LF, Parameters.InicioEstab_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TerminoEstab_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TerminoEstab_LF, Parameters.TerminoEstab_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAltMot_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAltMot_LF, Parameters.DataAltMot_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_LF, Parameters.DataAlt_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_LF, Parameters.UsrAlt_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFer_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAqFer_LF, Parameters.DataAnoAqFer_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFer_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumFer_LF, Parameters.NumFer_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMot_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMot_LF, Parameters.NumMot_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemAlteracao_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.OrigemAlteracao_LF, Parameters.OrigemAlteracao_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcesso_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcesso_LF, Parameters.NumProcesso_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRhAnt_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRhAnt_LF, Parameters.NumCapRhAnt_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAnt_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAnt_LF, Parameters.NumAnt_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMotAnt_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMotAnt_LF, Parameters.NumMotAnt_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasEmpresa_LF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeDiasEmpresa_LF, Parameters.QtdeDiasEmpresa_LF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProrrogaLicMaternidade_Lf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProrrogaLicMaternidade_Lf, Parameters.ProrrogaLicMaternidade_Lf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor and never changed. Every property reaches the entity
			''' through this reference.
			''' </summary>
			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' Cached: the first read registers one condition through TearOff and later reads return
		''' that same object. Repeated reads of this property never add a second condition.
		''' </summary>
		Public ReadOnly Property NumCapRH_LF() As WhereParameter 
			Get
				' Only Nothing triggers a tear-off read. Once filled, the field keeps returning
				' the first registered condition until WhereClauseReset clears it, so the query
				' holds one cached condition per column.
				If _NumCapRH_LF_W Is Nothing Then
					_NumCapRH_LF_W = TearOff.NumCapRH_LF
				End If
				Return _NumCapRH_LF_W
			End Get
		End Property

		Public ReadOnly Property Num_LF() As WhereParameter 
			Get
				If _Num_LF_W Is Nothing Then
					' Mixing the two paths on one column adds up. For example, reading Num_LF
					' twice here and TearOff.Num_LF once leaves two Num_LF conditions in the
					' query: one cached and one from the tear-off.
					_Num_LF_W = TearOff.Num_LF
				End If
				Return _Num_LF_W
			End Get
		End Property

		Public ReadOnly Property DataIni_LF() As WhereParameter 
			Get
				If _DataIni_LF_W Is Nothing Then
					_DataIni_LF_W = TearOff.DataIni_LF
				End If
				Return _DataIni_LF_W
			End Get
		End Property

		Public ReadOnly Property DataRet_LF() As WhereParameter 
			Get
				If _DataRet_LF_W Is Nothing Then
					_DataRet_LF_W = TearOff.DataRet_LF
				End If
				Return _DataRet_LF_W
			End Get
		End Property

		Public ReadOnly Property TipoAcidente_LF() As WhereParameter 
			Get
				If _TipoAcidente_LF_W Is Nothing Then
					_TipoAcidente_LF_W = TearOff.TipoAcidente_LF
				End If
				Return _TipoAcidente_LF_W
			End Get
		End Property

		Public ReadOnly Property Observacao_LF() As WhereParameter 
			Get
				If _Observacao_LF_W Is Nothing Then
					_Observacao_LF_W = TearOff.Observacao_LF
				End If
				Return _Observacao_LF_W
			End Get
		End Property

		Public ReadOnly Property NumCat_LF() As WhereParameter 
			Get
				If _NumCat_LF_W Is Nothing Then
					_NumCat_LF_W = TearOff.NumCat_LF
				End If
				Return _NumCat_LF_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasAfast_LF() As WhereParameter 
			Get
				If _QtdeDiasAfast_LF_W Is Nothing Then
					_QtdeDiasAfast_LF_W = TearOff.QtdeDiasAfast_LF
				End If
				Return _QtdeDiasAfast_LF_W
			End Get
		End Property

		Public ReadOnly Property CodCID_LF() As WhereParameter 
			Get
				If _CodCID_LF_W Is Nothing Then
					_CodCID_LF_W = TearOff.CodCID_LF
				End If
				Return _CodCID_LF_W
			End Get
		End Property

		Public ReadOnly Property CRM_LF() As WhereParameter 
			Get
				If _CRM_LF_W Is Nothing Then
					_CRM_LF_W = TearOff.CRM_LF
				End If
				Return _CRM_LF_W
			End Get
		End Property

		Public ReadOnly Property UFCRM_LF() As WhereParameter 
			Get
				If _UFCRM_LF_W Is Nothing Then
					_UFCRM_LF_W = TearOff.UFCRM_LF
				End If
				Return _UFCRM_LF_W
			End Get
		End Property

		Public ReadOnly Property TipoCesSind_LF() As WhereParameter 
			Get
				If _TipoCesSind_LF_W Is Nothing Then
					_TipoCesSind_LF_W = TearOff.TipoCesSind_LF
				End If
				Return _TipoCesSind_LF_W
			End Get
		End Property

		Public ReadOnly Property CnpjCesSind_LF() As WhereParameter 
			Get
				If _CnpjCesSind_LF_W Is Nothing Then
					_CnpjCesSind_LF_W = TearOff.CnpjCesSind_LF
				End If
				Return _CnpjCesSind_LF_W
			End Get
		End Property

		Public ReadOnly Property InfOnusRemun_LF() As WhereParameter 
			Get
				If _InfOnusRemun_LF_W Is Nothing Then
					_InfOnusRemun_LF_W = TearOff.InfOnusRemun_LF
				End If
				Return _InfOnusRemun_LF_W
			End Get
		End Property

		Public ReadOnly Property IndEfRetroativo_LF() As WhereParameter 
			Get
				If _IndEfRetroativo_LF_W Is Nothing Then
					_IndEfRetroativo_LF_W = TearOff.IndEfRetroativo_LF
				End If
				Return _IndEfRetroativo_LF_W
			End Get
		End Property

		Public ReadOnly Property InicioEstab_LF() As WhereParameter 
			Get
				If _InicioEstab_LF_W Is Nothing Then
					_InicioEstab_LF_W = TearOff.InicioEstab_LF
				End If
				Return _InicioEstab_LF_W
			End Get
		End Property

		Public ReadOnly Property TerminoEstab_LF() As WhereParameter 
			Get
				If _TerminoEstab_LF_W Is Nothing Then
					_TerminoEstab_LF_W = TearOff.TerminoEstab_LF
				End If
				Return _TerminoEstab_LF_W
			End Get
		End Property

		Public ReadOnly Property DataAltMot_LF() As WhereParameter 
			Get
				If _DataAltMot_LF_W Is Nothing Then
					_DataAltMot_LF_W = TearOff.DataAltMot_LF
				End If
				Return _DataAltMot_LF_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_LF() As WhereParameter 
			Get
				If _DataAlt_LF_W Is Nothing Then
					_DataAlt_LF_W = TearOff.DataAlt_LF
				End If
				Return _DataAlt_LF_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LF() As WhereParameter 
			Get
				If _UsrAlt_LF_W Is Nothing Then
					_UsrAlt_LF_W = TearOff.UsrAlt_LF
				End If
				Return _UsrAlt_LF_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFer_LF() As WhereParameter 
			Get
				If _DataAnoAqFer_LF_W Is Nothing Then
					_DataAnoAqFer_LF_W = TearOff.DataAnoAqFer_LF
				End If
				Return _DataAnoAqFer_LF_W
			End Get
		End Property

		Public ReadOnly Property NumFer_LF() As WhereParameter 
			Get
				If _NumFer_LF_W Is Nothing Then
					_NumFer_LF_W = TearOff.NumFer_LF
				End If
				Return _NumFer_LF_W
			End Get
		End Property

		Public ReadOnly Property NumMot_LF() As WhereParameter 
			Get
				If _NumMot_LF_W Is Nothing Then
					_NumMot_LF_W = TearOff.NumMot_LF
				End If
				Return _NumMot_LF_W
			End Get
		End Property

		Public ReadOnly Property OrigemAlteracao_LF() As WhereParameter 
			Get
				If _OrigemAlteracao_LF_W Is Nothing Then
					_OrigemAlteracao_LF_W = TearOff.OrigemAlteracao_LF
				End If
				Return _OrigemAlteracao_LF_W
			End Get
		End Property

		Public ReadOnly Property NumProcesso_LF() As WhereParameter 
			Get
				If _NumProcesso_LF_W Is Nothing Then
					_NumProcesso_LF_W = TearOff.NumProcesso_LF
				End If
				Return _NumProcesso_LF_W
			End Get
		End Property

		Public ReadOnly Property NumCapRhAnt_LF() As WhereParameter 
			Get
				If _NumCapRhAnt_LF_W Is Nothing Then
					_NumCapRhAnt_LF_W = TearOff.NumCapRhAnt_LF
				End If
				Return _NumCapRhAnt_LF_W
			End Get
		End Property

		Public ReadOnly Property NumAnt_LF() As WhereParameter 
			Get
				If _NumAnt_LF_W Is Nothing Then
					_NumAnt_LF_W = TearOff.NumAnt_LF
				End If
				Return _NumAnt_LF_W
			End Get
		End Property

		Public ReadOnly Property NumMotAnt_LF() As WhereParameter 
			Get
				If _NumMotAnt_LF_W Is Nothing Then
					_NumMotAnt_LF_W = TearOff.NumMotAnt_LF
				End If
				Return _NumMotAnt_LF_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasEmpresa_LF() As WhereParameter 
			Get
				If _QtdeDiasEmpresa_LF_W Is Nothing Then
					_QtdeDiasEmpresa_LF_W = TearOff.QtdeDiasEmpresa_LF
				End If
				Return _QtdeDiasEmpresa_LF_W
			End Get
		End Property

		Public ReadOnly Property ProrrogaLicMaternidade_Lf() As WhereParameter 
			Get
				If _ProrrogaLicMaternidade_Lf_W Is Nothing Then
					_ProrrogaLicMaternidade_Lf_W = TearOff.ProrrogaLicMaternidade_Lf
				End If
				Return _ProrrogaLicMaternidade_Lf_W
			End Get
		End Property

		''' <summary>
		''' Clearing the cache and flushing the query's conditions must happen together. Flushing
		''' alone would leave cached properties returning parameters no longer in the query.
		''' Clearing alone would leave the old conditions active.
		''' </summary>
		Public Sub WhereClauseReset()

		' The fields set to Nothing here must match the declared field list below. A field left
		' out would keep returning a condition that FlushWhereParameters has already removed from
		' the query.
		_NumCapRH_LF_W = Nothing
		_Num_LF_W = Nothing
		_DataIni_LF_W = Nothing
		_DataRet_LF_W = Nothing
		_TipoAcidente_LF_W = Nothing
		_Observacao_LF_W = Nothing
		_NumCat_LF_W = Nothing
		_QtdeDiasAfast_LF_W = Nothing
		_CodCID_LF_W = Nothing
		_CRM_LF_W = Nothing
		_UFCRM_LF_W = Nothing
		_TipoCesSind_LF_W = Nothing
		_CnpjCesSind_LF_W = Nothing
		_InfOnusRemun_LF_W = Nothing
		_IndEfRetroativo_LF_W = Nothing
		_InicioEstab_LF_W = Nothing
		_TerminoEstab_LF_W = Nothing
		_DataAltMot_LF_W = Nothing
		_DataAlt_LF_W = Nothing
		_UsrAlt_LF_W = Nothing
		_DataAnoAqFer_LF_W = Nothing
		_NumFer_LF_W = Nothing
		_NumMot_LF_W = Nothing
		_OrigemAlteracao_LF_W = Nothing
		_NumProcesso_LF_W = Nothing
		_NumCapRhAnt_LF_W = Nothing
		_NumAnt_LF_W = Nothing
		_NumMotAnt_LF_W = Nothing
		_QtdeDiasEmpresa_LF_W = Nothing
		_ProrrogaLicMaternidade_Lf_W = Nothing
			' Runs after every cached field is cleared, so the next property read registers a
			' fresh condition.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' There is one cache field per column. Nothing means no condition has yet been registered
		''' for that column through the cached path of this clause.
		''' </summary>
		Private _NumCapRH_LF_W As WhereParameter = Nothing
		Private _Num_LF_W As WhereParameter = Nothing
		Private _DataIni_LF_W As WhereParameter = Nothing
		Private _DataRet_LF_W As WhereParameter = Nothing
		Private _TipoAcidente_LF_W As WhereParameter = Nothing
		Private _Observacao_LF_W As WhereParameter = Nothing
		Private _NumCat_LF_W As WhereParameter = Nothing
		Private _QtdeDiasAfast_LF_W As WhereParameter = Nothing
		Private _CodCID_LF_W As WhereParameter = Nothing
		Private _CRM_LF_W As WhereParameter = Nothing
		Private _UFCRM_LF_W As WhereParameter = Nothing
		Private _TipoCesSind_LF_W As WhereParameter = Nothing
		Private _CnpjCesSind_LF_W As WhereParameter = Nothing
		Private _InfOnusRemun_LF_W As WhereParameter = Nothing
		Private _IndEfRetroativo_LF_W As WhereParameter = Nothing
		Private _InicioEstab_LF_W As WhereParameter = Nothing
		Private _TerminoEstab_LF_W As WhereParameter = Nothing
		Private _DataAltMot_LF_W As WhereParameter = Nothing
		Private _DataAlt_LF_W As WhereParameter = Nothing
		Private _UsrAlt_LF_W As WhereParameter = Nothing
		Private _DataAnoAqFer_LF_W As WhereParameter = Nothing
		Private _NumFer_LF_W As WhereParameter = Nothing
		Private _NumMot_LF_W As WhereParameter = Nothing
		Private _OrigemAlteracao_LF_W As WhereParameter = Nothing
		Private _NumProcesso_LF_W As WhereParameter = Nothing
		Private _NumCapRhAnt_LF_W As WhereParameter = Nothing
		Private _NumAnt_LF_W As WhereParameter = Nothing
		Private _NumMotAnt_LF_W As WhereParameter = Nothing
		Private _QtdeDiasEmpresa_LF_W As WhereParameter = Nothing
		Private _ProrrogaLicMaternidade_Lf_W As WhereParameter = Nothing

		''' <summary>
		''' The owning entity. Its Query collects every condition built by this clause and its
		''' tear-off, and WhereClauseReset flushes them there.
		''' </summary>
		Private _entity As BusinessEntity
    End Class	

	''' <summary>
	''' One WhereClause per entity, created on first access and bound to this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' The clause is bound to Me when created, so its conditions always target this
			' instance's Query and never the Query of another LicFunc.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Where is first read. There is no setter, so a single clause serves the whole
	''' life of the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause, for aggregates: reading a property registers an
	''' AggregateParameter on the query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	   Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity so that the tear-off properties and AggregateClauseReset can reach its
        ''' Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created on first read and reused, so every cached aggregate property below
				' shares one TearOffAggregateParameter.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Each property here registers a new aggregate on every read, so one column can be
		''' aggregated more than once.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning AggregateClause, from which each property reaches the entity's
			''' Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property NumCapRH_LF() As AggregateParameter
			Get
				' The aggregate is added to the query's list without a table name, unlike where
				' conditions, which carry QuerySource.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_LF, Parameters.NumCapRH_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The caller receives the same object just passed to AddAggregateParameter and can
				' configure it further.
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_LF, Parameters.Num_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataIni_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIni_LF, Parameters.DataIni_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataRet_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRet_LF, Parameters.DataRet_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoAcidente_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAcidente_LF, Parameters.TipoAcidente_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Observacao_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_LF, Parameters.Observacao_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCat_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCat_LF, Parameters.NumCat_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDiasAfast_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeDiasAfast_LF, Parameters.QtdeDiasAfast_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCID_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCID_LF, Parameters.CodCID_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CRM_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CRM_LF, Parameters.CRM_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UFCRM_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UFCRM_LF, Parameters.UFCRM_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCesSind_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCesSind_LF, Parameters.TipoCesSind_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CnpjCesSind_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CnpjCesSind_LF, Parameters.CnpjCesSind_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InfOnusRemun_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InfOnusRemun_LF, Parameters.InfOnusRemun_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IndEfRetroativo_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndEfRetroativo_LF, Parameters.IndEfRetroativo_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InicioEstab_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InicioEstab_LF, Parameters.InicioEstab_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TerminoEstab_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TerminoEstab_LF, Parameters.TerminoEstab_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAltMot_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAltMot_LF, Parameters.DataAltMot_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_LF, Parameters.DataAlt_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_LF, Parameters.UsrAlt_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFer_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAqFer_LF, Parameters.DataAnoAqFer_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumFer_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFer_LF, Parameters.NumFer_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMot_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMot_LF, Parameters.NumMot_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemAlteracao_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrigemAlteracao_LF, Parameters.OrigemAlteracao_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProcesso_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcesso_LF, Parameters.NumProcesso_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCapRhAnt_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRhAnt_LF, Parameters.NumCapRhAnt_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumAnt_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAnt_LF, Parameters.NumAnt_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMotAnt_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMotAnt_LF, Parameters.NumMotAnt_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDiasEmpresa_LF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeDiasEmpresa_LF, Parameters.QtdeDiasEmpresa_LF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ProrrogaLicMaternidade_Lf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProrrogaLicMaternidade_Lf, Parameters.ProrrogaLicMaternidade_Lf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Set once in the constructor. It is the only route from these properties to the
			''' entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Cached like the WhereClause properties: one aggregate per column unless TearOff is used.
		''' </summary>
		Public ReadOnly Property NumCapRH_LF() As AggregateParameter 
			Get
				' Filled on the first read through TearOff. Later reads return the same aggregate
				' until AggregateClauseReset sets this field back to Nothing.
				If _NumCapRH_LF_W Is Nothing Then
					_NumCapRH_LF_W = TearOff.NumCapRH_LF
				End If
				Return _NumCapRH_LF_W
			End Get
		End Property

		Public ReadOnly Property Num_LF() As AggregateParameter 
			Get
				If _Num_LF_W Is Nothing Then
					_Num_LF_W = TearOff.Num_LF
				End If
				Return _Num_LF_W
			End Get
		End Property

		Public ReadOnly Property DataIni_LF() As AggregateParameter 
			Get
				If _DataIni_LF_W Is Nothing Then
					_DataIni_LF_W = TearOff.DataIni_LF
				End If
				Return _DataIni_LF_W
			End Get
		End Property

		Public ReadOnly Property DataRet_LF() As AggregateParameter 
			Get
				If _DataRet_LF_W Is Nothing Then
					_DataRet_LF_W = TearOff.DataRet_LF
				End If
				Return _DataRet_LF_W
			End Get
		End Property

		Public ReadOnly Property TipoAcidente_LF() As AggregateParameter 
			Get
				If _TipoAcidente_LF_W Is Nothing Then
					_TipoAcidente_LF_W = TearOff.TipoAcidente_LF
				End If
				Return _TipoAcidente_LF_W
			End Get
		End Property

		Public ReadOnly Property Observacao_LF() As AggregateParameter 
			Get
				If _Observacao_LF_W Is Nothing Then
					_Observacao_LF_W = TearOff.Observacao_LF
				End If
				Return _Observacao_LF_W
			End Get
		End Property

		Public ReadOnly Property NumCat_LF() As AggregateParameter 
			Get
				If _NumCat_LF_W Is Nothing Then
					_NumCat_LF_W = TearOff.NumCat_LF
				End If
				Return _NumCat_LF_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasAfast_LF() As AggregateParameter 
			Get
				If _QtdeDiasAfast_LF_W Is Nothing Then
					_QtdeDiasAfast_LF_W = TearOff.QtdeDiasAfast_LF
				End If
				Return _QtdeDiasAfast_LF_W
			End Get
		End Property

		Public ReadOnly Property CodCID_LF() As AggregateParameter 
			Get
				If _CodCID_LF_W Is Nothing Then
					_CodCID_LF_W = TearOff.CodCID_LF
				End If
				Return _CodCID_LF_W
			End Get
		End Property

		Public ReadOnly Property CRM_LF() As AggregateParameter 
			Get
				If _CRM_LF_W Is Nothing Then
					_CRM_LF_W = TearOff.CRM_LF
				End If
				Return _CRM_LF_W
			End Get
		End Property

		Public ReadOnly Property UFCRM_LF() As AggregateParameter 
			Get
				If _UFCRM_LF_W Is Nothing Then
					_UFCRM_LF_W = TearOff.UFCRM_LF
				End If
				Return _UFCRM_LF_W
			End Get
		End Property

		Public ReadOnly Property TipoCesSind_LF() As AggregateParameter 
			Get
				If _TipoCesSind_LF_W Is Nothing Then
					_TipoCesSind_LF_W = TearOff.TipoCesSind_LF
				End If
				Return _TipoCesSind_LF_W
			End Get
		End Property

		Public ReadOnly Property CnpjCesSind_LF() As AggregateParameter 
			Get
				If _CnpjCesSind_LF_W Is Nothing Then
					_CnpjCesSind_LF_W = TearOff.CnpjCesSind_LF
				End If
				Return _CnpjCesSind_LF_W
			End Get
		End Property

		Public ReadOnly Property InfOnusRemun_LF() As AggregateParameter 
			Get
				If _InfOnusRemun_LF_W Is Nothing Then
					_InfOnusRemun_LF_W = TearOff.InfOnusRemun_LF
				End If
				Return _InfOnusRemun_LF_W
			End Get
		End Property

		Public ReadOnly Property IndEfRetroativo_LF() As AggregateParameter 
			Get
				If _IndEfRetroativo_LF_W Is Nothing Then
					_IndEfRetroativo_LF_W = TearOff.IndEfRetroativo_LF
				End If
				Return _IndEfRetroativo_LF_W
			End Get
		End Property

		Public ReadOnly Property InicioEstab_LF() As AggregateParameter 
			Get
				If _InicioEstab_LF_W Is Nothing Then
					_InicioEstab_LF_W = TearOff.InicioEstab_LF
				End If
				Return _InicioEstab_LF_W
			End Get
		End Property

		Public ReadOnly Property TerminoEstab_LF() As AggregateParameter 
			Get
				If _TerminoEstab_LF_W Is Nothing Then
					_TerminoEstab_LF_W = TearOff.TerminoEstab_LF
				End If
				Return _TerminoEstab_LF_W
			End Get
		End Property

		Public ReadOnly Property DataAltMot_LF() As AggregateParameter 
			Get
				If _DataAltMot_LF_W Is Nothing Then
					_DataAltMot_LF_W = TearOff.DataAltMot_LF
				End If
				Return _DataAltMot_LF_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_LF() As AggregateParameter 
			Get
				If _DataAlt_LF_W Is Nothing Then
					_DataAlt_LF_W = TearOff.DataAlt_LF
				End If
				Return _DataAlt_LF_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LF() As AggregateParameter 
			Get
				If _UsrAlt_LF_W Is Nothing Then
					_UsrAlt_LF_W = TearOff.UsrAlt_LF
				End If
				Return _UsrAlt_LF_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFer_LF() As AggregateParameter 
			Get
				If _DataAnoAqFer_LF_W Is Nothing Then
					_DataAnoAqFer_LF_W = TearOff.DataAnoAqFer_LF
				End If
				Return _DataAnoAqFer_LF_W
			End Get
		End Property

		Public ReadOnly Property NumFer_LF() As AggregateParameter 
			Get
				If _NumFer_LF_W Is Nothing Then
					_NumFer_LF_W = TearOff.NumFer_LF
				End If
				Return _NumFer_LF_W
			End Get
		End Property

		Public ReadOnly Property NumMot_LF() As AggregateParameter 
			Get
				If _NumMot_LF_W Is Nothing Then
					_NumMot_LF_W = TearOff.NumMot_LF
				End If
				Return _NumMot_LF_W
			End Get
		End Property

		Public ReadOnly Property OrigemAlteracao_LF() As AggregateParameter 
			Get
				If _OrigemAlteracao_LF_W Is Nothing Then
					_OrigemAlteracao_LF_W = TearOff.OrigemAlteracao_LF
				End If
				Return _OrigemAlteracao_LF_W
			End Get
		End Property

		Public ReadOnly Property NumProcesso_LF() As AggregateParameter 
			Get
				If _NumProcesso_LF_W Is Nothing Then
					_NumProcesso_LF_W = TearOff.NumProcesso_LF
				End If
				Return _NumProcesso_LF_W
			End Get
		End Property

		Public ReadOnly Property NumCapRhAnt_LF() As AggregateParameter 
			Get
				If _NumCapRhAnt_LF_W Is Nothing Then
					_NumCapRhAnt_LF_W = TearOff.NumCapRhAnt_LF
				End If
				Return _NumCapRhAnt_LF_W
			End Get
		End Property

		Public ReadOnly Property NumAnt_LF() As AggregateParameter 
			Get
				If _NumAnt_LF_W Is Nothing Then
					_NumAnt_LF_W = TearOff.NumAnt_LF
				End If
				Return _NumAnt_LF_W
			End Get
		End Property

		Public ReadOnly Property NumMotAnt_LF() As AggregateParameter 
			Get
				If _NumMotAnt_LF_W Is Nothing Then
					_NumMotAnt_LF_W = TearOff.NumMotAnt_LF
				End If
				Return _NumMotAnt_LF_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasEmpresa_LF() As AggregateParameter 
			Get
				If _QtdeDiasEmpresa_LF_W Is Nothing Then
					_QtdeDiasEmpresa_LF_W = TearOff.QtdeDiasEmpresa_LF
				End If
				Return _QtdeDiasEmpresa_LF_W
			End Get
		End Property

		Public ReadOnly Property ProrrogaLicMaternidade_Lf() As AggregateParameter 
			Get
				If _ProrrogaLicMaternidade_Lf_W Is Nothing Then
					_ProrrogaLicMaternidade_Lf_W = TearOff.ProrrogaLicMaternidade_Lf
				End If
				Return _ProrrogaLicMaternidade_Lf_W
			End Get
		End Property

		''' <summary>
		''' Clears the cache and flushes the query's aggregate list together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		' This list must match the declared fields below. A field left out would keep an aggregate
		' that FlushAggregateParameters has already removed from the query.
		_NumCapRH_LF_W = Nothing
		_Num_LF_W = Nothing
		_DataIni_LF_W = Nothing
		_DataRet_LF_W = Nothing
		_TipoAcidente_LF_W = Nothing
		_Observacao_LF_W = Nothing
		_NumCat_LF_W = Nothing
		_QtdeDiasAfast_LF_W = Nothing
		_CodCID_LF_W = Nothing
		_CRM_LF_W = Nothing
		_UFCRM_LF_W = Nothing
		_TipoCesSind_LF_W = Nothing
		_CnpjCesSind_LF_W = Nothing
		_InfOnusRemun_LF_W = Nothing
		_IndEfRetroativo_LF_W = Nothing
		_InicioEstab_LF_W = Nothing
		_TerminoEstab_LF_W = Nothing
		_DataAltMot_LF_W = Nothing
		_DataAlt_LF_W = Nothing
		_UsrAlt_LF_W = Nothing
		_DataAnoAqFer_LF_W = Nothing
		_NumFer_LF_W = Nothing
		_NumMot_LF_W = Nothing
		_OrigemAlteracao_LF_W = Nothing
		_NumProcesso_LF_W = Nothing
		_NumCapRhAnt_LF_W = Nothing
		_NumAnt_LF_W = Nothing
		_NumMotAnt_LF_W = Nothing
		_QtdeDiasEmpresa_LF_W = Nothing
		_ProrrogaLicMaternidade_Lf_W = Nothing
			' Runs after every cache field is cleared, so the next property read registers a fresh
			' aggregate.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' One cache field per column. Nothing means this clause has not yet registered an
		''' aggregate for the column through the cached path.
		''' </summary>
		Private _NumCapRH_LF_W As AggregateParameter = Nothing
		Private _Num_LF_W As AggregateParameter = Nothing
		Private _DataIni_LF_W As AggregateParameter = Nothing
		Private _DataRet_LF_W As AggregateParameter = Nothing
		Private _TipoAcidente_LF_W As AggregateParameter = Nothing
		Private _Observacao_LF_W As AggregateParameter = Nothing
		Private _NumCat_LF_W As AggregateParameter = Nothing
		Private _QtdeDiasAfast_LF_W As AggregateParameter = Nothing
		Private _CodCID_LF_W As AggregateParameter = Nothing
		Private _CRM_LF_W As AggregateParameter = Nothing
		Private _UFCRM_LF_W As AggregateParameter = Nothing
		Private _TipoCesSind_LF_W As AggregateParameter = Nothing
		Private _CnpjCesSind_LF_W As AggregateParameter = Nothing
		Private _InfOnusRemun_LF_W As AggregateParameter = Nothing
		Private _IndEfRetroativo_LF_W As AggregateParameter = Nothing
		Private _InicioEstab_LF_W As AggregateParameter = Nothing
		Private _TerminoEstab_LF_W As AggregateParameter = Nothing
		Private _DataAltMot_LF_W As AggregateParameter = Nothing
		Private _DataAlt_LF_W As AggregateParameter = Nothing
		Private _UsrAlt_LF_W As AggregateParameter = Nothing
		Private _DataAnoAqFer_LF_W As AggregateParameter = Nothing
		Private _NumFer_LF_W As AggregateParameter = Nothing
		Private _NumMot_LF_W As AggregateParameter = Nothing
		Private _OrigemAlteracao_LF_W As AggregateParameter = Nothing
		Private _NumProcesso_LF_W As AggregateParameter = Nothing
		Private _NumCapRhAnt_LF_W As AggregateParameter = Nothing
		Private _NumAnt_LF_W As AggregateParameter = Nothing
		Private _NumMotAnt_LF_W As AggregateParameter = Nothing
		Private _QtdeDiasEmpresa_LF_W As AggregateParameter = Nothing
		Private _ProrrogaLicMaternidade_Lf_W As AggregateParameter = Nothing

		''' <summary>
		''' The owning entity. Its Query holds the aggregates, and the reset flushes them there.
		''' </summary>
		Private _entity As BusinessEntity
    End Class	

	''' <summary>
	''' One AggregateClause per entity, created on first access.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' The clause is bound to Me at creation, so its aggregates go to this instance's
			' Query.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Aggregate is first read. Afterwards it holds the same clause for the life of
	''' the entity.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Sql Join Clause"

	''' <summary>
	''' Classe <c>JoinClause</c>.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
		''' <summary>
		''' Cria uma instância de <c>JoinCLause</c>.
		''' </summary>
		Public Sub New(ByVal jParameter as JoinParameter)
			' Wraps an existing JoinParameter. Conditions added through this clause are stored on
			' that parameter, not on the wrapper.
			Me._joinparameter = jParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The tear-off is given the JoinParameter directly, not this wrapper. Conditions
				' it creates therefore live on the parameter shared by every JoinClause built over
				' the same alias.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Nothing until TearOff is first read. ClearJoinConditions does not reset it, because the
		''' tear-off keeps no cache of its own.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Join tear-offs look up an existing condition before creating one, so they never
		''' duplicate a condition the way where tear-offs do.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			''' <summary>
			''' Takes the JoinParameter itself; the name clause here refers to that parameter, not
			''' to a JoinClause.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property NumCapRH_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				' The lookup key is the plain column name, the same text held in ColumnNames, so a
				' condition on this column added earlier is returned instead of a new one.
				If Me._clause.JoinConditions.ContainsKey("NumCapRH_LF") Then
					' Reads from the same JoinConditions dictionary that ContainsKey just checked,
					' so the condition returned is the one already stored under this column name.
					where = Me._clause.JoinConditions("NumCapRH_LF")
				Else
					' New conditions on this entity's columns start with Equal and pass "LicFunc"
					' as their last argument; conditions from AddJoinCondition pass Nothing there.
					where = New JoinCondition(ColumnNames.NumCapRH_LF, Parameters.NumCapRH_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					' The new condition is stored on the shared JoinParameter rather than on this
					' tear-off.
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				' For example, two separate Joins(alias) reads that each read Num_LF end with one
				' Num_LF condition on that alias, because the second read finds the first
				' condition by key.
				If Me._clause.JoinConditions.ContainsKey("Num_LF") Then
					where = Me._clause.JoinConditions("Num_LF")
				Else
					where = New JoinCondition(ColumnNames.Num_LF, Parameters.Num_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataIni_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataIni_LF") Then
					where = Me._clause.JoinConditions("DataIni_LF")
				Else
					where = New JoinCondition(ColumnNames.DataIni_LF, Parameters.DataIni_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataRet_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataRet_LF") Then
					where = Me._clause.JoinConditions("DataRet_LF")
				Else
					where = New JoinCondition(ColumnNames.DataRet_LF, Parameters.DataRet_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoAcidente_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TipoAcidente_LF") Then
					where = Me._clause.JoinConditions("TipoAcidente_LF")
				Else
					where = New JoinCondition(ColumnNames.TipoAcidente_LF, Parameters.TipoAcidente_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Observacao_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Observacao_LF") Then
					where = Me._clause.JoinConditions("Observacao_LF")
				Else
					where = New JoinCondition(ColumnNames.Observacao_LF, Parameters.Observacao_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCat_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumCat_LF") Then
					where = Me._clause.JoinConditions("NumCat_LF")
				Else
					where = New JoinCondition(ColumnNames.NumCat_LF, Parameters.NumCat_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDiasAfast_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("QtdeDiasAfast_LF") Then
					where = Me._clause.JoinConditions("QtdeDiasAfast_LF")
				Else
					where = New JoinCondition(ColumnNames.QtdeDiasAfast_LF, Parameters.QtdeDiasAfast_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCID_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CodCID_LF") Then
					where = Me._clause.JoinConditions("CodCID_LF")
				Else
					where = New JoinCondition(ColumnNames.CodCID_LF, Parameters.CodCID_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CRM_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CRM_LF") Then
					where = Me._clause.JoinConditions("CRM_LF")
				Else
					where = New JoinCondition(ColumnNames.CRM_LF, Parameters.CRM_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property UFCRM_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("UFCRM_LF") Then
					where = Me._clause.JoinConditions("UFCRM_LF")
				Else
					where = New JoinCondition(ColumnNames.UFCRM_LF, Parameters.UFCRM_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCesSind_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TipoCesSind_LF") Then
					where = Me._clause.JoinConditions("TipoCesSind_LF")
				Else
					where = New JoinCondition(ColumnNames.TipoCesSind_LF, Parameters.TipoCesSind_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CnpjCesSind_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CnpjCesSind_LF") Then
					where = Me._clause.JoinConditions("CnpjCesSind_LF")
				Else
					where = New JoinCondition(ColumnNames.CnpjCesSind_LF, Parameters.CnpjCesSind_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property InfOnusRemun_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("InfOnusRemun_LF") Then
					where = Me._clause.JoinConditions("InfOnusRemun_LF")
				Else
					where = New JoinCondition(ColumnNames.InfOnusRemun_LF, Parameters.InfOnusRemun_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property IndEfRetroativo_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("IndEfRetroativo_LF") Then
					where = Me._clause.JoinConditions("IndEfRetroativo_LF")
				Else
					where = New JoinCondition(ColumnNames.IndEfRetroativo_LF, Parameters.IndEfRetroativo_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property InicioEstab_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("InicioEstab_LF") Then
					where = Me._clause.JoinConditions("InicioEstab_LF")
				Else
					where = New JoinCondition(ColumnNames.InicioEstab_LF, Parameters.InicioEstab_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property TerminoEstab_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TerminoEstab_LF") Then
					where = Me._clause.JoinConditions("TerminoEstab_LF")
				Else
					where = New JoinCondition(ColumnNames.TerminoEstab_LF, Parameters.TerminoEstab_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAltMot_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataAltMot_LF") Then
					where = Me._clause.JoinConditions("DataAltMot_LF")
				Else
					where = New JoinCondition(ColumnNames.DataAltMot_LF, Parameters.DataAltMot_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataAlt_LF") Then
					where = Me._clause.JoinConditions("DataAlt_LF")
				Else
					where = New JoinCondition(ColumnNames.DataAlt_LF, Parameters.DataAlt_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("UsrAlt_LF") Then
					where = Me._clause.JoinConditions("UsrAlt_LF")
				Else
					where = New JoinCondition(ColumnNames.UsrAlt_LF, Parameters.UsrAlt_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFer_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataAnoAqFer_LF") Then
					where = Me._clause.JoinConditions("DataAnoAqFer_LF")
				Else
					where = New JoinCondition(ColumnNames.DataAnoAqFer_LF, Parameters.DataAnoAqFer_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumFer_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumFer_LF") Then
					where = Me._clause.JoinConditions("NumFer_LF")
				Else
					where = New JoinCondition(ColumnNames.NumFer_LF, Parameters.NumFer_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMot_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumMot_LF") Then
					where = Me._clause.JoinConditions("NumMot_LF")
				Else
					where = New JoinCondition(ColumnNames.NumMot_LF, Parameters.NumMot_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemAlteracao_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("OrigemAlteracao_LF") Then
					where = Me._clause.JoinConditions("OrigemAlteracao_LF")
				Else
					where = New JoinCondition(ColumnNames.OrigemAlteracao_LF, Parameters.OrigemAlteracao_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProcesso_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumProcesso_LF") Then
					where = Me._clause.JoinConditions("NumProcesso_LF")
				Else
					where = New JoinCondition(ColumnNames.NumProcesso_LF, Parameters.NumProcesso_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCapRhAnt_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumCapRhAnt_LF") Then
					where = Me._clause.JoinConditions("NumCapRhAnt_LF")
				Else
					where = New JoinCondition(ColumnNames.NumCapRhAnt_LF, Parameters.NumCapRhAnt_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumAnt_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumAnt_LF") Then
					where = Me._clause.JoinConditions("NumAnt_LF")
				Else
					where = New JoinCondition(ColumnNames.NumAnt_LF, Parameters.NumAnt_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMotAnt_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumMotAnt_LF") Then
					where = Me._clause.JoinConditions("NumMotAnt_LF")
				Else
					where = New JoinCondition(ColumnNames.NumMotAnt_LF, Parameters.NumMotAnt_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDiasEmpresa_LF() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("QtdeDiasEmpresa_LF") Then
					where = Me._clause.JoinConditions("QtdeDiasEmpresa_LF")
				Else
					where = New JoinCondition(ColumnNames.QtdeDiasEmpresa_LF, Parameters.QtdeDiasEmpresa_LF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property ProrrogaLicMaternidade_Lf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("ProrrogaLicMaternidade_Lf") Then
					where = Me._clause.JoinConditions("ProrrogaLicMaternidade_Lf")
				Else
					where = New JoinCondition(ColumnNames.ProrrogaLicMaternidade_Lf, Parameters.ProrrogaLicMaternidade_Lf, "", WhereParameter.Operand.Equal, False, Nothing, "LicFunc")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

			''' <summary>
			''' The JoinParameter every property here reads from and adds to. It is set only in the
			''' constructor.
			''' </summary>
			Private _clause as JoinParameter
		End Class

		 ''' <summary>
		 ''' Adiciona uma coluna do objeto <c>LicFunc</c> na
		 ''' lista de colunas da clausula Select da consulta SQL.
		 ''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Adds the column to the SELECT list as a column of the joined table.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		 ''' <summary>
		 ''' Limpa a lista das colunas que foram setadas
		 ''' para serem retornadas na consulta SQL.
		 ''' </summary>
		Public Sub ClearResultColumn()
			' Clears only the joined-table result columns held on this JoinParameter. Join
			' conditions are kept; ClearJoinConditions removes those.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Removes every condition on the wrapped JoinParameter, including those made through other
		''' JoinClause wrappers for the same alias.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is cleared first and the cache after it, so the two stay in step.
			' With only the cache cleared, TearOff would still find the old conditions by key and
			' hand them back.
			_joinparameter.JoinConditions.Clear()
			_NumCapRH_LF_J = Nothing
			_Num_LF_J = Nothing
			_DataIni_LF_J = Nothing
			_DataRet_LF_J = Nothing
			_TipoAcidente_LF_J = Nothing
			_Observacao_LF_J = Nothing
			_NumCat_LF_J = Nothing
			_QtdeDiasAfast_LF_J = Nothing
			_CodCID_LF_J = Nothing
			_CRM_LF_J = Nothing
			_UFCRM_LF_J = Nothing
			_TipoCesSind_LF_J = Nothing
			_CnpjCesSind_LF_J = Nothing
			_InfOnusRemun_LF_J = Nothing
			_IndEfRetroativo_LF_J = Nothing
			_InicioEstab_LF_J = Nothing
			_TerminoEstab_LF_J = Nothing
			_DataAltMot_LF_J = Nothing
			_DataAlt_LF_J = Nothing
			_UsrAlt_LF_J = Nothing
			_DataAnoAqFer_LF_J = Nothing
			_NumFer_LF_J = Nothing
			_NumMot_LF_J = Nothing
			_OrigemAlteracao_LF_J = Nothing
			_NumProcesso_LF_J = Nothing
			_NumCapRhAnt_LF_J = Nothing
			_NumAnt_LF_J = Nothing
			_NumMotAnt_LF_J = Nothing
			_QtdeDiasEmpresa_LF_J = Nothing
			_ProrrogaLicMaternidade_Lf_J = Nothing
		End Sub
		
		''' <summary>
		''' Adiciona um <see cref="JoinCondition"/> no <see cref="JoinParameter"/>.
		''' </summary>
		Public Function AddJoinCondition(
				ByVal FromJoinClause as JoinClause,
				ByVal ColumnParameter As UAUADODB.Parameter, _
				Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			' The key decides whether a condition is reused, so the same column under two
			' different aliases gives two separate conditions.
			Dim where As JoinCondition
			' The key is used for the lookup and also becomes the column text of a new
			' JoinCondition, so the stored condition and its key always agree.
			Dim key As String
			
			' Without a source clause the key is the bare column name. With one it is qualified by
			' that clause's alias, e.g. alias Func and parameter @NumCapRH_LF give
			' [Func].[NumCapRH_LF].
			If FromJoinClause Is Nothing Then
				' For example, parameter @NumCapRH_LF gives the key NumCapRH_LF, the same text the
				' TearOff properties look up, so a condition made here and one made by
				' TearOff.NumCapRH_LF resolve to the same dictionary entry.
				key = ColumnParameter.Name.replace("@","")
			Else
				' The key is qualified by FromJoinClause's JoinedAlias, not by this clause's own
				' alias, so the same column from two different source clauses gives two keys and
				' two conditions.
				key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.replace("@","") + "]"
			End If	

			' A condition already stored under this key is returned, so repeating the call with
			' the same column and alias adds only one condition.
			If _joinparameter.JoinConditions.ContainsKey(key) Then
				' Returns the stored condition unchanged. The Operand argument of this call is not
				' applied to it.
				where = _joinparameter.JoinConditions(key)
			Else
				' The new condition uses the computed key as its column and the given operand.
				where = new JoinCondition(key, ColumnParameter, "", Operand,False, nothing, Nothing)
				' The new condition is added to the JoinParameter this clause wraps, where other
				' wrappers for the same alias will find it.
				_joinparameter.AddJoinCondition(where)
			End If
			
			' The caller receives the stored or newly made condition either way, so repeating the
			' call is harmless.
			Return where
		End Function
	
		''' <summary>
		''' Cached per JoinClause instance. Joins(alias) builds a new JoinClause on every read, so
		''' this cache lasts only while the caller keeps the wrapper; the keyed lookup in TearOff
		''' still prevents duplicates.
		''' </summary>
		Public ReadOnly Property NumCapRH_LF() As JoinCondition 
			Get
				' This cache belongs to the wrapper. ClearJoinConditions resets it together with
				' the dictionary; any other change to the dictionary leaves it in place.
				If _NumCapRH_LF_J Is Nothing Then
					_NumCapRH_LF_J = TearOff.NumCapRH_LF
				End If
				Return _NumCapRH_LF_J
			End Get
		End Property

		Public ReadOnly Property Num_LF() As JoinCondition 
			Get
				If _Num_LF_J Is Nothing Then
					_Num_LF_J = TearOff.Num_LF
				End If
				Return _Num_LF_J
			End Get
		End Property

		Public ReadOnly Property DataIni_LF() As JoinCondition 
			Get
				If _DataIni_LF_J Is Nothing Then
					_DataIni_LF_J = TearOff.DataIni_LF
				End If
				Return _DataIni_LF_J
			End Get
		End Property

		Public ReadOnly Property DataRet_LF() As JoinCondition 
			Get
				If _DataRet_LF_J Is Nothing Then
					_DataRet_LF_J = TearOff.DataRet_LF
				End If
				Return _DataRet_LF_J
			End Get
		End Property

		Public ReadOnly Property TipoAcidente_LF() As JoinCondition 
			Get
				If _TipoAcidente_LF_J Is Nothing Then
					_TipoAcidente_LF_J = TearOff.TipoAcidente_LF
				End If
				Return _TipoAcidente_LF_J
			End Get
		End Property

		Public ReadOnly Property Observacao_LF() As JoinCondition 
			Get
				If _Observacao_LF_J Is Nothing Then
					_Observacao_LF_J = TearOff.Observacao_LF
				End If
				Return _Observacao_LF_J
			End Get
		End Property

		Public ReadOnly Property NumCat_LF() As JoinCondition 
			Get
				If _NumCat_LF_J Is Nothing Then
					_NumCat_LF_J = TearOff.NumCat_LF
				End If
				Return _NumCat_LF_J
			End Get
		End Property

		Public ReadOnly Property QtdeDiasAfast_LF() As JoinCondition 
			Get
				If _QtdeDiasAfast_LF_J Is Nothing Then
					_QtdeDiasAfast_LF_J = TearOff.QtdeDiasAfast_LF
				End If
				Return _QtdeDiasAfast_LF_J
			End Get
		End Property

		Public ReadOnly Property CodCID_LF() As JoinCondition 
			Get
				If _CodCID_LF_J Is Nothing Then
					_CodCID_LF_J = TearOff.CodCID_LF
				End If
				Return _CodCID_LF_J
			End Get
		End Property

		Public ReadOnly Property CRM_LF() As JoinCondition 
			Get
				If _CRM_LF_J Is Nothing Then
					_CRM_LF_J = TearOff.CRM_LF
				End If
				Return _CRM_LF_J
			End Get
		End Property

		Public ReadOnly Property UFCRM_LF() As JoinCondition 
			Get
				If _UFCRM_LF_J Is Nothing Then
					_UFCRM_LF_J = TearOff.UFCRM_LF
				End If
				Return _UFCRM_LF_J
			End Get
		End Property

		Public ReadOnly Property TipoCesSind_LF() As JoinCondition 
			Get
				If _TipoCesSind_LF_J Is Nothing Then
					_TipoCesSind_LF_J = TearOff.TipoCesSind_LF
				End If
				Return _TipoCesSind_LF_J
			End Get
		End Property

		Public ReadOnly Property CnpjCesSind_LF() As JoinCondition 
			Get
				If _CnpjCesSind_LF_J Is Nothing Then
					_CnpjCesSind_LF_J = TearOff.CnpjCesSind_LF
				End If
				Return _CnpjCesSind_LF_J
			End Get
		End Property

		Public ReadOnly Property InfOnusRemun_LF() As JoinCondition 
			Get
				If _InfOnusRemun_LF_J Is Nothing Then
					_InfOnusRemun_LF_J = TearOff.InfOnusRemun_LF
				End If
				Return _InfOnusRemun_LF_J
			End Get
		End Property

		Public ReadOnly Property IndEfRetroativo_LF() As JoinCondition 
			Get
				If _IndEfRetroativo_LF_J Is Nothing Then
					_IndEfRetroativo_LF_J = TearOff.IndEfRetroativo_LF
				End If
				Return _IndEfRetroativo_LF_J
			End Get
		End Property

		Public ReadOnly Property InicioEstab_LF() As JoinCondition 
			Get
				If _InicioEstab_LF_J Is Nothing Then
					_InicioEstab_LF_J = TearOff.InicioEstab_LF
				End If
				Return _InicioEstab_LF_J
			End Get
		End Property

		Public ReadOnly Property TerminoEstab_LF() As JoinCondition 
			Get
				If _TerminoEstab_LF_J Is Nothing Then
					_TerminoEstab_LF_J = TearOff.TerminoEstab_LF
				End If
				Return _TerminoEstab_LF_J
			End Get
		End Property

		Public ReadOnly Property DataAltMot_LF() As JoinCondition 
			Get
				If _DataAltMot_LF_J Is Nothing Then
					_DataAltMot_LF_J = TearOff.DataAltMot_LF
				End If
				Return _DataAltMot_LF_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_LF() As JoinCondition 
			Get
				If _DataAlt_LF_J Is Nothing Then
					_DataAlt_LF_J = TearOff.DataAlt_LF
				End If
				Return _DataAlt_LF_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LF() As JoinCondition 
			Get
				If _UsrAlt_LF_J Is Nothing Then
					_UsrAlt_LF_J = TearOff.UsrAlt_LF
				End If
				Return _UsrAlt_LF_J
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFer_LF() As JoinCondition 
			Get
				If _DataAnoAqFer_LF_J Is Nothing Then
					_DataAnoAqFer_LF_J = TearOff.DataAnoAqFer_LF
				End If
				Return _DataAnoAqFer_LF_J
			End Get
		End Property

		Public ReadOnly Property NumFer_LF() As JoinCondition 
			Get
				If _NumFer_LF_J Is Nothing Then
					_NumFer_LF_J = TearOff.NumFer_LF
				End If
				Return _NumFer_LF_J
			End Get
		End Property

		Public ReadOnly Property NumMot_LF() As JoinCondition 
			Get
				If _NumMot_LF_J Is Nothing Then
					_NumMot_LF_J = TearOff.NumMot_LF
				End If
				Return _NumMot_LF_J
			End Get
		End Property

		Public ReadOnly Property OrigemAlteracao_LF() As JoinCondition 
			Get
				If _OrigemAlteracao_LF_J Is Nothing Then
					_OrigemAlteracao_LF_J = TearOff.OrigemAlteracao_LF
				End If
				Return _OrigemAlteracao_LF_J
			End Get
		End Property

		Public ReadOnly Property NumProcesso_LF() As JoinCondition 
			Get
				If _NumProcesso_LF_J Is Nothing Then
					_NumProcesso_LF_J = TearOff.NumProcesso_LF
				End If
				Return _NumProcesso_LF_J
			End Get
		End Property

		Public ReadOnly Property NumCapRhAnt_LF() As JoinCondition 
			Get
				If _NumCapRhAnt_LF_J Is Nothing Then
					_NumCapRhAnt_LF_J = TearOff.NumCapRhAnt_LF
				End If
				Return _NumCapRhAnt_LF_J
			End Get
		End Property

		Public ReadOnly Property NumAnt_LF() As JoinCondition 
			Get
				If _NumAnt_LF_J Is Nothing Then
					_NumAnt_LF_J = TearOff.NumAnt_LF
				End If
				Return _NumAnt_LF_J
			End Get
		End Property

		Public ReadOnly Property NumMotAnt_LF() As JoinCondition 
			Get
				If _NumMotAnt_LF_J Is Nothing Then
					_NumMotAnt_LF_J = TearOff.NumMotAnt_LF
				End If
				Return _NumMotAnt_LF_J
			End Get
		End Property

		Public ReadOnly Property QtdeDiasEmpresa_LF() As JoinCondition 
			Get
				If _QtdeDiasEmpresa_LF_J Is Nothing Then
					_QtdeDiasEmpresa_LF_J = TearOff.QtdeDiasEmpresa_LF
				End If
				Return _QtdeDiasEmpresa_LF_J
			End Get
		End Property

		Public ReadOnly Property ProrrogaLicMaternidade_Lf() As JoinCondition 
			Get
				If _ProrrogaLicMaternidade_Lf_J Is Nothing Then
					_ProrrogaLicMaternidade_Lf_J = TearOff.ProrrogaLicMaternidade_Lf
				End If
				Return _ProrrogaLicMaternidade_Lf_J
			End Get
		End Property

		''' <summary>
		''' One cache field per column. Nothing means this wrapper has not yet fetched that column's
		''' condition.
		''' </summary>
		Private _NumCapRH_LF_J As JoinCondition = Nothing
		Private _Num_LF_J As JoinCondition = Nothing
		Private _DataIni_LF_J As JoinCondition = Nothing
		Private _DataRet_LF_J As JoinCondition = Nothing
		Private _TipoAcidente_LF_J As JoinCondition = Nothing
		Private _Observacao_LF_J As JoinCondition = Nothing
		Private _NumCat_LF_J As JoinCondition = Nothing
		Private _QtdeDiasAfast_LF_J As JoinCondition = Nothing
		Private _CodCID_LF_J As JoinCondition = Nothing
		Private _CRM_LF_J As JoinCondition = Nothing
		Private _UFCRM_LF_J As JoinCondition = Nothing
		Private _TipoCesSind_LF_J As JoinCondition = Nothing
		Private _CnpjCesSind_LF_J As JoinCondition = Nothing
		Private _InfOnusRemun_LF_J As JoinCondition = Nothing
		Private _IndEfRetroativo_LF_J As JoinCondition = Nothing
		Private _InicioEstab_LF_J As JoinCondition = Nothing
		Private _TerminoEstab_LF_J As JoinCondition = Nothing
		Private _DataAltMot_LF_J As JoinCondition = Nothing
		Private _DataAlt_LF_J As JoinCondition = Nothing
		Private _UsrAlt_LF_J As JoinCondition = Nothing
		Private _DataAnoAqFer_LF_J As JoinCondition = Nothing
		Private _NumFer_LF_J As JoinCondition = Nothing
		Private _NumMot_LF_J As JoinCondition = Nothing
		Private _OrigemAlteracao_LF_J As JoinCondition = Nothing
		Private _NumProcesso_LF_J As JoinCondition = Nothing
		Private _NumCapRhAnt_LF_J As JoinCondition = Nothing
		Private _NumAnt_LF_J As JoinCondition = Nothing
		Private _NumMotAnt_LF_J As JoinCondition = Nothing
		Private _QtdeDiasEmpresa_LF_J As JoinCondition = Nothing
		Private _ProrrogaLicMaternidade_Lf_J As JoinCondition = Nothing

			''' <summary>
			''' The JoinParameter taken from the joins list. Every operation of this clause reads or
			''' changes it, and it outlives the wrapper.
			''' </summary>
			Private _joinparameter As JoinParameter
	End Class
	
	''' <summary>
	''' Coleção das cláusulas JOIN.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Cria uma instância de JoinCLause e a adiciona
		''' a coleção de Joins da DynamicQuery.
		''' </summary>
		''' <param name="JoinedAlias">TableName/Alias.</param>
		''' <returns>objeto <see cref="JoinClause"/></returns>
		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) as JoinClause
			Get
				' Returns Nothing for an alias not registered in the joins list, rather than
				' throwing.
				Dim where As JoinClause
				' Contains and Item come from ListJoinsParameter and are keyed by the joined
				' alias, so only an alias already added is found.
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper per read over the stored JoinParameter; conditions persist on
					' the parameter, not on the wrapper.
					where = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Callers must check for Nothing before reading a column property, because an
					' unknown alias yields no clause.
					where = Nothing
				End If
						
				' A non-Nothing result is a fresh wrapper, so its per-column cache starts empty on
				' every read of the indexer.
				Return where
			End Get
		End Property
		
	End Class

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' Created once and registered with the query on first access. Later reads return the
			' same list, so joins added earlier stay in place.
			If _joins Is Nothing Then
				' The list is created once, and SetJoins is called only with this same list, so
				' Query and the entity share one JoinsProxy.
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			' Later reads return the same JoinsProxy, so joins added through an earlier read
			' remain registered on the query.
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Nothing until Joins is first read. No code shown here replaces it afterwards.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
#End Region			

#Region "Additional Function"

#Region "LoadBy... Functions"

#End Region	

#Region "Validações"

''' <summary>
''' Shared validation for AddNew, Insert and Alter. Each of them calls this before touching the row
''' or the database.
''' </summary>
Private Sub ValidaDados( objLicFuncInfo As LicFuncInfo)
	' The Try with a bare Throw lets any exception from ValidaDadosNotNull,
	' ExceptionValoresInvalidos included, reach the caller unchanged.
	Try
        '####################################################
        'Verificação de campos obrigatórios e valores inválidos
        Me.ValidaDadosNotNull(objLicFuncInfo)
        '####################################################
    Catch ex As Exception
        ' A bare Throw rethrows the same exception with its original stack trace; the Try adds no
        ' handling of its own.
        Throw
    End Try
End Sub

Private Sub ValidaDELETE(
        ByVal NumCapRH_LF As Integer, 
        ByVal NumMot_LF As Integer, 
        ByVal Num_LF As Short)

End Sub

''' <summary>
''' Called only through ValidaDados. It inspects the info object, not the row, so it judges what the
''' caller is about to write.
''' </summary>
Private Sub ValidaDadosNotNull(objLicFuncInfo As LicFuncInfo)
    ' Missing field names are gathered as a comma-terminated list, e.g. "DataIni_LF,". The list
    ' becomes the second argument of the exception.
    Dim msg As String = ""
    Try
		' DataIni_LF is the only field checked. It counts as missing when it equals the
		' midnight-only date literal, the value a VB Date holds when never assigned. A start of
		' exactly midnight on 1 Jan 0001 is rejected the same way.
		If objLicFuncInfo.DataIni_LF = CDate("#12:00:00 AM#") then
			' Each missing name is followed by a comma, so further checks can extend the list the
			' same way and the message always ends in a comma.
			msg += "DataIni_LF,"
		End If

		' The exception is thrown only after every check has run, so one exception names all
		' missing fields at once.
		If msg <> "" Then
            ' The first argument is an empty string and the field list is the second, so callers
            ' find the missing names in the second argument.
            Throw New ExceptionValoresInvalidos("", msg)
        End If
    Catch ex As Exception
        Throw
    End Try
End Sub
#End Region

#Region "Funções de Inclusão"

	''' <summary>
	''' Inclusão via POID.
	''' </summary>
	''' <param name="objLicFuncInfo"></param>
	Public Overloads Sub AddNew( _
			ByVal objLicFuncInfo As LicFuncInfo)
		' Any exception, whether from validation or from the row writes, is rethrown unchanged. A
		' failure partway through the assignments leaves the columns already written on the row.
		Try
			' Validation runs before any row is added or the cursor moved. A missing DataIni_LF
			' therefore leaves the loaded set and its position unchanged.
			Me.ValidaDados(objLicFuncInfo)
				' With rows already loaded this AddNew acts as insert-or-overwrite.
				' FindByPrimaryKey moves the cursor to a loaded row with the same three key
				' values, and only when none is found (EOF) is a new row added. Otherwise the
				' assignments below overwrite the existing row, so the loaded set never holds two
				' rows with one key.
				If Me.RowCount <> 0 Then
					Me.FindByPrimaryKey(objLicFuncInfo)
					' For example, if the loaded set holds key (10, 2, 1) and the info carries
					' (10, 2, 1), EOF is False, no row is added, and that row is overwritten. With
					' (10, 2, 5), EOF is True and a row is added.
					If Me.DefaultView.EOF Then
						' MyBase.AddNew is called directly, so an override of AddNew in a derived
						' class does not run on this path.
						MyBase.AddNew()
					End If
					
				Else
					' An empty set has nothing to search, so a new row is always added.
					MyBase.AddNew()
				End If
			' The key columns, DataIni_LF, NumMot_LF and QtdeDiasEmpresa_LF are copied with no
			' null check. Every other column copies the null state of the info object, so a null
			' there stays null on the row instead of becoming a type default.
			Me.NumCapRH_LF = objLicFuncInfo.NumCapRH_LF
			' The keys are written in a different order from GetPrimaryKeyFields. That is
			' harmless, because each assignment writes a separate column of the current row.
			Me.Num_LF = objLicFuncInfo.Num_LF
			' DataIni_LF has already passed ValidaDados, so the value written here is never the
			' unassigned-date value.
			Me.DataIni_LF = objLicFuncInfo.DataIni_LF
			' Each optional column follows this pattern: null on the source sets the row column to
			' null, otherwise the typed value is copied. A new column needs the same block here
			' and in GetInfoData.
			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.DataRet_LF) Then
				' The column name comes from the info object's ColumnNames, so it must name the
				' same column on this entity for SetColumnNull to reach it.
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.DataRet_LF)
			Else
				Me.DataRet_LF = objLicFuncInfo.DataRet_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.TipoAcidente_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.TipoAcidente_LF)
			Else
				Me.TipoAcidente_LF = objLicFuncInfo.TipoAcidente_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.Observacao_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.Observacao_LF)
			Else
				Me.Observacao_LF = objLicFuncInfo.Observacao_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.NumCat_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.NumCat_LF)
			Else
				Me.NumCat_LF = objLicFuncInfo.NumCat_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.QtdeDiasAfast_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.QtdeDiasAfast_LF)
			Else
				Me.QtdeDiasAfast_LF = objLicFuncInfo.QtdeDiasAfast_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.CodCID_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.CodCID_LF)
			Else
				Me.CodCID_LF = objLicFuncInfo.CodCID_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.CRM_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.CRM_LF)
			Else
				Me.CRM_LF = objLicFuncInfo.CRM_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.UFCRM_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.UFCRM_LF)
			Else
				Me.UFCRM_LF = objLicFuncInfo.UFCRM_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.TipoCesSind_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.TipoCesSind_LF)
			Else
				Me.TipoCesSind_LF = objLicFuncInfo.TipoCesSind_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.CnpjCesSind_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.CnpjCesSind_LF)
			Else
				Me.CnpjCesSind_LF = objLicFuncInfo.CnpjCesSind_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.InfOnusRemun_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.InfOnusRemun_LF)
			Else
				Me.InfOnusRemun_LF = objLicFuncInfo.InfOnusRemun_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.IndEfRetroativo_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.IndEfRetroativo_LF)
			Else
				Me.IndEfRetroativo_LF = objLicFuncInfo.IndEfRetroativo_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.InicioEstab_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.InicioEstab_LF)
			Else
				Me.InicioEstab_LF = objLicFuncInfo.InicioEstab_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.TerminoEstab_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.TerminoEstab_LF)
			Else
				Me.TerminoEstab_LF = objLicFuncInfo.TerminoEstab_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.DataAltMot_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.DataAltMot_LF)
			Else
				Me.DataAltMot_LF = objLicFuncInfo.DataAltMot_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.DataAlt_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.DataAlt_LF)
			Else
				Me.DataAlt_LF = objLicFuncInfo.DataAlt_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.UsrAlt_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.UsrAlt_LF)
			Else
				Me.UsrAlt_LF = objLicFuncInfo.UsrAlt_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.DataAnoAqFer_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.DataAnoAqFer_LF)
			Else
				Me.DataAnoAqFer_LF = objLicFuncInfo.DataAnoAqFer_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.NumFer_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.NumFer_LF)
			Else
				Me.NumFer_LF = objLicFuncInfo.NumFer_LF
			End If

			' Placed between NumFer_LF and OrigemAlteracao_LF, which follows the column order of
			' CreateParameters rather than grouping it with the other keys.
			Me.NumMot_LF = objLicFuncInfo.NumMot_LF
			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.OrigemAlteracao_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.OrigemAlteracao_LF)
			Else
				Me.OrigemAlteracao_LF = objLicFuncInfo.OrigemAlteracao_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.NumProcesso_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.NumProcesso_LF)
			Else
				Me.NumProcesso_LF = objLicFuncInfo.NumProcesso_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.NumCapRhAnt_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.NumCapRhAnt_LF)
			Else
				Me.NumCapRhAnt_LF = objLicFuncInfo.NumCapRhAnt_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.NumAnt_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.NumAnt_LF)
			Else
				Me.NumAnt_LF = objLicFuncInfo.NumAnt_LF
			End If

			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.NumMotAnt_LF) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.NumMotAnt_LF)
			Else
				Me.NumMotAnt_LF = objLicFuncInfo.NumMotAnt_LF
			End If

			Me.QtdeDiasEmpresa_LF = objLicFuncInfo.QtdeDiasEmpresa_LF
			If objLicFuncInfo.IsColumnNull(objLicFuncInfo.ColumnNames.ProrrogaLicMaternidade_Lf) Then
				Me.SetColumnNull(objLicFuncInfo.ColumnNames.ProrrogaLicMaternidade_Lf)
			Else
				Me.ProrrogaLicMaternidade_Lf = objLicFuncInfo.ProrrogaLicMaternidade_Lf
			End If

		Catch ex As Exception
			' Rethrown unchanged. The row may already be added or partly overwritten at that
			' point.
			Throw
		End Try
	End Sub
		
	''' <summary>
	''' Inclui um novo registro.
	''' </summary>
	Public Overloads Sub Insert( _
			ByVal objLicFuncInfo As LicFuncInfo)
		Try
			' The same validation as AddNew, so an info object with DataIni_LF unassigned never
			' reaches MyBase.Insert.
			Me.ValidaDados(objLicFuncInfo)

			' Validation happens before the base insert, which receives the info object unchanged.
			MyBase.Insert(objLicFuncInfo)
		Catch ex As Exception
			' Rethrown unchanged, so callers see the validation or base-insert exception itself.
			Throw
		End Try	
	End Sub

#End Region

#Region "Funções de Alteração"

	''' <summary>
	''' Faz a alteração de um registro.
	''' </summary>
	Public Overloads Sub Alter( _
			ByVal objLicFuncInfo As LicFuncInfo)
		Try
			' An info object with DataIni_LF unassigned is refused here, before MyBase.Alter sees
			' it.
			Me.ValidaDados(objLicFuncInfo)

			' Validation happens before the base alter, which receives the info object unchanged.
			MyBase.Alter(objLicFuncInfo)
		Catch ex As Exception
			' Rethrown unchanged. Nothing is undone here, because nothing was changed before the
			' failing call.
			Throw
		End Try	
	End Sub

#End Region

#Region "Funções de Exclusão"

	''' <summary>
	''' Exclui um registro via PKID.
	''' </summary>
	Public Overloads Sub Delete( _
			ByVal NumCapRH_LF As Integer, _
			ByVal NumMot_LF As Integer, _
			ByVal Num_LF As Short)
		Try
			Me.ValidaDELETE(NumCapRH_LF, NumMot_LF, Num_LF)

			Dim objLicFuncInfo As New LicFuncInfo

			' Only the key columns are set; the overload below needs nothing else to locate the
			' row.
			objLicFuncInfo.NumCapRH_LF = NumCapRH_LF
			' The arguments arrive in the order NumCapRH_LF, NumMot_LF, Num_LF, but each value
			' goes to its own named field, so the assignment order here does not matter.
			objLicFuncInfo.Num_LF = Num_LF
			objLicFuncInfo.NumMot_LF = NumMot_LF
		' Delegates to the info overload, so deleting by key values and by info object follow the
		' same steps, including removal from the loaded set.
		Me.Delete(objLicFuncInfo)
		Catch ex As Exception
			' Rethrown unchanged from either the validation call or the info overload of Delete.
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Exclui um registro.
	''' </summary>
	Public Overloads Sub Delete( _
			ByVal objLicFuncInfo As LicFuncInfo)

		Dim instance As New LicFunc

		Try
			Me.ValidaDELETE(objLicFuncInfo.NumCapRH_LF, objLicFuncInfo.NumMot_LF, objLicFuncInfo.Num_LF)
			' The base delete runs first. The cached row is removed only afterwards, so if the
			' base delete throws, the loaded set still holds the row.
			MyBase.Delete(objLicFuncInfo)
			' The cached copy is searched only when rows are loaded; an empty set has nothing to
			' keep in step.
			If Me.RowCount <> 0 Then

				' Position and filter are saved because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts them back, so a caller walking the set keeps its
				' place after the delete.
				Me.ArmazenarPosicaoEFiltro()

				' A separate info object carries only the three key columns, which is all
				' FindByPrimaryKey needs to locate the row.
				Dim objInfo As New LicFuncInfo
				objInfo.NumCapRH_LF = objLicFuncInfo.NumCapRH_LF
				objInfo.Num_LF = objLicFuncInfo.Num_LF
				objInfo.NumMot_LF = objLicFuncInfo.NumMot_LF

				Me.FindByPrimaryKey(objInfo)

				' A key that is not in the loaded set is not an error; nothing is removed locally.
				If Not Me.DefaultView.EOF Then

					Me.DefaultView.Delete
					' The local removal is accepted at once, since the stored row was already
					' deleted by the base call above.
					Me.AcceptChanges()

				End If

				' Restored whether or not a row was found, so every call that stored a position
				' and filter also restores them.
				Me.RestaurarPosicaoFiltro()

			End If
		Catch ex As Exception
			' Rethrown unchanged. If MyBase.Delete threw, the loaded set was not touched.
			Throw
		End Try

	End Sub

#End Region

#Region "Get Info"

    ''' <summary>
    ''' Pega todos dados da LicFunc para um objeto LicFuncInfo
    ''' </summary>
    ''' <returns>LicFuncInfo</returns>
    Public Function GetInfoData() As LicFuncInfo

        ' Created before the cursor test, so a LicFuncInfo is returned even when no row is
        ' current.
        Dim _ret As New LicFuncInfo

		' EOF or BOF true means the view has no current row. In that case a default LicFuncInfo
		' is returned with nothing copied.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			' Values come from the current row, so the cursor must be positioned before this is
			' called.
			_ret.NumCapRH_LF = NumCapRH_LF
			_ret.Num_LF = Num_LF
			' DataIni_LF is copied without a null check, the same way as the key columns and the
			' way AddNew writes it.
			_ret.DataIni_LF = DataIni_LF
		' A null column leaves the matching field of the result unassigned, so the caller sees
		' that field's default instead of a value from the row.
		If Not IsColumnNull("DataRet_LF") Then
			_ret.DataRet_LF = DataRet_LF
			End If
		If Not IsColumnNull("TipoAcidente_LF") Then
			_ret.TipoAcidente_LF = TipoAcidente_LF
			End If
		If Not IsColumnNull("Observacao_LF") Then
			_ret.Observacao_LF = Observacao_LF
			End If
		If Not IsColumnNull("NumCat_LF") Then
			_ret.NumCat_LF = NumCat_LF
			End If
		If Not IsColumnNull("QtdeDiasAfast_LF") Then
			_ret.QtdeDiasAfast_LF = QtdeDiasAfast_LF
			End If
		If Not IsColumnNull("CodCID_LF") Then
			_ret.CodCID_LF = CodCID_LF
			End If
		If Not IsColumnNull("CRM_LF") Then
			_ret.CRM_LF = CRM_LF
			End If
		If Not IsColumnNull("UFCRM_LF") Then
			_ret.UFCRM_LF = UFCRM_LF
			End If
		If Not IsColumnNull("TipoCesSind_LF") Then
			_ret.TipoCesSind_LF = TipoCesSind_LF
			End If
		If Not IsColumnNull("CnpjCesSind_LF") Then
			_ret.CnpjCesSind_LF = CnpjCesSind_LF
			End If
		If Not IsColumnNull("InfOnusRemun_LF") Then
			_ret.InfOnusRemun_LF = InfOnusRemun_LF
			End If
		If Not IsColumnNull("IndEfRetroativo_LF") Then
			_ret.IndEfRetroativo_LF = IndEfRetroativo_LF
			End If
		If Not IsColumnNull("InicioEstab_LF") Then
			_ret.InicioEstab_LF = InicioEstab_LF
			End If
		If Not IsColumnNull("TerminoEstab_LF") Then
			_ret.TerminoEstab_LF = TerminoEstab_LF
			End If
		If Not IsColumnNull("DataAltMot_LF") Then
			_ret.DataAltMot_LF = DataAltMot_LF
			End If
		If Not IsColumnNull("DataAlt_LF") Then
			_ret.DataAlt_LF = DataAlt_LF
			End If
		If Not IsColumnNull("UsrAlt_LF") Then
			_ret.UsrAlt_LF = UsrAlt_LF
			End If
		If Not IsColumnNull("DataAnoAqFer_LF") Then
			_ret.DataAnoAqFer_LF = DataAnoAqFer_LF
			End If
		If Not IsColumnNull("NumFer_LF") Then
			_ret.NumFer_LF = NumFer_LF
			End If
			' NumMot_LF is part of the key and is copied with no null check, like NumCapRH_LF and
			' Num_LF.
			_ret.NumMot_LF = NumMot_LF
		If Not IsColumnNull("OrigemAlteracao_LF") Then
			_ret.OrigemAlteracao_LF = OrigemAlteracao_LF
			End If
		If Not IsColumnNull("NumProcesso_LF") Then
			_ret.NumProcesso_LF = NumProcesso_LF
			End If
		If Not IsColumnNull("NumCapRhAnt_LF") Then
			_ret.NumCapRhAnt_LF = NumCapRhAnt_LF
			End If
		If Not IsColumnNull("NumAnt_LF") Then
			_ret.NumAnt_LF = NumAnt_LF
			End If
		If Not IsColumnNull("NumMotAnt_LF") Then
			_ret.NumMotAnt_LF = NumMotAnt_LF
			End If
			' QtdeDiasEmpresa_LF is copied with no null check, matching how AddNew treats it.
			_ret.QtdeDiasEmpresa_LF = QtdeDiasEmpresa_LF
		If Not IsColumnNull("ProrrogaLicMaternidade_Lf") Then
			_ret.ProrrogaLicMaternidade_Lf = ProrrogaLicMaternidade_Lf
			End If
		End If

		' A new object on every call. Changing its fields does not alter the row it was copied
		' from.
		Return _ret

    End Function

#End Region

#End Region

#Region "UAUADODB/UAUADODBUtils Functions"

#Region "SQL Generation"

    ''' <summary>
    ''' Cria uma instância da classe <c>Command</c> utilizada para fazer
    ''' INSERT na tabela <c>LicFunc</c>.
    ''' </summary>
    ''' <returns>instância da classe <c>Command</c>.</returns>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command is built on every call, so no command object is shared between inserts.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' The two builders grow in step, one for column names and one for markers, so position k
        ' in each refers to the same parameter.
        Dim sql As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()
		Dim parameter As UAUADODB.Parameter

        ' adCmdText means the statement below is sent as SQL text, not as the name of a stored
        ' procedure.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Parameter order here fixes both the column list and the placeholder order. ADO binds "?"
        ' markers by position, so values are bound in CreateParameters order.
        Me.CreateParameters(cmd)

		' Each parameter yields one bracketed column and one "?" marker. The "@" prefix is dropped
		' to get the column name, so "@Num_LF" becomes "[Num_LF]".
		For Each parameter In cmd.Parameters
			sql.Append("[")
			sql.Append(parameter.Name.replace("@",""))
			sql.Append("],")

			' One marker per parameter, so the VALUES list always has as many entries as the
			' column list.
			values.Append("?,")
		Next

        ' ToString(0, Length - 1) cuts the trailing comma from both lists. With the 30 parameters
        ' from CreateParameters the text reads INSERT INTO [LicFunc]
        ' ([NumCapRH_LF],[Num_LF],...,[ProrrogaLicMaternidade_Lf]) VALUES (?,?,...) with 30
        ' markers. An empty list would make the length -1 and throw, which cannot happen while
        ' CreateParameters appends a fixed set.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), values.ToString(0, values.Length - 1))

        ' The command comes back with its parameters appended by CreateParameters. This method
        ' assigns them no values.
        Return cmd
    End Function

    ''' <summary>
    ''' Cria uma instância da classe <c>Command</c> utilizada para fazer
    ''' UPDATE na tabela <c>LicFunc</c>.
    ''' </summary>
    ''' <returns>instância da classe <c>Command</c>.</returns>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
		' The parameter list is built fresh for this command, just as for INSERT, so the two
		' commands never share Parameter objects.
		Me.CreateParameters(cmd)

		' The UPDATE text comes from GetSQLUpdate over the same 30 parameters. A new column added
		' to CreateParameters therefore appears in both INSERT and UPDATE.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        ' Returned with the full 30-parameter list, of which the three key parameters are part.
        Return cmd
    End Function

    ''' <summary>
    ''' Cria uma instância da classe <c>Command</c> utilizada para fazer
    ''' DELETE na tabela <c>LicFunc</c>.
    ''' </summary>
    ''' <returns>instância da classe <c>Command</c>.</returns>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql as new StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        ' Only the three key parameters are bound for DELETE; they are the only values the
        ' predicate appended below can use.
        cmd.Parameters.Append(Parameters.NumCapRH_LF)
        ' The append order NumCapRH_LF, Num_LF, NumMot_LF matches the list in LoadByPrimaryKey
        ' rather than the order in GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Num_LF)
        cmd.Parameters.Append(Parameters.NumMot_LF)
    	
		' Parameter declarations come first in the command text and the DELETE statement follows
		' them in the same batch.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    
		' The result reads as the declarations, then DELETE FROM [LicFunc] WHERE, then the
		' GetWherePrimaryKey predicate, all joined in this single concatenation.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

        ' Only the three key parameters are on this command. The non-key columns play no part in
        ' DELETE.
        Return cmd
    End Function

    ''' <summary>
    ''' Cria os Parameters que serão utilizados no INSERT e UPDATE.
    ''' </summary>
    ''' <param name="cmd">instância da classe <c>Command</c> na 	qual os parametros devem ser adicionados.</param>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' This order is the column order of INSERT and the parameter order of UPDATE. Every column
        ' appears exactly once, 30 in all, and a column left out here is left out of both
        ' statements.
        cmd.Parameters.Append(Parameters.NumCapRH_LF)
        cmd.Parameters.Append(Parameters.Num_LF)
        cmd.Parameters.Append(Parameters.DataIni_LF)
        cmd.Parameters.Append(Parameters.DataRet_LF)
        cmd.Parameters.Append(Parameters.TipoAcidente_LF)
        cmd.Parameters.Append(Parameters.Observacao_LF)
        cmd.Parameters.Append(Parameters.NumCat_LF)
        cmd.Parameters.Append(Parameters.QtdeDiasAfast_LF)
        cmd.Parameters.Append(Parameters.CodCID_LF)
        cmd.Parameters.Append(Parameters.CRM_LF)
        cmd.Parameters.Append(Parameters.UFCRM_LF)
        cmd.Parameters.Append(Parameters.TipoCesSind_LF)
        cmd.Parameters.Append(Parameters.CnpjCesSind_LF)
        cmd.Parameters.Append(Parameters.InfOnusRemun_LF)
        cmd.Parameters.Append(Parameters.IndEfRetroativo_LF)
        cmd.Parameters.Append(Parameters.InicioEstab_LF)
        cmd.Parameters.Append(Parameters.TerminoEstab_LF)
        cmd.Parameters.Append(Parameters.DataAltMot_LF)
        cmd.Parameters.Append(Parameters.DataAlt_LF)
        cmd.Parameters.Append(Parameters.UsrAlt_LF)
        cmd.Parameters.Append(Parameters.DataAnoAqFer_LF)
        cmd.Parameters.Append(Parameters.NumFer_LF)
        ' NumMot_LF sits at position 23 of 30, away from the other two key columns, and INSERT
        ' places [NumMot_LF] at that same position in its column list.
        cmd.Parameters.Append(Parameters.NumMot_LF)
        cmd.Parameters.Append(Parameters.OrigemAlteracao_LF)
        cmd.Parameters.Append(Parameters.NumProcesso_LF)
        cmd.Parameters.Append(Parameters.NumCapRhAnt_LF)
        cmd.Parameters.Append(Parameters.NumAnt_LF)
        cmd.Parameters.Append(Parameters.NumMotAnt_LF)
        cmd.Parameters.Append(Parameters.QtdeDiasEmpresa_LF)
        ' Last of the 30 entries. In the INSERT text it supplies the final column and the final
        ' "?" marker.
        cmd.Parameters.Append(Parameters.ProrrogaLicMaternidade_Lf)
    End Sub

    ''' <summary>
    ''' Campos da chave primária da tabela <c>LicFunc</c>.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Key order is NumCapRH_LF, NumMot_LF, Num_LF, the same order as the arguments of
        ' LoadByPrimaryKey and of Delete.
        Return New String() {"NumCapRH_LF", "NumMot_LF", "Num_LF"}
    End Function

    ''' <summary>
    ''' Posiciona o registro corrente no índice informado.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' An index at or past RowCount steps RowCount - 1 times from the first row, which leaves
        ' the cursor on the last row.
        If Index >= MyBase.RowCount Then
            ' Rewind comes first, so counting always starts from the first row whatever the
            ' current position is.
            MyBase.Rewind()
            ' For example, with RowCount 5 and Index 9 the loop runs i = 0 to 3, four MoveNext
            ' calls, and lands on the fifth and last row. With RowCount 0, any Index of zero or
            ' more comes here and the loop does not run.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero or a negative index positions on the first row.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Every call rewinds and steps forward, so reaching row n costs n moves. E.g. Item(3)
            ' does Rewind and then three MoveNext calls, landing on the fourth row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#End Region

#End Region

#Region "Parameters Class"

	''' <summary>
	''' Each property calls CriaADODBAParameter on every read instead of keeping one shared
	''' instance. Name, SQL type and size must agree with the table column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters
        ''' <summary>
        ''' Each read returns a new Parameter, so CreateParameters, GetDeleteCommand and
        ''' LoadByPrimaryKey never share an instance and setting a value on one leaves the others
        ''' untouched.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_LF() As UAUADODB.Parameter
            Get
                ' Fixed-size types pass size 0; only the VarChar parameters carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_LF", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Num_LF() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short property, range -32768 to 32767.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_LF", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataIni_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIni_LF", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataRet_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataRet_LF", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property TipoAcidente_LF() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte property, range 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAcidente_LF", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Observacao_LF() As UAUADODB.Parameter
            Get
                ' Observacao_LF takes up to 255 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_LF", SqlDbType.VarChar, 255)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumCat_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCat_LF", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property QtdeDiasAfast_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasAfast_LF", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodCID_LF() As UAUADODB.Parameter
            Get
                ' CodCID_LF takes up to 5 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCID_LF", SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property CRM_LF() As UAUADODB.Parameter
            Get
                ' CRM_LF takes up to 20 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@CRM_LF", SqlDbType.VarChar, 20)
            End Get
        End Property
        
        Public Shared ReadOnly Property UFCRM_LF() As UAUADODB.Parameter
            Get
                ' UFCRM_LF takes up to 5 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@UFCRM_LF", SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property TipoCesSind_LF() As UAUADODB.Parameter
            Get
                ' TinyInt like TipoAcidente_LF, range 0 to 255, matching the Byte property
                ' TipoCesSind_LF.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCesSind_LF", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CnpjCesSind_LF() As UAUADODB.Parameter
            Get
                ' CnpjCesSind_LF takes up to 14 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@CnpjCesSind_LF", SqlDbType.VarChar, 14)
            End Get
        End Property
        
        Public Shared ReadOnly Property InfOnusRemun_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InfOnusRemun_LF", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property IndEfRetroativo_LF() As UAUADODB.Parameter
            Get
                ' Bit matches the Boolean property.
                Return UAUADODBUtil.CriaADODBAParameter("@IndEfRetroativo_LF", SqlDbType.Bit, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property InicioEstab_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InicioEstab_LF", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property TerminoEstab_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TerminoEstab_LF", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataAltMot_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAltMot_LF", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataAlt_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_LF", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrAlt_LF() As UAUADODB.Parameter
            Get
                ' UsrAlt_LF takes up to 8 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_LF", SqlDbType.VarChar, 8)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataAnoAqFer_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAqFer_LF", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumFer_LF() As UAUADODB.Parameter
            Get
                ' SmallInt like Num_LF and NumAnt_LF, matching the Short property NumFer_LF.
                Return UAUADODBUtil.CriaADODBAParameter("@NumFer_LF", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumMot_LF() As UAUADODB.Parameter
            Get
                ' Int for the key column NumMot_LF. The same property is used in CreateParameters,
                ' GetDeleteCommand and LoadByPrimaryKey.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMot_LF", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property OrigemAlteracao_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemAlteracao_LF", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumProcesso_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcesso_LF", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumCapRhAnt_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRhAnt_LF", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumAnt_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAnt_LF", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumMotAnt_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMotAnt_LF", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property QtdeDiasEmpresa_LF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasEmpresa_LF", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property ProrrogaLicMaternidade_Lf() As UAUADODB.Parameter
            Get
                ' Bit like IndEfRetroativo_LF. The name keeps the lower-case "f" of the column
                ' name.
                Return UAUADODBUtil.CriaADODBAParameter("@ProrrogaLicMaternidade_Lf", SqlDbType.Bit, 0)
            End Get
        End Property
        
    End Class	
#End Region	

#Region "ColumnNames Class"

	''' <summary>
	''' ComClass exposes this class to COM, which needs the public parameterless constructor below.
	''' </summary>
	<ComClass()>
	Public Class LicFuncColumnNames

		Public Sub New()
			' Calls the base constructor only. The class holds no state, so every instance returns
			' the same names.
			MyBase.New()
		End Sub

		Public ReadOnly Property NumCapRH_LF() As String
			Get
				Return "NumCapRH_LF"
			End Get
		End Property

		Public ReadOnly Property Num_LF() As String
			Get
				Return "Num_LF"
			End Get
		End Property

		Public ReadOnly Property DataIni_LF() As String
			Get
				Return "DataIni_LF"
			End Get
		End Property

		Public ReadOnly Property DataRet_LF() As String
			Get
				Return "DataRet_LF"
			End Get
		End Property

		Public ReadOnly Property TipoAcidente_LF() As String
			Get
				Return "TipoAcidente_LF"
			End Get
		End Property

		Public ReadOnly Property Observacao_LF() As String
			Get
				Return "Observacao_LF"
			End Get
		End Property

		Public ReadOnly Property NumCat_LF() As String
			Get
				Return "NumCat_LF"
			End Get
		End Property

		Public ReadOnly Property QtdeDiasAfast_LF() As String
			Get
				Return "QtdeDiasAfast_LF"
			End Get
		End Property

		Public ReadOnly Property CodCID_LF() As String
			Get
				Return "CodCID_LF"
			End Get
		End Property

		Public ReadOnly Property CRM_LF() As String
			Get
				Return "CRM_LF"
			End Get
		End Property

		Public ReadOnly Property UFCRM_LF() As String
			Get
				Return "UFCRM_LF"
			End Get
		End Property

		Public ReadOnly Property TipoCesSind_LF() As String
			Get
				Return "TipoCesSind_LF"
			End Get
		End Property

		Public ReadOnly Property CnpjCesSind_LF() As String
			Get
				Return "CnpjCesSind_LF"
			End Get
		End Property

		Public ReadOnly Property InfOnusRemun_LF() As String
			Get
				Return "InfOnusRemun_LF"
			End Get
		End Property

		Public ReadOnly Property IndEfRetroativo_LF() As String
			Get
				Return "IndEfRetroativo_LF"
			End Get
		End Property

		Public ReadOnly Property InicioEstab_LF() As String
			Get
				Return "InicioEstab_LF"
			End Get
		End Property

		Public ReadOnly Property TerminoEstab_LF() As String
			Get
				Return "TerminoEstab_LF"
			End Get
		End Property

		Public ReadOnly Property DataAltMot_LF() As String
			Get
				Return "DataAltMot_LF"
			End Get
		End Property

		Public ReadOnly Property DataAlt_LF() As String
			Get
				Return "DataAlt_LF"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LF() As String
			Get
				Return "UsrAlt_LF"
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFer_LF() As String
			Get
				Return "DataAnoAqFer_LF"
			End Get
		End Property

		Public ReadOnly Property NumFer_LF() As String
			Get
				Return "NumFer_LF"
			End Get
		End Property

		Public ReadOnly Property NumMot_LF() As String
			Get
				Return "NumMot_LF"
			End Get
		End Property

		Public ReadOnly Property OrigemAlteracao_LF() As String
			Get
				Return "OrigemAlteracao_LF"
			End Get
		End Property

		Public ReadOnly Property NumProcesso_LF() As String
			Get
				Return "NumProcesso_LF"
			End Get
		End Property

		Public ReadOnly Property NumCapRhAnt_LF() As String
			Get
				Return "NumCapRhAnt_LF"
			End Get
		End Property

		Public ReadOnly Property NumAnt_LF() As String
			Get
				Return "NumAnt_LF"
			End Get
		End Property

		Public ReadOnly Property NumMotAnt_LF() As String
			Get
				Return "NumMotAnt_LF"
			End Get
		End Property

		Public ReadOnly Property QtdeDiasEmpresa_LF() As String
			Get
				Return "QtdeDiasEmpresa_LF"
			End Get
		End Property

		Public ReadOnly Property ProrrogaLicMaternidade_Lf() As String
			Get
				' Keeps the lower-case "f" so that it equals ColumnNames.ProrrogaLicMaternidade_Lf
				' and the parameter name without the "@".
				Return "ProrrogaLicMaternidade_Lf"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants are compiled into the code that uses them, so changing a value here needs a
	''' rebuild of every caller to take effect.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		''' <summary>
		''' Each value must equal the database column name exactly. The names serve as keys for
		''' where, aggregate and join parameters and for IsColumnNull and SetColumnNull lookups.
		''' </summary>
		Public Const NumCapRH_LF As String = "NumCapRH_LF"
		Public Const Num_LF As String = "Num_LF"
		Public Const DataIni_LF As String = "DataIni_LF"
		Public Const DataRet_LF As String = "DataRet_LF"
		Public Const TipoAcidente_LF As String = "TipoAcidente_LF"
		Public Const Observacao_LF As String = "Observacao_LF"
		Public Const NumCat_LF As String = "NumCat_LF"
		Public Const QtdeDiasAfast_LF As String = "QtdeDiasAfast_LF"
		Public Const CodCID_LF As String = "CodCID_LF"
		Public Const CRM_LF As String = "CRM_LF"
		Public Const UFCRM_LF As String = "UFCRM_LF"
		Public Const TipoCesSind_LF As String = "TipoCesSind_LF"
		Public Const CnpjCesSind_LF As String = "CnpjCesSind_LF"
		Public Const InfOnusRemun_LF As String = "InfOnusRemun_LF"
		Public Const IndEfRetroativo_LF As String = "IndEfRetroativo_LF"
		Public Const InicioEstab_LF As String = "InicioEstab_LF"
		Public Const TerminoEstab_LF As String = "TerminoEstab_LF"
		Public Const DataAltMot_LF As String = "DataAltMot_LF"
		Public Const DataAlt_LF As String = "DataAlt_LF"
		Public Const UsrAlt_LF As String = "UsrAlt_LF"
		Public Const DataAnoAqFer_LF As String = "DataAnoAqFer_LF"
		Public Const NumFer_LF As String = "NumFer_LF"
		Public Const NumMot_LF As String = "NumMot_LF"
		Public Const OrigemAlteracao_LF As String = "OrigemAlteracao_LF"
		Public Const NumProcesso_LF As String = "NumProcesso_LF"
		Public Const NumCapRhAnt_LF As String = "NumCapRhAnt_LF"
		Public Const NumAnt_LF As String = "NumAnt_LF"
		Public Const NumMotAnt_LF As String = "NumMotAnt_LF"
		Public Const QtdeDiasEmpresa_LF As String = "QtdeDiasEmpresa_LF"
		Public Const ProrrogaLicMaternidade_Lf As String = "ProrrogaLicMaternidade_Lf"
	End Class
#End Region	

#Region "MyFields Class"

	''' <summary>
	''' One ADO Field slot per column. The typed properties pass the slot and the column name to
	''' GetField.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' These auto-properties start as Nothing and no code shown here assigns them. The typed
		''' properties only read them and pass them to GetField.
		''' </summary>
		Public Property NumCapRH_LF As UAUADODB.Field
		Public Property Num_LF As UAUADODB.Field
		Public Property DataIni_LF As UAUADODB.Field
		Public Property DataRet_LF As UAUADODB.Field
		Public Property TipoAcidente_LF As UAUADODB.Field
		Public Property Observacao_LF As UAUADODB.Field
		Public Property NumCat_LF As UAUADODB.Field
		Public Property QtdeDiasAfast_LF As UAUADODB.Field
		Public Property CodCID_LF As UAUADODB.Field
		Public Property CRM_LF As UAUADODB.Field
		Public Property UFCRM_LF As UAUADODB.Field
		Public Property TipoCesSind_LF As UAUADODB.Field
		Public Property CnpjCesSind_LF As UAUADODB.Field
		Public Property InfOnusRemun_LF As UAUADODB.Field
		Public Property IndEfRetroativo_LF As UAUADODB.Field
		Public Property InicioEstab_LF As UAUADODB.Field
		Public Property TerminoEstab_LF As UAUADODB.Field
		Public Property DataAltMot_LF As UAUADODB.Field
		Public Property DataAlt_LF As UAUADODB.Field
		Public Property UsrAlt_LF As UAUADODB.Field
		Public Property DataAnoAqFer_LF As UAUADODB.Field
		Public Property NumFer_LF As UAUADODB.Field
		Public Property NumMot_LF As UAUADODB.Field
		Public Property OrigemAlteracao_LF As UAUADODB.Field
		Public Property NumProcesso_LF As UAUADODB.Field
		Public Property NumCapRhAnt_LF As UAUADODB.Field
		Public Property NumAnt_LF As UAUADODB.Field
		Public Property NumMotAnt_LF As UAUADODB.Field
		Public Property QtdeDiasEmpresa_LF As UAUADODB.Field
		Public Property ProrrogaLicMaternidade_Lf As UAUADODB.Field
	End Class
#End Region

End Class
