' Maps rows of the BoletoConfirmado table onto typed properties, on top of the SqlClientEntity
' base, which runs the queries and holds the row data. The constructor sets QuerySource, and both
' load methods build their SQL from it. LoadByPrimaryKey builds a parameter dictionary and joins
' the text made from it with a WHERE condition that the base class supplies, then passes text and
' dictionary together to LoadFromSql. Each property reads and writes one column: it resolves the
' field through GetField, from a member of the shared fields object plus the column name as a
' string, then uses the base getter and setter that match its type. The class is MustInherit and
' Partial, so it is used through a derived class.
Partial Public MustInherit Class _BoletoConfirmado
	Inherits Talledex.UAU.DAL.SqlClientEntity

		''' <summary>
		''' Holds one member per column. Every property passes that member to GetField together with
		''' the column name as a string, so both must refer to the same column: renaming a column
		''' means changing the member and the quoted name together.
		''' </summary>
		Private fields as New MyFields()		
		Private _whereClause as WhereClause = Nothing	
		Private _aggregateClause as AggregateClause = Nothing	
		Private _joins as JoinsProxy = Nothing

		Public Sub New() 
			' Both load methods read this value as the table name. LoadAll inserts it bare and
			' LoadByPrimaryKey wraps it in square brackets, so changing it affects both queries.
			Me.QuerySource = "BoletoConfirmado"
		End Sub

		Public Overrides Sub AddNew()
			' Adds nothing to the base behaviour; because it is an override, classes derived from
			' this one can override it again.
			MyBase.AddNew()
		End Sub

	Public Function LoadAll() As Boolean
	
        ' Runs "SELECT * FROM BoletoConfirmado" as plain command text with no parameter
        ' dictionary, and returns the base method's Boolean result unchanged.
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), Nothing, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' The key is made of three columns and all three values are required; the argument types
	''' Int16, Int32 and Int64 match the Banco_Bol, Num_Bol and SeuNum_Bol properties.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Banco_Bol As Int16, Num_Bol As Int32, SeuNum_Bol As Int64) As Boolean

		Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim whereSql As String = ""
		' ListDictionary keeps insertion order, so the parameters reach CriaDeclaracaoParametros
		' and LoadFromSql in the order SeuNum_Bol, Banco_Bol, Num_Bol rather than in argument
		' order. Reordering these lines changes the order of both the generated text and the bound
		' values.
		parameters.Add(_BoletoConfirmado.Parameters.SeuNum_Bol, SeuNum_Bol)		
		parameters.Add(_BoletoConfirmado.Parameters.Banco_Bol, Banco_Bol)		
		parameters.Add(_BoletoConfirmado.Parameters.Num_Bol, Num_Bol)
		
		' Text built from the same dictionary goes at the start of the command, ahead of the
		' SELECT, so everything it defines comes before the query that follows.
		Dim sql as String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' whereSql is still the empty string at this point, so sql ends with "WHERE " and the
		' condition is added only in the return statement.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql
		' Example: LoadByPrimaryKey(1, 20, 300) sends the parameter text, then "SELECT * FROM
		' [BoletoConfirmado] WHERE ", then the condition returned here. The values 300, 1 and 20
		' travel in the dictionary, not inside the SQL string.
		whereSql = MyBase.GetWherePrimaryKey()
		
        ' The same dictionary that produced the leading text is passed here, so the values bound
        ' at run time line up with that text.
        Return MyBase.LoadFromSql((sql + whereSql), parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	'<summary>
	'Retorna uma referência para uma estrutura que contém os nomes das colunas.
	'</summary>
	Public Function ColumnNamesCOM() As BoletoConfirmadoColumnNames
		' A Static local in an instance method exists once per instance and keeps its value
		' between calls. The first call creates the object and later calls return that same
		' reference, so every caller on this instance shares one BoletoConfirmadoColumnNames.
		Static em As BoletoConfirmadoColumnNames
		If em Is Nothing Then
			em = New BoletoConfirmadoColumnNames()
		End If
		Return em
	End Function

	''' <summary>
	''' Pattern used by every property: GetField resolves the field from the fields member and the
	''' column name, then a type-specific helper converts the value. Int64 uses GetLong/SetLong,
	''' Int32 uses GetInteger, and Int16 uses GetShort, so changing a property's type means changing
	''' both helper calls with it.
	''' </summary>
	Public Overridable Property [SeuNum_Bol] As Int64 
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.SeuNum_Bol, "SeuNum_Bol"))
		End Get
		Set
			MyBase.SetLong(MyBase.GetField(fields.SeuNum_Bol, "SeuNum_Bol"), value)
		End Set
	End Property

	''' <summary>
	''' One of the three key columns used by LoadByPrimaryKey; its Int16 width matches that method's
	''' Banco_Bol argument.
	''' </summary>
	Public Overridable Property [Banco_Bol] As Int16 
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Banco_Bol, "Banco_Bol"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Banco_Bol, "Banco_Bol"), value)
		End Set
	End Property

	''' <summary>
	''' Key column paired with Banco_Bol and SeuNum_Bol; its Int32 width matches the Num_Bol
	''' argument of LoadByPrimaryKey.
	''' </summary>
	Public Overridable Property [Num_Bol] As Int32 
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_Bol, "Num_Bol"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Num_Bol, "Num_Bol"), value)
		End Set
	End Property

	Public Overridable Property [NumDoc_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumDoc_Bol, "NumDoc_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NumDoc_Bol, "NumDoc_Bol"), value)
		End Set
	End Property

	Public Overridable Property [Aceite_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Aceite_Bol, "Aceite_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Aceite_Bol, "Aceite_Bol"), value)
		End Set
	End Property

	Public Overridable Property [Especie_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Especie_Bol, "Especie_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Especie_Bol, "Especie_Bol"), value)
		End Set
	End Property

	Public Overridable Property [Carteira_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Carteira_Bol, "Carteira_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Carteira_Bol, "Carteira_Bol"), value)
		End Set
	End Property

	Public Overridable Property [EspecieDoc_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EspecieDoc_Bol, "EspecieDoc_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.EspecieDoc_Bol, "EspecieDoc_Bol"), value)
		End Set
	End Property

	Public Overridable Property [AgCodCed_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.AgCodCed_Bol, "AgCodCed_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.AgCodCed_Bol, "AgCodCed_Bol"), value)
		End Set
	End Property

	Public Overridable Property [NossoNum_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NossoNum_Bol, "NossoNum_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NossoNum_Bol, "NossoNum_Bol"), value)
		End Set
	End Property

	''' <summary>
	''' Amounts are held as Double through GetDouble/SetDouble, which is binary floating point: 0.1
	''' + 0.2 does not equal 0.3 exactly, so compare or sum these values with a tolerance or after
	''' rounding.
	''' </summary>
	Public Overridable Property [ValDesconto_Bol] As Double 
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDesconto_Bol, "ValDesconto_Bol"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValDesconto_Bol, "ValDesconto_Bol"), value)
		End Set
	End Property

	Public Overridable Property [ValDeducao_Bol] As Double 
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDeducao_Bol, "ValDeducao_Bol"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValDeducao_Bol, "ValDeducao_Bol"), value)
		End Set
	End Property

	Public Overridable Property [ValMoraMulta_Bol] As Double 
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValMoraMulta_Bol, "ValMoraMulta_Bol"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValMoraMulta_Bol, "ValMoraMulta_Bol"), value)
		End Set
	End Property

	Public Overridable Property [ValAcrescimo_Bol] As Double 
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValAcrescimo_Bol, "ValAcrescimo_Bol"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValAcrescimo_Bol, "ValAcrescimo_Bol"), value)
		End Set
	End Property

	Public Overridable Property [ValCobrado_Bol] As Double 
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCobrado_Bol, "ValCobrado_Bol"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValCobrado_Bol, "ValCobrado_Bol"), value)
		End Set
	End Property

	Public Overridable Property [ValDoc_Bol] As Double 
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDoc_Bol, "ValDoc_Bol"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValDoc_Bol, "ValDoc_Bol"), value)
		End Set
	End Property

	''' <summary>
	''' Dates go through GetDateTime/SetDateTime; what a NULL column reads back as is decided by
	''' that base helper, not here.
	''' </summary>
	Public Overridable Property [DataCorrecao_Bol] As DateTime 
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCorrecao_Bol, "DataCorrecao_Bol"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataCorrecao_Bol, "DataCorrecao_Bol"), value)
		End Set
	End Property

	Public Overridable Property [UsoBanco_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsoBanco_Bol, "UsoBanco_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsoBanco_Bol, "UsoBanco_Bol"), value)
		End Set
	End Property

	Public Overridable Property [ClienteVen_Bol] As Int32 
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ClienteVen_Bol, "ClienteVen_Bol"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.ClienteVen_Bol, "ClienteVen_Bol"), value)
		End Set
	End Property

	Public Overridable Property [Empresa_Bol] As Int16 
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Bol, "Empresa_Bol"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Bol, "Empresa_Bol"), value)
		End Set
	End Property

	Public Overridable Property [ContaBanco_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ContaBanco_Bol, "ContaBanco_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ContaBanco_Bol, "ContaBanco_Bol"), value)
		End Set
	End Property

	''' <summary>
	''' Read and written through GetBoolean/SetBoolean; any mapping between the stored column value
	''' and True/False is done by the base helpers.
	''' </summary>
	Public Overridable Property [BoletoParcial_Bol] As Boolean 
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.BoletoParcial_Bol, "BoletoParcial_Bol"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.BoletoParcial_Bol, "BoletoParcial_Bol"), value)
		End Set
	End Property

	Public Overridable Property [LinhaDigitavel_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.LinhaDigitavel_Bol, "LinhaDigitavel_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.LinhaDigitavel_Bol, "LinhaDigitavel_Bol"), value)
		End Set
	End Property

	Public Overridable Property [DataEmis_Bol] As DateTime 
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEmis_Bol, "DataEmis_Bol"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataEmis_Bol, "DataEmis_Bol"), value)
		End Set
	End Property

	Public Overridable Property [DataGera_Bol] As DateTime 
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataGera_Bol, "DataGera_Bol"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataGera_Bol, "DataGera_Bol"), value)
		End Set
	End Property

	Public Overridable Property [NumArq_Bol] As Int32 
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumArq_Bol, "NumArq_Bol"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumArq_Bol, "NumArq_Bol"), value)
		End Set
	End Property

	Public Overridable Property [LocalPgto_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.LocalPgto_Bol, "LocalPgto_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.LocalPgto_Bol, "LocalPgto_Bol"), value)
		End Set
	End Property

	Public Overridable Property [Instrucao_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Instrucao_Bol, "Instrucao_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Instrucao_Bol, "Instrucao_Bol"), value)
		End Set
	End Property

	Public Overridable Property [CampoLivre_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CampoLivre_Bol, "CampoLivre_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CampoLivre_Bol, "CampoLivre_Bol"), value)
		End Set
	End Property

	Public Overridable Property [DataVenc_Bol] As DateTime 
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataVenc_Bol, "DataVenc_Bol"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataVenc_Bol, "DataVenc_Bol"), value)
		End Set
	End Property

	Public Overridable Property [ValDiaAtraso_Bol] As Double 
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDiaAtraso_Bol, "ValDiaAtraso_Bol"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValDiaAtraso_Bol, "ValDiaAtraso_Bol"), value)
		End Set
	End Property

	Public Overridable Property [ValMultaAtraso_Bol] As Double 
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValMultaAtraso_Bol, "ValMultaAtraso_Bol"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValMultaAtraso_Bol, "ValMultaAtraso_Bol"), value)
		End Set
	End Property

	Public Overridable Property [InstrucaoImp_Bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.InstrucaoImp_Bol, "InstrucaoImp_Bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.InstrucaoImp_Bol, "InstrucaoImp_Bol"), value)
		End Set
	End Property

	''' <summary>
	''' Byte properties hold 0 to 255; assigning a wider integer outside that range throws
	''' OverflowException during the VB conversion, before SetByte is reached.
	''' </summary>
	Public Overridable Property [StatusBanco_Bol] As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.StatusBanco_Bol, "StatusBanco_Bol"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.StatusBanco_Bol, "StatusBanco_Bol"), value)
		End Set
	End Property

	''' <summary>
	''' From this column on, several names end in a lower-case "_bol"; the member, the string passed
	''' to GetField and the property name are spelled identically, and edits should keep them that
	''' way.
	''' </summary>
	Public Overridable Property [CedenteRemessa_bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CedenteRemessa_bol, "CedenteRemessa_bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CedenteRemessa_bol, "CedenteRemessa_bol"), value)
		End Set
	End Property

	Public Overridable Property [EnviaPorEmail_bol] As Boolean 
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.EnviaPorEmail_bol, "EnviaPorEmail_bol"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.EnviaPorEmail_bol, "EnviaPorEmail_bol"), value)
		End Set
	End Property

	Public Overridable Property [DataEnvioPorEmail_bol] As DateTime 
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEnvioPorEmail_bol, "DataEnvioPorEmail_bol"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataEnvioPorEmail_bol, "DataEnvioPorEmail_bol"), value)
		End Set
	End Property

	''' <summary>
	''' Stored as Byte like StatusBanco_Bol and TipoInsc_bol, so the same 0 to 255 range and
	''' overflow behaviour apply.
	''' </summary>
	Public Overridable Property [TipoCobranca_bol] As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoCobranca_bol, "TipoCobranca_bol"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.TipoCobranca_bol, "TipoCobranca_bol"), value)
		End Set
	End Property

	Public Overridable Property [DataReenvioPorEmail_bol] As DateTime 
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataReenvioPorEmail_bol, "DataReenvioPorEmail_bol"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataReenvioPorEmail_bol, "DataReenvioPorEmail_bol"), value)
		End Set
	End Property

	Public Overridable Property [EmpresaPcb_bol] As Int16 
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaPcb_bol, "EmpresaPcb_bol"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.EmpresaPcb_bol, "EmpresaPcb_bol"), value)
		End Set
	End Property

	Public Overridable Property [NumPcb_bol] As Int32 
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPcb_bol, "NumPcb_bol"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumPcb_bol, "NumPcb_bol"), value)
		End Set
	End Property

	Public Overridable Property [Origem_bol] As Int32 
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Origem_bol, "Origem_bol"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Origem_bol, "Origem_bol"), value)
		End Set
	End Property

	Public Overridable Property [Agencia_bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Agencia_bol, "Agencia_bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Agencia_bol, "Agencia_bol"), value)
		End Set
	End Property

	Public Overridable Property [Convenio_bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Convenio_bol, "Convenio_bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Convenio_bol, "Convenio_bol"), value)
		End Set
	End Property

	Public Overridable Property [TipoInsc_bol] As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoInsc_bol, "TipoInsc_bol"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.TipoInsc_bol, "TipoInsc_bol"), value)
		End Set
	End Property

	''' <summary>
	''' To add another column, follow the same pattern: a member in fields, plus a property that
	''' passes that member and the exact column name to GetField and uses the helper pair for its
	''' type.
	''' </summary>
	Public Overridable Property [CGC_bol] As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CGC_bol, "CGC_bol"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CGC_bol, "CGC_bol"), value)
		End Set
	End Property

End Class
