' Maps the EmpFiscal table onto an entity whose base class, SqlClientEntity, runs the queries and
' stores the field values. The constructor sets QuerySource, and both loaders splice that value
' into their SELECT text, so LoadAll and LoadByPrimaryKey read from whatever table name it holds.
' Each typed property passes its member of the shared fields object and its column name to
' GetField, then reads or writes the result through the base helper that matches its .NET type.
' The s_ properties give a text view of some of those columns: an empty string becomes a database
' null and back, and non-empty text is written through the typed property. Being MustInherit, the
' class is used through a derived concrete class.
Option Strict Off
Option Explicit On 

#Region "Usings"
#End Region


Partial Public MustInherit Class _EmpFiscal
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Propriedades"
	''' <summary>
	''' Used by every typed and string property: each passes its own member of this object, together
	''' with the matching column name, to GetField, so renaming a column means changing both the
	''' MyFields member and the literal.
	''' </summary>
	Private fields As New MyFields	
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused afterwards, so every caller of that
	''' method gets the same EmpFiscalColumnNames instance for this entity.
	''' </summary>
	Private qc As EmpFiscalColumnNames
#End Region

	Public Sub New()
		' Both loaders build their SQL from this value, so it has to name the table; LoadAll
		' inserts it bare while LoadByPrimaryKey wraps it in square brackets.
		Me.QuerySource = "EmpFiscal"
	End Sub


#Region "Submit's"
    Public Overrides Sub AddNew()

        ' Only defers to the base class; no EmpFiscal column gets a value here, so anything a new
        ' row starts with comes from the base or from a derived class.
        MyBase.AddNew()


    End Sub


#End Region

#Region "Seleciona todos os registros da tabela [EmpFiscal]"

    ''' <summary>
    ''' Reads every row and column of the table into the entity and returns the Boolean that the
    ''' base loader reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Left as Nothing because the statement has no placeholders, so LoadFromSql gets no
        ' parameter list to bind.
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

        ' With QuerySource set to EmpFiscal, the text sent is SELECT * FROM EmpFiscal, run as
        ' plain command text.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region


#Region "Carrega a entidade com o [EmpFiscal] a partir de uma chave primária"
    ''' <summary>
    ''' Loads the row whose Empresa_efisc equals the argument. The key is this single Short value,
    ''' and the method returns the base loader's Boolean unchanged.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal Empresa_efisc As Short) As Boolean
        Dim parameters As New System.Collections.Specialized.ListDictionary
        Dim dclParams As String = ""
        Dim whereParams As String = ""

        ' The key value is registered under the name given by _EmpFiscal.Parameters.Empresa_efisc;
        ' CriaDeclaracaoParametros reads this same dictionary next, so the value has to be added
        ' before that call.
        parameters.Add(_EmpFiscal.Parameters.Empresa_efisc, Empresa_efisc)

        ' Builds the parameter declaration text from the dictionary and puts it first, so the
        ' final command is the declarations followed by the query.
        dclParams = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' whereParams is still empty at this point, so this appends only the SELECT up to the
        ' WHERE keyword. The command text is the same for any key value, because the value travels
        ' in the parameters dictionary.
        dclParams &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereParams
        ' Assigned only after the SELECT has been appended, and concatenated once at the return;
        ' moving this assignment above the previous line would put the where text into the command
        ' twice.
        whereParams = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(dclParams & whereParams, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#End Region

	
#Region "ColumnNames"	
	''' <summary>
	''' Shadows hides any base member named ColumnNamesCOM. A caller holding a _EmpFiscal reference
	''' gets this EmpFiscalColumnNames result, while a reference typed as the base class reaches the
	''' base member instead.
	''' </summary>
	Public Shadows Function ColumnNamesCOM() As EmpFiscalColumnNames
        If qc Is Nothing Then
            qc = New EmpFiscalColumnNames()
        End If
        Return qc
    End Function

#End Region	

