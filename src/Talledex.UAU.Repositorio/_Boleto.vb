' Maps the Boleto table onto an entity object built on SqlClientEntity. The constructor sets
' QuerySource, and both load methods use it as the table name. The load methods build their SQL
' text and hand it, with a parameter list, to the base LoadFromSql. Each column is exposed as an
' overridable property. Its getter and setter pass the matching member of the shared MyFields
' instance, together with the column name as a string, to the base GetField, then read or write
' the value with the base accessor for the property's type.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _Boleto
	Inherits SqlClientEntity

	''' <summary>
	''' Each entity creates one MyFields instance when it is built. Every property passes one of its
	''' members and a column name to GetField, so a property's member and its literal name must stay
	''' paired when columns are added or renamed.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

		''' <summary>
		''' Sets the table name before any load. LoadAll and LoadByPrimaryKey both read QuerySource,
		''' so a subclass that assigns another name after this constructor runs makes both methods
		''' query that source instead.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "Boleto"
		End Sub

	''' <summary>
	''' Overrides the base AddNew but only forwards to it, so adding a row behaves exactly as in
	''' SqlClientEntity. Subclasses can override it again to add steps before or after the base
	''' call.
	''' </summary>
	Public Overrides Sub AddNew()
        MyBase.AddNew()
	End Sub
	

	''' <summary>
	''' Loads every row of QuerySource with a plain text command and no parameters. The table name
	''' is concatenated without square brackets, unlike in LoadByPrimaryKey. The Boolean result is
	''' whatever LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean

		' Left as Nothing rather than an empty ListDictionary, so LoadFromSql receives Nothing for
		' the parameter list.
		Dim parameters As ListDictionary = Nothing
		
	    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource,parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Loads one row chosen by the bank number and SeuNum_Bol. The final command text is, in order:
	''' the text returned by CriaDeclaracaoParametros, then SELECT * FROM [Boleto] WHERE, then the
	''' text from the base GetWherePrimaryKey. It is sent together with the same parameter list
	''' built here.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Banco_Bol As Short,  ByVal SeuNum_Bol As Long) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim sqlText As String = "" 

		' SeuNum_Bol is added before Banco_Bol, and ListDictionary keeps insertion order, so any
		' code that walks this list sees them in that order.
		parameters.Add(_Boleto.Parameters.SeuNum_Bol, SeuNum_Bol)
		parameters.Add(_Boleto.Parameters.Banco_Bol, Banco_Bol)
        Dim declaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		    ' sqlText is appended here before it has been assigned from GetWherePrimaryKey, so the
		    ' key condition is not part of this string. The condition only joins the statement in
		    ' the Return line.
		    declaracao += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlText

		    ' Must run before the Return, which appends this result directly after the WHERE
		    ' keyword built above. Dropping that append would leave the statement ending in WHERE.
		    sqlText = MyBase.GetWherePrimaryKey()

			Return MyBase.LoadFromSql(declaracao + sqlText, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The Static local lives in an instance method, so each _Boleto object has its own copy. It
	''' creates one BoletoColumnNames on its first call and returns that same object on every later
	''' call.
	''' </summary>
	Public Function ColumnNamesCOM() As BoletoColumnNames
		Static columnNames As BoletoColumnNames
		If columnNames Is Nothing Then
			columnNames = New BoletoColumnNames
		End If
		Return columnNames
	End Function

	''' <summary>
	''' SeuNum_Bol and Banco_Bol are the two values LoadByPrimaryKey takes to select a single row.
	''' This one is a Long read and written through GetLong and SetLong.
	''' </summary>
	Public Overridable Property SeuNum_Bol() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(Me.fields.SeuNum_Bol, "SeuNum_Bol"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(Me.fields.SeuNum_Bol, "SeuNum_Bol"), Value)
		End Set
	End Property

	''' <summary>
	''' Declared Short, so only -32768 to 32767 can be stored through this property or passed as the
	''' bank number to LoadByPrimaryKey.
	''' </summary>
	Public Overridable Property Banco_Bol() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_Bol, "Banco_Bol"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Banco_Bol, "Banco_Bol"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime columns use GetDateTime and SetDateTime. DateTime is a value type, so assigning
	''' Nothing to this property in VB passes DateTime.MinValue rather than a null.
	''' </summary>
	Public Overridable Property DataEmis_Bol() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataEmis_Bol, "DataEmis_Bol"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataEmis_Bol, "DataEmis_Bol"), Value)
		End Set
	End Property

	Public Overridable Property DataGera_Bol() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataGera_Bol, "DataGera_Bol"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataGera_Bol, "DataGera_Bol"), Value)
		End Set
	End Property

	Public Overridable Property NumArq_Bol() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumArq_Bol, "NumArq_Bol"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumArq_Bol, "NumArq_Bol"), Value)
		End Set
	End Property

	''' <summary>
	''' String columns go through GetString and SetString. Every String property below follows the
	''' same pattern, changing only the MyFields member and the column name literal.
	''' </summary>
	Public Overridable Property LocalPgto_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.LocalPgto_Bol, "LocalPgto_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.LocalPgto_Bol, "LocalPgto_Bol"), Value)
		End Set
	End Property

	Public Overridable Property NumDoc_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.NumDoc_Bol, "NumDoc_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.NumDoc_Bol, "NumDoc_Bol"), Value)
		End Set
	End Property

	Public Overridable Property Aceite_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Aceite_Bol, "Aceite_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Aceite_Bol, "Aceite_Bol"), Value)
		End Set
	End Property

	Public Overridable Property Especie_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Especie_Bol, "Especie_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Especie_Bol, "Especie_Bol"), Value)
		End Set
	End Property

	Public Overridable Property Carteira_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Carteira_Bol, "Carteira_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Carteira_Bol, "Carteira_Bol"), Value)
		End Set
	End Property

	Public Overridable Property EspecieDoc_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.EspecieDoc_Bol, "EspecieDoc_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.EspecieDoc_Bol, "EspecieDoc_Bol"), Value)
		End Set
	End Property

	Public Overridable Property AgCodCed_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.AgCodCed_Bol, "AgCodCed_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.AgCodCed_Bol, "AgCodCed_Bol"), Value)
		End Set
	End Property

	Public Overridable Property NossoNum_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.NossoNum_Bol, "NossoNum_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.NossoNum_Bol, "NossoNum_Bol"), Value)
		End Set
	End Property

	''' <summary>
	''' Double columns are binary floating point. A value such as 0.1 is held as the nearest double,
	''' so sums of several amounts read through these properties can differ from exact decimal
	''' totals in the last digits.
	''' </summary>
	Public Overridable Property ValDesconto_Bol() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValDesconto_Bol, "ValDesconto_Bol"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValDesconto_Bol, "ValDesconto_Bol"), Value)
		End Set
	End Property

	Public Overridable Property ValDeducao_Bol() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValDeducao_Bol, "ValDeducao_Bol"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValDeducao_Bol, "ValDeducao_Bol"), Value)
		End Set
	End Property

	Public Overridable Property ValMoraMulta_Bol() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValMoraMulta_Bol, "ValMoraMulta_Bol"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValMoraMulta_Bol, "ValMoraMulta_Bol"), Value)
		End Set
	End Property

	Public Overridable Property ValAcrescimo_Bol() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAcrescimo_Bol, "ValAcrescimo_Bol"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValAcrescimo_Bol, "ValAcrescimo_Bol"), Value)
		End Set
	End Property

	Public Overridable Property ValCobrado_Bol() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCobrado_Bol, "ValCobrado_Bol"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValCobrado_Bol, "ValCobrado_Bol"), Value)
		End Set
	End Property

	Public Overridable Property ValDoc_Bol() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValDoc_Bol, "ValDoc_Bol"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValDoc_Bol, "ValDoc_Bol"), Value)
		End Set
	End Property

	Public Overridable Property Instrucao_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Instrucao_Bol, "Instrucao_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Instrucao_Bol, "Instrucao_Bol"), Value)
		End Set
	End Property

	Public Overridable Property CampoLivre_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CampoLivre_Bol, "CampoLivre_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CampoLivre_Bol, "CampoLivre_Bol"), Value)
		End Set
	End Property

	Public Overridable Property DataCorrecao_Bol() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCorrecao_Bol, "DataCorrecao_Bol"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCorrecao_Bol, "DataCorrecao_Bol"), Value)
		End Set
	End Property

	Public Overridable Property UsoBanco_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsoBanco_Bol, "UsoBanco_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsoBanco_Bol, "UsoBanco_Bol"), Value)
		End Set
	End Property

	Public Overridable Property ClienteVen_Bol() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.ClienteVen_Bol, "ClienteVen_Bol"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.ClienteVen_Bol, "ClienteVen_Bol"), Value)
		End Set
	End Property

	''' <summary>
	''' The column literal ends in a lowercase bol, as do several later ones, and the MyFields
	''' member uses the same spelling. Keep both exactly as written when editing.
	''' </summary>
	Public Overridable Property DataVenc_bol() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataVenc_bol, "DataVenc_bol"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataVenc_bol, "DataVenc_bol"), Value)
		End Set
	End Property

	Public Overridable Property ValDiaAtraso_Bol() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValDiaAtraso_Bol, "ValDiaAtraso_Bol"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValDiaAtraso_Bol, "ValDiaAtraso_Bol"), Value)
		End Set
	End Property

	Public Overridable Property ValMultaAtraso_Bol() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValMultaAtraso_Bol, "ValMultaAtraso_Bol"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValMultaAtraso_Bol, "ValMultaAtraso_Bol"), Value)
		End Set
	End Property

	Public Overridable Property Empresa_bol() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_bol, "Empresa_bol"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_bol, "Empresa_bol"), Value)
		End Set
	End Property

	Public Overridable Property ContaBanco_bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ContaBanco_bol, "ContaBanco_bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ContaBanco_bol, "ContaBanco_bol"), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean columns use GetBoolean and SetBoolean; EnviaPorEmail_bol and RegistroOnLine_Bol
	''' follow the same pattern.
	''' </summary>
	Public Overridable Property BoletoParcial_bol() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.BoletoParcial_bol, "BoletoParcial_bol"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.BoletoParcial_bol, "BoletoParcial_bol"), Value)
		End Set
	End Property

	Public Overridable Property InstrucaoImp_bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.InstrucaoImp_bol, "InstrucaoImp_bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.InstrucaoImp_bol, "InstrucaoImp_bol"), Value)
		End Set
	End Property

	Public Overridable Property LinhaDigitavel_Bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.LinhaDigitavel_Bol, "LinhaDigitavel_Bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.LinhaDigitavel_Bol, "LinhaDigitavel_Bol"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_Bol() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_Bol, "DataAlt_Bol"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_Bol, "DataAlt_Bol"), Value)
		End Set
	End Property

	Public Overridable Property CedenteRemessa_bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CedenteRemessa_bol, "CedenteRemessa_bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CedenteRemessa_bol, "CedenteRemessa_bol"), Value)
		End Set
	End Property

	Public Overridable Property EnviaPorEmail_bol() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.EnviaPorEmail_bol, "EnviaPorEmail_bol"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.EnviaPorEmail_bol, "EnviaPorEmail_bol"), Value)
		End Set
	End Property

	Public Overridable Property DataEnvioPorEmail_bol() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataEnvioPorEmail_bol, "DataEnvioPorEmail_bol"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataEnvioPorEmail_bol, "DataEnvioPorEmail_bol"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte columns accept only 0 to 255 through the setter. Converting a larger Integer to Byte in
	''' the caller raises OverflowException before the setter runs, for example CByte(300).
	''' </summary>
	Public Overridable Property TipoCobranca_bol() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoCobranca_bol, "TipoCobranca_bol"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoCobranca_bol, "TipoCobranca_bol"), Value)
		End Set
	End Property

	Public Overridable Property DataReenvioPorEmail_bol() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataReenvioPorEmail_bol, "DataReenvioPorEmail_bol"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataReenvioPorEmail_bol, "DataReenvioPorEmail_bol"), Value)
		End Set
	End Property

	Public Overridable Property EmpresaPcb_bol() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaPcb_bol, "EmpresaPcb_bol"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaPcb_bol, "EmpresaPcb_bol"), Value)
		End Set
	End Property

	Public Overridable Property NumPcb_bol() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPcb_bol, "NumPcb_bol"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumPcb_bol, "NumPcb_bol"), Value)
		End Set
	End Property

	Public Overridable Property Origem_bol() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Origem_bol, "Origem_bol"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Origem_bol, "Origem_bol"), Value)
		End Set
	End Property

	Public Overridable Property Agencia_bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Agencia_bol, "Agencia_bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Agencia_bol, "Agencia_bol"), Value)
		End Set
	End Property

	Public Overridable Property Convenio_bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Convenio_bol, "Convenio_bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Convenio_bol, "Convenio_bol"), Value)
		End Set
	End Property

	Public Overridable Property TipoInsc_bol() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoInsc_bol, "TipoInsc_bol"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoInsc_bol, "TipoInsc_bol"), Value)
		End Set
	End Property

	Public Overridable Property CGC_bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CGC_bol, "CGC_bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CGC_bol, "CGC_bol"), Value)
		End Set
	End Property

	Public Overridable Property RegistroOnLine_Bol() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.RegistroOnLine_Bol, "RegistroOnLine_Bol"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.RegistroOnLine_Bol, "RegistroOnLine_Bol"), Value)
		End Set
	End Property

	Public Overridable Property OrigemBoleto_bol() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.OrigemBoleto_bol, "OrigemBoleto_bol"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.OrigemBoleto_bol, "OrigemBoleto_bol"), Value)
		End Set
	End Property

	''' <summary>
	''' Ididc_bol is a Long like SeuNum_Bol and uses the same GetLong and SetLong pair.
	''' </summary>
	Public Overridable Property Ididc_bol() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(Me.fields.Ididc_bol, "Ididc_bol"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(Me.fields.Ididc_bol, "Ididc_bol"), Value)
		End Set
	End Property

	''' <summary>
	''' Stored and returned as a plain String through GetString and SetString; nothing in this class
	''' encodes or decodes the value.
	''' </summary>
	Public Overridable Property BoletoBase64_bol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.BoletoBase64_bol, "BoletoBase64_bol"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.BoletoBase64_bol, "BoletoBase64_bol"), Value)
		End Set
	End Property

End Class 'Boleto
