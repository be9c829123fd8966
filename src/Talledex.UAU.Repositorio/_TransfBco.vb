' Maps rows of the TransfBco table onto an entity built on SqlClientEntity, with one typed
' property per column and text wrappers for part of them. The constructor sets QuerySource, and
' both load methods read it to name the table. The load methods hand SQL text, and a parameter
' list when there is one, to the base LoadFromSql. Every property reaches its column through the
' base GetField, passing the matching member of the shared fields object together with the literal
' column name. The s_ properties convert between text and the typed properties, and they treat
' empty text as database null.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports UAUADODB

Partial Public MustInherit Class _TransfBco
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Shared by every property below: each accessor passes one of its members, with the column
	''' name, to GetField to locate the column it reads or writes.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' These three references start as Nothing and are not assigned anywhere in this class.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Filled on first use by ColumnNamesCOM and kept for the lifetime of the entity.
	''' </summary>
	Private atf As TransfBcoColumnNames

	''' <summary>
	''' QuerySource has to be set before LoadAll or LoadByPrimaryKey runs, because both put it
	''' straight into their SELECT text. Setting it here makes every instance target TransfBco.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "TransfBco"
	End Sub

	''' <summary>
	''' Adds nothing to the base behaviour. It only makes AddNew overridable at this level of the
	''' hierarchy.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes Nothing as the parameter list, so the SQL is just the plain text "SELECT * FROM
	''' TransfBco" with no declarations and no filter. The result is whatever LoadFromSql reports
	''' for that query.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameterList As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameterList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The five arguments make up the key, but they go into the parameter list in a different order
	''' from the signature: Empresa_tb, NumDoc_tb, Data_tb, BcoDeb_tb, ContaDeb_tb. Any code that
	''' depends on the list order sees that sequence.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal BcoDeb_tb As System.Int16, ByVal ContaDeb_tb As System.String, ByVal Data_tb As System.DateTime, ByVal Empresa_tb As System.Int16, ByVal NumDoc_tb As System.String) As Boolean

		Dim parameterList As ListDictionary = New ListDictionary()
		Dim firstWhere As String = ""
		parameterList.Add(_TransfBco.Parameters.Empresa_tb, Empresa_tb)
		parameterList.Add(_TransfBco.Parameters.NumDoc_tb, NumDoc_tb)
		parameterList.Add(_TransfBco.Parameters.Data_tb, Data_tb)
		parameterList.Add(_TransfBco.Parameters.BcoDeb_tb, BcoDeb_tb)
		parameterList.Add(_TransfBco.Parameters.ContaDeb_tb, ContaDeb_tb)
		' Builds the parameter declaration text from the list and puts it in front of the SELECT,
		' so the statement that runs carries its own parameter definitions.
		Dim sqlParameters As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
		' firstWhere is still "" at this point, so this text ends in "WHERE " with no predicate
		' yet. Unlike LoadAll, the table name is wrapped in brackets here.
		Dim sql As String = sqlParameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & firstWhere
		' The key predicate comes entirely from the base GetWherePrimaryKey. For this table the
		' final text is the declarations, then "SELECT * FROM [TransfBco] WHERE ", then that
		' predicate.
		firstWhere = MyBase.GetWherePrimaryKey()
		sql += firstWhere
		Return MyBase.LoadFromSql(sql, parameterList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Lazily creates a single TransfBcoColumnNames and returns that same instance on every later
	''' call, so callers share one object per entity.
	''' </summary>
	Public Function ColumnNamesCOM() As TransfBcoColumnNames
		If atf Is Nothing Then
			atf = New TransfBcoColumnNames()
		End If
		Return atf
	End Function

#Region "Properties"
	''' <summary>
	''' Sets the pattern followed by every typed property: GetField resolves the column from the
	''' fields member and the name, and GetShort or SetShort converts it. Values are limited to the
	''' Int16 range, -32768 to 32767.
	''' </summary>
	Public Overridable Property Empresa_tb() As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_tb, "Empresa_tb"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_tb, "Empresa_tb"), Value)
		End Set
	End Property

	''' <summary>
	''' One of the five values that LoadByPrimaryKey passes as a key parameter, as are Empresa_tb,
	''' Data_tb, BcoDeb_tb and ContaDeb_tb.
	''' </summary>
	Public Overridable Property NumDoc_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumDoc_tb, "NumDoc_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.NumDoc_tb, "NumDoc_tb"), Value)
		End Set
	End Property

	''' <summary>
	''' Key column read and written as a full DateTime. LoadByPrimaryKey passes its argument
	''' unchanged.
	''' </summary>
	Public Overridable Property Data_tb() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_tb, "Data_tb"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_tb, "Data_tb"), Value)
		End Set
	End Property

	''' <summary>
	''' The Int16 bank value on the debit side. BcoCred_tb is its counterpart on the credit side and
	''' uses the same short conversion.
	''' </summary>
	Public Overridable Property BcoDeb_tb() As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.BcoDeb_tb, "BcoDeb_tb"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.BcoDeb_tb, "BcoDeb_tb"), Value)
		End Set
	End Property

	Public Overridable Property ContaDeb_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ContaDeb_tb, "ContaDeb_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ContaDeb_tb, "ContaDeb_tb"), Value)
		End Set
	End Property

	Public Overridable Property BcoCred_tb() As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.BcoCred_tb, "BcoCred_tb"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.BcoCred_tb, "BcoCred_tb"), Value)
		End Set
	End Property

	Public Overridable Property ContaCred_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ContaCred_tb, "ContaCred_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ContaCred_tb, "ContaCred_tb"), Value)
		End Set
	End Property

	''' <summary>
	''' The only Double column in this class. It goes through GetDouble and SetDouble, so the value
	''' is binary floating point, not a decimal type.
	''' </summary>
	Public Overridable Property Valor_tb() As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_tb, "Valor_tb"))
		End Get
		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_tb, "Valor_tb"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_tb, "UsrAlt_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_tb, "UsrAlt_tb"), Value)
		End Set
	End Property

	Public Overridable Property Obs_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obs_tb, "Obs_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Obs_tb, "Obs_tb"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte columns such as this one, Status_tb, Anexos_Tb, TipoPgto_tb and TipoTransf_tb accept
	''' only 0 to 255.
	''' </summary>
	Public Overridable Property Tipo_tb() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_tb, "Tipo_tb"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_tb, "Tipo_tb"), Value)
		End Set
	End Property

	Public Overridable Property Status_tb() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Status_tb, "Status_tb"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Status_tb, "Status_tb"), Value)
		End Set
	End Property

	Public Overridable Property HistLanc_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.HistLanc_tb, "HistLanc_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.HistLanc_tb, "HistLanc_tb"), Value)
		End Set
	End Property

	Public Overridable Property CategMovFin_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CategMovFin_tb, "CategMovFin_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.CategMovFin_tb, "CategMovFin_tb"), Value)
		End Set
	End Property

	''' <summary>
	''' The column name is passed as "Anexos_Tb", with the same capital T as the property name, and
	''' GetField receives exactly that spelling.
	''' </summary>
	Public Overridable Property Anexos_Tb() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Tb, "Anexos_Tb"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_Tb, "Anexos_Tb"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_tb, "UsrCad_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_tb, "UsrCad_tb"), Value)
		End Set
	End Property

	''' <summary>
	''' DataCad_tb, DataAlt_tb and DataExtratoAud_tb use the same DateTime accessors as the key
	''' column Data_tb.
	''' </summary>
	Public Overridable Property DataCad_tb() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_tb, "DataCad_tb"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_tb, "DataCad_tb"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_tb() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_tb, "DataAlt_tb"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_tb, "DataAlt_tb"), Value)
		End Set
	End Property

	Public Overridable Property NossoNumero_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NossoNumero_tb, "NossoNumero_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.NossoNumero_tb, "NossoNumero_tb"), Value)
		End Set
	End Property

	Public Overridable Property FormaPgto_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.FormaPgto_tb, "FormaPgto_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.FormaPgto_tb, "FormaPgto_tb"), Value)
		End Set
	End Property

	Public Overridable Property TipoPgto_tb() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoPgto_tb, "TipoPgto_tb"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoPgto_tb, "TipoPgto_tb"), Value)
		End Set
	End Property

	Public Overridable Property CapDebito_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapDebito_tb, "CapDebito_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.CapDebito_tb, "CapDebito_tb"), Value)
		End Set
	End Property

	Public Overridable Property CapCredito_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapCredito_tb, "CapCredito_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.CapCredito_tb, "CapCredito_tb"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Int16 conversion as Empresa_tb, but it is not among the key parameters of
	''' LoadByPrimaryKey.
	''' </summary>
	Public Overridable Property EmpresaCred_tb() As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaCred_tb, "EmpresaCred_tb"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaCred_tb, "EmpresaCred_tb"), Value)
		End Set
	End Property

	Public Overridable Property HistLancCred_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.HistLancCred_tb, "HistLancCred_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.HistLancCred_tb, "HistLancCred_tb"), Value)
		End Set
	End Property

	Public Overridable Property TipoTransf_tb() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoTransf_tb, "TipoTransf_tb"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoTransf_tb, "TipoTransf_tb"), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean columns, this one and EnviarSPEDReinf_tb, go through GetBoolean and SetBoolean.
	''' </summary>
	Public Overridable Property Externa_tb() As System.Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Externa_tb, "Externa_tb"))
		End Get
		Set(ByVal Value As System.Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Externa_tb, "Externa_tb"), Value)
		End Set
	End Property

	Public Overridable Property ObraDeb_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraDeb_tb, "ObraDeb_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ObraDeb_tb, "ObraDeb_tb"), Value)
		End Set
	End Property

	Public Overridable Property ObraCred_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraCred_tb, "ObraCred_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ObraCred_tb, "ObraCred_tb"), Value)
		End Set
	End Property

	Public Overridable Property ConvenioConta_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ConvenioConta_tb, "ConvenioConta_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ConvenioConta_tb, "ConvenioConta_tb"), Value)
		End Set
	End Property

	Public Overridable Property CategMovFinDebito_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CategMovFinDebito_tb, "CategMovFinDebito_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.CategMovFinDebito_tb, "CategMovFinDebito_tb"), Value)
		End Set
	End Property

	Public Overridable Property DataExtratoAud_tb() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataExtratoAud_tb, "DataExtratoAud_tb"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataExtratoAud_tb, "DataExtratoAud_tb"), Value)
		End Set
	End Property

	Public Overridable Property EnviarSPEDReinf_tb() As System.Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.EnviarSPEDReinf_tb, "EnviarSPEDReinf_tb"))
		End Get
		Set(ByVal Value As System.Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.EnviarSPEDReinf_tb, "EnviarSPEDReinf_tb"), Value)
		End Set
	End Property

	''' <summary>
	''' The last typed property. Columns from CategMovFin_tb onward have no s_ wrapper in this
	''' class, so text access for them goes through the typed properties only.
	''' </summary>
	Public Overridable Property CodigoTnrr_tb() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoTnrr_tb, "CodigoTnrr_tb"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.CodigoTnrr_tb, "CodigoTnrr_tb"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' Reading returns "" when the column is null, not "0", so callers can tell null apart from
	''' zero. Writing "" sets the column to null. Because VB's = treats Nothing as equal to "",
	''' assigning Nothing also sets null. Any other text is converted by SetShortAsString and
	''' assigned through Me.Empresa_tb, so an override of the typed property still takes effect.
	''' </summary>
	Public Overridable Property s_Empresa_tb() As System.String
		Get
			If MyBase.IsColumnNull("Empresa_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_tb, "Empresa_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_tb")
			Else
				Me.Empresa_tb = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For a string column the null check still matters: a null column reads as "", and assigning
	''' "" makes the column null instead of storing an empty string.
	''' </summary>
	Public Overridable Property s_NumDoc_tb() As System.String
		Get
			If MyBase.IsColumnNull("NumDoc_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumDoc_tb, "NumDoc_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumDoc_tb")
			Else
				Me.NumDoc_tb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text is turned into a DateTime by SetDateTimeAsString before it reaches Data_tb. Only ""
	''' or Nothing bypasses the conversion and nulls the column.
	''' </summary>
	Public Overridable Property s_Data_tb() As System.String
		Get
			If MyBase.IsColumnNull("Data_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_tb, "Data_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Data_tb")
			Else
				Me.Data_tb = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same handling as s_Empresa_tb. For example, "12" becomes 12 through SetShortAsString and is
	''' then written by BcoDeb_tb.
	''' </summary>
	Public Overridable Property s_BcoDeb_tb() As System.String
		Get
			If MyBase.IsColumnNull("BcoDeb_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.BcoDeb_tb, "BcoDeb_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("BcoDeb_tb")
			Else
				Me.BcoDeb_tb = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Writes go through the overridable ContaDeb_tb property, not straight to the field, so
	''' subclass logic on that key column also applies to text input.
	''' </summary>
	Public Overridable Property s_ContaDeb_tb() As System.String
		Get
			If MyBase.IsColumnNull("ContaDeb_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaDeb_tb, "ContaDeb_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ContaDeb_tb")
			Else
				Me.ContaDeb_tb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Credit-side counterpart of s_BcoDeb_tb, with the same Int16 conversion and the same rule
	''' that empty text means null.
	''' </summary>
	Public Overridable Property s_BcoCred_tb() As System.String
		Get
			If MyBase.IsColumnNull("BcoCred_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.BcoCred_tb, "BcoCred_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("BcoCred_tb")
			Else
				Me.BcoCred_tb = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Credit-side counterpart of s_ContaDeb_tb. A null column reads back as "".
	''' </summary>
	Public Overridable Property s_ContaCred_tb() As System.String
		Get
			If MyBase.IsColumnNull("ContaCred_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaCred_tb, "ContaCred_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ContaCred_tb")
			Else
				Me.ContaCred_tb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Reading uses GetDoubleAsString. Writing converts the text with SetDoubleAsString and stores
	''' it through Valor_tb. A column that holds 0 reads as a formatted zero, while a null column
	''' reads as "".
	''' </summary>
	Public Overridable Property s_Valor_tb() As System.String
		Get
			If MyBase.IsColumnNull("Valor_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_tb, "Valor_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Valor_tb")
			Else
				Me.Valor_tb = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null rule as the other string columns. Assigning "" makes the column null and does not
	''' store an empty value.
	''' </summary>
	Public Overridable Property s_UsrAlt_tb() As System.String
		Get
			If MyBase.IsColumnNull("UsrAlt_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_tb, "UsrAlt_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrAlt_tb")
			Else
				Me.UsrAlt_tb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same handling as s_UsrAlt_tb.
	''' </summary>
	Public Overridable Property s_Obs_tb() As System.String
		Get
			If MyBase.IsColumnNull("Obs_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_tb, "Obs_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Obs_tb")
			Else
				Me.Obs_tb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text is converted by SetByteAsString and then stored through Tipo_tb, so the result must fit
	''' a Byte, 0 to 255.
	''' </summary>
	Public Overridable Property s_Tipo_tb() As System.String
		Get
			If MyBase.IsColumnNull("Tipo_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_tb, "Tipo_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Tipo_tb")
			Else
				Me.Tipo_tb = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same Byte conversion and null rule as s_Tipo_tb.
	''' </summary>
	Public Overridable Property s_Status_tb() As System.String
		Get
			If MyBase.IsColumnNull("Status_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_tb, "Status_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Status_tb")
			Else
				Me.Status_tb = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The last s_ wrapper in this class. It follows the same rule as the others: a null column
	''' reads as "", and "" or Nothing writes a null.
	''' </summary>
	Public Overridable Property s_HistLanc_tb() As System.String
		Get
			If MyBase.IsColumnNull("HistLanc_tb") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_tb, "HistLanc_tb"))
			End If
		End Get
		Set(ByVal value As System.String)
			If String.Empty = value Then
				MyBase.SetColumnNull("HistLanc_tb")
			Else
				Me.HistLanc_tb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

#End Region
End Class