#Region "Properties" 

	''' <summary>
	''' Holds the key value LoadByPrimaryKey filters on. Like every typed property here, both
	''' accessors go through GetField with the fields member and the column name, then through the
	''' base Short helpers.
	''' </summary>
	Public Overridable Property Empresa_efisc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_efisc, "Empresa_efisc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_efisc, "Empresa_efisc"), value)
		End Set
	End Property
	
	''' <summary>
	''' Stored as Byte, so only values from 0 to 255 can be assigned from code.
	''' </summary>
	Public Overridable Property RegTributario_efisc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.RegTributario_efisc, "RegTributario_efisc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.RegTributario_efisc, "RegTributario_efisc"), value)
		End Set
	End Property
	
	''' <summary>
	''' Writes through SetString even when the value is an empty string, unlike
	''' s_IdentificadorSCP_efisc, which turns empty text into a database null.
	''' </summary>
	Public Overridable Property IdentificadorSCP_efisc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.IdentificadorSCP_efisc, "IdentificadorSCP_efisc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.IdentificadorSCP_efisc, "IdentificadorSCP_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property TipoEscrituracao_efisc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoEscrituracao_efisc, "TipoEscrituracao_efisc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoEscrituracao_efisc, "TipoEscrituracao_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property BuscaReceitaSPED_efisc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BuscaReceitaSPED_efisc, "BuscaReceitaSPED_efisc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BuscaReceitaSPED_efisc, "BuscaReceitaSPED_efisc"), value)
		End Set
	End Property
	
	''' <summary>
	''' Read and written through GetBoolean and SetBoolean; its text form,
	''' s_ReceitaValFuturoSPED_efisc, converts with GetBooleanAsString and SetBooleanAsString.
	''' </summary>
	Public Overridable Property ReceitaValFuturoSPED_efisc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ReceitaValFuturoSPED_efisc, "ReceitaValFuturoSPED_efisc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ReceitaValFuturoSPED_efisc, "ReceitaValFuturoSPED_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property CodigoArb_efisc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoArb_efisc, "CodigoArb_efisc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodigoArb_efisc, "CodigoArb_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property CodigoCMC_efisc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoCMC_efisc, "CodigoCMC_efisc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodigoCMC_efisc, "CodigoCMC_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property NumApiEntrada_efisc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumApiEntrada_efisc, "NumApiEntrada_efisc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumApiEntrada_efisc, "NumApiEntrada_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property NumApiSaida_efisc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumApiSaida_efisc, "NumApiSaida_efisc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumApiSaida_efisc, "NumApiSaida_efisc"), value)
		End Set
	End Property
	
	''' <summary>
	''' Double column; its s_ form converts through GetDoubleAsString and SetDoubleAsString and is
	''' the last text wrapper in this class.
	''' </summary>
	Public Overridable Property PorcCreditoSimplesNacional_efisc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcCreditoSimplesNacional_efisc, "PorcCreditoSimplesNacional_efisc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcCreditoSimplesNacional_efisc, "PorcCreditoSimplesNacional_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property IndObrigatoriedadeECD_efisc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.IndObrigatoriedadeECD_efisc, "IndObrigatoriedadeECD_efisc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.IndObrigatoriedadeECD_efisc, "IndObrigatoriedadeECD_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property EnviarEFDReinf_efisc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.EnviarEFDReinf_efisc, "EnviarEFDReinf_efisc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.EnviarEFDReinf_efisc, "EnviarEFDReinf_efisc"), value)
		End Set
	End Property
	
	''' <summary>
	''' The only DateTime column in the class, going through GetDateTime and SetDateTime; it has no
	''' s_ text wrapper here.
	''' </summary>
	Public Overridable Property DataInicioValidadeReinf_efisc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicioValidadeReinf_efisc, "DataInicioValidadeReinf_efisc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicioValidadeReinf_efisc, "DataInicioValidadeReinf_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property TipoAmbienteReinf_efisc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoAmbienteReinf_efisc, "TipoAmbienteReinf_efisc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoAmbienteReinf_efisc, "TipoAmbienteReinf_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property ContabilizaPagadora_efisc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ContabilizaPagadora_efisc, "ContabilizaPagadora_efisc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ContabilizaPagadora_efisc, "ContabilizaPagadora_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property TipoContribuinteICMS_efisc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoContribuinteICMS_efisc, "TipoContribuinteICMS_efisc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoContribuinteICMS_efisc, "TipoContribuinteICMS_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property NumApiEntradaServ_efisc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumApiEntradaServ_efisc, "NumApiEntradaServ_efisc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumApiEntradaServ_efisc, "NumApiEntradaServ_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property NumApiSaidaServ_efisc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumApiSaidaServ_efisc, "NumApiSaidaServ_efisc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumApiSaidaServ_efisc, "NumApiSaidaServ_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property SerieNFSaidaServ_efisc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.SerieNFSaidaServ_efisc, "SerieNFSaidaServ_efisc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.SerieNFSaidaServ_efisc, "SerieNFSaidaServ_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property CriarDocFiscalProcApuracao_efisc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.CriarDocFiscalProcApuracao_efisc, "CriarDocFiscalProcApuracao_efisc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.CriarDocFiscalProcApuracao_efisc, "CriarDocFiscalProcApuracao_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property EspecieDocFiscalProcApuracao_efisc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EspecieDocFiscalProcApuracao_efisc, "EspecieDocFiscalProcApuracao_efisc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.EspecieDocFiscalProcApuracao_efisc, "EspecieDocFiscalProcApuracao_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property GerarGuiaTributoApuracao_efisc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.GerarGuiaTributoApuracao_efisc, "GerarGuiaTributoApuracao_efisc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.GerarGuiaTributoApuracao_efisc, "GerarGuiaTributoApuracao_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property ParcelarPagamentoApuracao_efisc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ParcelarPagamentoApuracao_efisc, "ParcelarPagamentoApuracao_efisc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ParcelarPagamentoApuracao_efisc, "ParcelarPagamentoApuracao_efisc"), value)
		End Set
	End Property
	
	''' <summary>
	''' The only Integer column in the class, so it uses GetInteger and SetInteger rather than the
	''' Short helpers.
	''' </summary>
	Public Overridable Property QtdeParcelasPgtoApuracao_efisc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.QtdeParcelasPgtoApuracao_efisc, "QtdeParcelasPgtoApuracao_efisc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.QtdeParcelasPgtoApuracao_efisc, "QtdeParcelasPgtoApuracao_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property ValorMinimoPgtoApuracao_efisc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorMinimoPgtoApuracao_efisc, "ValorMinimoPgtoApuracao_efisc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorMinimoPgtoApuracao_efisc, "ValorMinimoPgtoApuracao_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property SerieNFEntradaServ_efisc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.SerieNFEntradaServ_efisc, "SerieNFEntradaServ_efisc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.SerieNFEntradaServ_efisc, "SerieNFEntradaServ_efisc"), value)
		End Set
	End Property
	
	Public Overridable Property ValorMinimoPgtoRET_efisc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorMinimoPgtoRET_efisc, "ValorMinimoPgtoRET_efisc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorMinimoPgtoRET_efisc, "ValorMinimoPgtoRET_efisc"), value)
		End Set
	End Property
	
	''' <summary>
	''' Last typed property. Like every column after PorcCreditoSimplesNacional_efisc, it has no s_
	''' text form in this class, so callers that need text convert the Byte themselves.
	''' </summary>
	Public Overridable Property CalculoICMSDesonerado_efisc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CalculoICMSDesonerado_efisc, "CalculoICMSDesonerado_efisc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CalculoICMSDesonerado_efisc, "CalculoICMSDesonerado_efisc"), value)
		End Set
	End Property
	
