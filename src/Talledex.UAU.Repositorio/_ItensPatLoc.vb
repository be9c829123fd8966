' Maps rows of the ItensPatLoc table onto an entity object built on SqlClientEntity. Each column
' is exposed as a typed property, and some columns also have a string property. Loading goes
' through the base LoadFromSql, either for every row or for one row picked by four key columns.
' Loaded values are then read and written through the base GetField and the typed Get/Set helpers.
' Every accessor passes its member of the shared fields instance together with the literal column
' name, so the typed and string properties of a column reach the same stored value. The string
' properties turn an empty string into a database null and send any other text through the
' matching typed property.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensPatLoc
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields instance is created with each entity. Each accessor hands its member for the
	''' column to GetField, paired with the literal column name.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Both load methods build their SQL from QuerySource, so it has to be set here, before either
	''' can run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ItensPatLoc"
	End Sub

	''' <summary>
	''' Forwards straight to the base implementation with no extra steps.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads every row of the table with no filter. The Boolean is whatever LoadFromSql reports for
	''' the query. Here the table name is concatenated without the square brackets that
	''' LoadByPrimaryKey puts around it.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing

		' parms stays Nothing, so the base receives no parameter collection at all rather than an
		' empty one.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row identified by the four key columns. The values go into a ListDictionary, and a
	''' prefix generated from that dictionary is placed before the SELECT. The condition text itself
	''' comes from the base GetWherePrimaryKey rather than being built in this method.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( _
	    ByVal CodLoc_ItensLoc As Integer _
	  , ByVal EmpLoc_ItensLoc As Short _
	  , ByVal NumPat_ItensLoc As Integer _
	  , ByVal ObraLoc_ItensLoc As String _
	) As Boolean

		Dim parms As ListDictionary = New ListDictionary
		Dim extraWhere As String = ""
		' Parameters are added in the order EmpLoc, ObraLoc, CodLoc, NumPat, which differs from
		' the argument order. ListDictionary enumerates in insertion order, so this is the order
		' CriaDeclaracaoParametros receives them in.
		parms.Add(_ItensPatLoc.Parameters.EmpLoc_ItensLoc, EmpLoc_ItensLoc)
		parms.Add(_ItensPatLoc.Parameters.ObraLoc_ItensLoc, ObraLoc_ItensLoc)
		parms.Add(_ItensPatLoc.Parameters.CodLoc_ItensLoc, CodLoc_ItensLoc)
		parms.Add(_ItensPatLoc.Parameters.NumPat_ItensLoc, NumPat_ItensLoc)

		' The text returned for parms becomes the start of the command, and the SELECT is appended
		' after it.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' extraWhere is still empty at this point, so sql ends right after the WHERE keyword. For
		' this class, sql is now the prefix followed by "SELECT * FROM [ItensPatLoc] WHERE ", and
		' the condition is attached only at the LoadFromSql call.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + extraWhere

		' The condition is assigned after sql was built and reaches the command only through the
		' concatenation on the next line. If this assignment were moved above the SELECT line, the
		' condition would appear in the command twice, because the next line appends it again.
		extraWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & extraWhere, parms, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Private _columnNamesCOM As ItensPatLocColumnNames
	Public Function ColumnNamesCOM() As ItensPatLocColumnNames
		' The column names object is created on the first call and cached, so every later call on
		' the same entity returns that same instance.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ItensPatLocColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	''' <summary>
	''' The four key columns used by LoadByPrimaryKey come first: EmpLoc (Short), ObraLoc (String),
	''' CodLoc and NumPat (Integer). Each getter and setter resolves the column through GetField,
	''' then converts with the base helper that matches the property's type.
	''' </summary>
	Public Overridable Property EmpLoc_ItensLoc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpLoc_ItensLoc, "EmpLoc_ItensLoc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpLoc_ItensLoc, "EmpLoc_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property ObraLoc_ItensLoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraLoc_ItensLoc, "ObraLoc_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraLoc_ItensLoc, "ObraLoc_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property CodLoc_ItensLoc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodLoc_ItensLoc, "CodLoc_ItensLoc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodLoc_ItensLoc, "CodLoc_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property NumPat_ItensLoc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPat_ItensLoc, "NumPat_ItensLoc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPat_ItensLoc, "NumPat_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property CodIns_ItensLoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_ItensLoc, "CodIns_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodIns_ItensLoc, "CodIns_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property NumSolic_ItensLoc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSolic_ItensLoc, "NumSolic_ItensLoc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumSolic_ItensLoc, "NumSolic_ItensLoc"), Value)
		End Set
	End Property

	''' <summary>
	''' Double columns go through GetDouble and SetDouble. The string view of this column,
	''' s_PrecoLoc_ItensLoc, uses GetDoubleAsString and SetDoubleAsString around these same calls.
	''' </summary>
	Public Overridable Property PrecoLoc_ItensLoc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PrecoLoc_ItensLoc, "PrecoLoc_ItensLoc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PrecoLoc_ItensLoc, "PrecoLoc_ItensLoc"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime is a value type, so this property has no Nothing state of its own. A null column
	''' can be detected with IsColumnNull or read through s_DataIni_ItensLoc, which returns
	''' String.Empty for it.
	''' </summary>
	Public Overridable Property DataIni_ItensLoc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataIni_ItensLoc, "DataIni_ItensLoc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataIni_ItensLoc, "DataIni_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property DataFim_ItensLoc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_ItensLoc, "DataFim_ItensLoc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataFim_ItensLoc, "DataFim_ItensLoc"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte holds 0 to 255, so only values in that range can be assigned through this property.
	''' Text set through s_Status_ItensLoc is converted by SetByteAsString before it reaches this
	''' setter.
	''' </summary>
	Public Overridable Property Status_ItensLoc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Status_ItensLoc, "Status_ItensLoc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Status_ItensLoc, "Status_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_ItensLoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ItensLoc, "UsrAlt_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_ItensLoc, "UsrAlt_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_ItensLoc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_ItensLoc, "DataAlt_ItensLoc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_ItensLoc, "DataAlt_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property UsrEntr_ItensLoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrEntr_ItensLoc, "UsrEntr_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrEntr_ItensLoc, "UsrEntr_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property UsrDev_ItensLoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrDev_ItensLoc, "UsrDev_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrDev_ItensLoc, "UsrDev_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property DataEntr_ItensLoc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEntr_ItensLoc, "DataEntr_ItensLoc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataEntr_ItensLoc, "DataEntr_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property DataDev_ItensLoc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataDev_ItensLoc, "DataDev_ItensLoc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataDev_ItensLoc, "DataDev_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property Obs_ItensLoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obs_ItensLoc, "Obs_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obs_ItensLoc, "Obs_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_ItensLoc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_ItensLoc, "Anexos_ItensLoc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_ItensLoc, "Anexos_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property UsrReceb_ItensLoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrReceb_ItensLoc, "UsrReceb_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrReceb_ItensLoc, "UsrReceb_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property DataReceb_ItensLoc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataReceb_ItensLoc, "DataReceb_ItensLoc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataReceb_ItensLoc, "DataReceb_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property DataCadReceb_ItensLoc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCadReceb_ItensLoc, "DataCadReceb_ItensLoc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCadReceb_ItensLoc, "DataCadReceb_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property ObsReceb_ItensLoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObsReceb_ItensLoc, "ObsReceb_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObsReceb_ItensLoc, "ObsReceb_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property ObsDev_ItensLoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObsDev_ItensLoc, "ObsDev_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObsDev_ItensLoc, "ObsDev_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property CodRespEq_ItensLoc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodRespEq_ItensLoc, "CodRespEq_ItensLoc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodRespEq_ItensLoc, "CodRespEq_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property DataRespEq_ItensLoc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRespEq_ItensLoc, "DataRespEq_ItensLoc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataRespEq_ItensLoc, "DataRespEq_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property CodLocArm_ItensLoc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodLocArm_ItensLoc, "CodLocArm_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodLocArm_ItensLoc, "CodLocArm_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property QtdeTempoLoc_ItensLoc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeTempoLoc_ItensLoc, "QtdeTempoLoc_ItensLoc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeTempoLoc_ItensLoc, "QtdeTempoLoc_ItensLoc"), Value)
		End Set
	End Property

	''' <summary>
	''' Unlike its neighbours, this column name ends in _Pat. The literal passed to GetField has to
	''' match the column exactly as it is named in the loaded data.
	''' </summary>
	Public Overridable Property PrecoLocImprodutivo_Pat() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PrecoLocImprodutivo_Pat, "PrecoLocImprodutivo_Pat"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PrecoLocImprodutivo_Pat, "PrecoLocImprodutivo_Pat"), Value)
		End Set
	End Property

	Public Overridable Property ValorAcresc_ItensLoc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorAcresc_ItensLoc, "ValorAcresc_ItensLoc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorAcresc_ItensLoc, "ValorAcresc_ItensLoc"), Value)
		End Set
	End Property

	Public Overridable Property ValorDesc_ItensLoc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorDesc_ItensLoc, "ValorDesc_ItensLoc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorDesc_ItensLoc, "ValorDesc_ItensLoc"), Value)
		End Set
	End Property

	''' <summary>
	''' There is no setter, so this class offers no way to assign the value; it only exposes what
	''' was loaded into the entity.
	''' </summary>
	Public Overridable ReadOnly Property ValorTotal_ItensLoc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTotal_ItensLoc, "ValorTotal_ItensLoc"))
		End Get
	End Property

	''' <summary>
	''' String view of EmpLoc_ItensLoc. A null column reads as String.Empty instead of going through
	''' GetShort, and assigning String.Empty marks the column null. Any other text is converted by
	''' SetShortAsString and stored through the typed property, so both properties share one value.
	''' </summary>
	Public Overridable Property s_EmpLoc_ItensLoc() As String
		Get
			' The null test uses ColumnNames rather than the fields member. It runs before
			' GetField, so no conversion is attempted on a null value.
			If IsColumnNull(ColumnNames.EmpLoc_ItensLoc) Then Return String.Empty
			Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpLoc_ItensLoc, "EmpLoc_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			' VB's = on strings treats Nothing as equal to an empty string, so assigning Nothing
			' also nulls the column. Whitespace such as " " is not empty and goes to the
			' conversion.
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.EmpLoc_ItensLoc)
			Else
				Me.EmpLoc_ItensLoc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraLoc_ItensLoc() As String
		Get
			If IsColumnNull(ColumnNames.ObraLoc_ItensLoc) Then Return String.Empty
			' On read, this wrapper still tells null apart from a stored empty value only through
			' IsColumnNull. On write, an empty string always becomes null, so an empty ObraLoc
			' cannot be stored through this property.
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraLoc_ItensLoc, "ObraLoc_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.ObraLoc_ItensLoc)
			Else
				Me.ObraLoc_ItensLoc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodLoc_ItensLoc() As String
		Get
			If IsColumnNull(ColumnNames.CodLoc_ItensLoc) Then Return String.Empty
			' Setting "42" passes through SetIntegerAsString and then the CodLoc_ItensLoc setter.
			' Setting "" calls SetColumnNull instead, so a later read of this property returns
			' String.Empty.
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodLoc_ItensLoc, "CodLoc_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.CodLoc_ItensLoc)
			Else
				Me.CodLoc_ItensLoc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPat_ItensLoc() As String
		Get
			If IsColumnNull(ColumnNames.NumPat_ItensLoc) Then Return String.Empty
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPat_ItensLoc, "NumPat_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.NumPat_ItensLoc)
			Else
				Me.NumPat_ItensLoc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodIns_ItensLoc() As String
		Get
			If IsColumnNull(ColumnNames.CodIns_ItensLoc) Then Return String.Empty
			' The same empty-means-null rule holds for this text column: an empty CodIns can only
			' be written through the typed CodIns_ItensLoc property.
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_ItensLoc, "CodIns_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.CodIns_ItensLoc)
			Else
				Me.CodIns_ItensLoc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumSolic_ItensLoc() As String
		Get
			If IsColumnNull(ColumnNames.NumSolic_ItensLoc) Then Return String.Empty
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSolic_ItensLoc, "NumSolic_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.NumSolic_ItensLoc)
			Else
				Me.NumSolic_ItensLoc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PrecoLoc_ItensLoc() As String
		Get
			If IsColumnNull(ColumnNames.PrecoLoc_ItensLoc) Then Return String.Empty
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PrecoLoc_ItensLoc, "PrecoLoc_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.PrecoLoc_ItensLoc)
			Else
				Me.PrecoLoc_ItensLoc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataIni_ItensLoc() As String
		Get
			If IsColumnNull(ColumnNames.DataIni_ItensLoc) Then Return String.Empty
			' This is the string route to a possibly null DataIni. The typed DataIni_ItensLoc
			' property cannot return Nothing.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataIni_ItensLoc, "DataIni_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.DataIni_ItensLoc)
			Else
				Me.DataIni_ItensLoc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFim_ItensLoc() As String
		Get
			If IsColumnNull(ColumnNames.DataFim_ItensLoc) Then Return String.Empty
			' Follows the same pattern as s_DataIni_ItensLoc: String.Empty when the column is
			' null, otherwise the text from GetDateTimeAsString.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_ItensLoc, "DataFim_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.DataFim_ItensLoc)
			Else
				Me.DataFim_ItensLoc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null and empty rules as s_EmpLoc_ItensLoc, converting with GetByteAsString and
	''' SetByteAsString. The value written through SetByteAsString is then assigned to the Byte
	''' property Status_ItensLoc.
	''' </summary>
	Public Overridable Property s_Status_ItensLoc() As String
		Get
			If IsColumnNull(ColumnNames.Status_ItensLoc) Then Return String.Empty
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_ItensLoc, "Status_ItensLoc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.Status_ItensLoc)
			Else
				Me.Status_ItensLoc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

End Class