#End Region  

#Region "String Properties" 

	''' <summary>
	''' Text view of the key column: a null column reads as an empty string, and any other value is
	''' formatted by GetShortAsString.
	''' </summary>
	Public Overridable Property s_Empresa_efisc As String
		Get
			If MyBase.IsColumnNull("Empresa_efisc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_efisc, "Empresa_efisc"))
			End If
		End Get
		Set(ByVal Value As String)
			' Empty text stands for null. Setting s_Empresa_efisc to an empty string calls
			' SetColumnNull, and a later read returns an empty string again because IsColumnNull
			' is then true.
			If String.Empty = value Then	
				MyBase.SetColumnNull("Empresa_efisc")
			Else
				' Non-empty text is converted by SetShortAsString and then assigned through the
				' typed property, so the write still goes through GetField and SetShort.
				Me.Empresa_efisc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_RegTributario_efisc As String
		Get
			If MyBase.IsColumnNull("RegTributario_efisc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.RegTributario_efisc, "RegTributario_efisc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then	
				MyBase.SetColumnNull("RegTributario_efisc")
			Else
				Me.RegTributario_efisc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Empty and null are merged for this string column: an empty string is never stored through
	''' this property but becomes a database null, and a null column reads back as an empty string.
	''' </summary>
	Public Overridable Property s_IdentificadorSCP_efisc As String
		Get
			If MyBase.IsColumnNull("IdentificadorSCP_efisc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.IdentificadorSCP_efisc, "IdentificadorSCP_efisc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then	
				MyBase.SetColumnNull("IdentificadorSCP_efisc")
			Else
				Me.IdentificadorSCP_efisc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_TipoEscrituracao_efisc As String
		Get
			If MyBase.IsColumnNull("TipoEscrituracao_efisc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoEscrituracao_efisc, "TipoEscrituracao_efisc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then	
				MyBase.SetColumnNull("TipoEscrituracao_efisc")
			Else
				Me.TipoEscrituracao_efisc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_BuscaReceitaSPED_efisc As String
		Get
			If MyBase.IsColumnNull("BuscaReceitaSPED_efisc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.BuscaReceitaSPED_efisc, "BuscaReceitaSPED_efisc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then	
				MyBase.SetColumnNull("BuscaReceitaSPED_efisc")
			Else
				Me.BuscaReceitaSPED_efisc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Text form of a Boolean column; how the value is formatted and parsed is left to
	''' GetBooleanAsString and SetBooleanAsString.
	''' </summary>
	Public Overridable Property s_ReceitaValFuturoSPED_efisc As String
		Get
			If MyBase.IsColumnNull("ReceitaValFuturoSPED_efisc") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ReceitaValFuturoSPED_efisc, "ReceitaValFuturoSPED_efisc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then	
				MyBase.SetColumnNull("ReceitaValFuturoSPED_efisc")
			Else
				Me.ReceitaValFuturoSPED_efisc = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodigoArb_efisc As String
		Get
			If MyBase.IsColumnNull("CodigoArb_efisc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoArb_efisc, "CodigoArb_efisc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then	
				MyBase.SetColumnNull("CodigoArb_efisc")
			Else
				Me.CodigoArb_efisc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodigoCMC_efisc As String
		Get
			If MyBase.IsColumnNull("CodigoCMC_efisc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoCMC_efisc, "CodigoCMC_efisc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then	
				MyBase.SetColumnNull("CodigoCMC_efisc")
			Else
				Me.CodigoCMC_efisc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumApiEntrada_efisc As String
		Get
			If MyBase.IsColumnNull("NumApiEntrada_efisc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumApiEntrada_efisc, "NumApiEntrada_efisc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then	
				MyBase.SetColumnNull("NumApiEntrada_efisc")
			Else
				Me.NumApiEntrada_efisc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumApiSaida_efisc As String
		Get
			If MyBase.IsColumnNull("NumApiSaida_efisc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumApiSaida_efisc, "NumApiSaida_efisc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then	
				MyBase.SetColumnNull("NumApiSaida_efisc")
			Else
				Me.NumApiSaida_efisc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_PorcCreditoSimplesNacional_efisc As String
		Get
			If MyBase.IsColumnNull("PorcCreditoSimplesNacional_efisc") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcCreditoSimplesNacional_efisc, "PorcCreditoSimplesNacional_efisc"))
			End If
		End Get
		Set(ByVal Value As String)
			' Like the other s_ setters, this compares only against String.Empty, so a string of
			' spaces does not count as null and is passed on to SetDoubleAsString.
			If String.Empty = value Then	
				MyBase.SetColumnNull("PorcCreditoSimplesNacional_efisc")
			Else
				Me.PorcCreditoSimplesNacional_efisc = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
#End Region  

End Class
