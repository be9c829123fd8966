' Maps one row of the RecebePgtoDiv source onto typed properties, on top of the SqlClientEntity
' base, and can't be created directly because it is MustInherit, so it is used through a derived
' class. The constructor sets QuerySource, and both load methods build their SQL text from it.
' LoadAll and LoadByPrimaryKey pass that text and a ListDictionary of parameters to
' MyBase.LoadFromSql and return its Boolean result. Once a row is loaded, each property reads or
' writes its column through MyBase.GetField and a typed helper of the base.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _RecebePgtoDiv
	Inherits SqlClientEntity

	''' <summary>
	''' Created once with the object and shared by every property below. Each getter and setter
	''' passes its member of this object to MyBase.GetField together with the column name as text,
	''' so the member and the name string must refer to the same column.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

#Region "ColumnNamesCOM Class"

    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until that method first runs, and holds the same
    ''' instance for the rest of the object's life.
    ''' </summary>
    Private aod As RecebePgtoDivColumnNames

#End Region

    Public Sub New()
        ' Both LoadAll and LoadByPrimaryKey put QuerySource into their FROM clause, so it is set
        ' here before either can run. A derived class that changes it afterwards redirects both
        ' queries.
        Me.QuerySource = "RecebePgtoDiv"
    End Sub

    Public Overrides Sub AddNew()
        ' Only delegates to the base. A derived class that overrides this again and skips
        ' MyBase.AddNew loses whatever the base does here.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of QuerySource with no filter. The Boolean comes straight from
    ''' MyBase.LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Nothing is passed instead of an empty dictionary because the statement has no parameters
        ' to bind.
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads by ten key values. Each argument goes into a ListDictionary, declaration text is built
    ''' from that dictionary, then the SELECT and the base's primary-key condition are appended. The
    ''' same dictionary goes with the statement to LoadFromSql. String keys are stored exactly as
    ''' given, with no trimming or Nothing check.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_Rpd As Int16, ByVal NumCont_Rpd As Int16, ByVal NumParcGer_Rpd As Int32, ByVal NumParc_Rpd As Int32, ByVal NumReceb_Rpd As Int32, ByVal NumVend_Rpd As Int32, ByVal Obra_Rpd As String, ByVal ParcType_Rpd As String, ByVal TipoRpg_Rpd As String, ByVal Tipo_Rpd As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        ' Only filled after the SELECT text has been built, from MyBase.GetWherePrimaryKey, so it
        ' contributes nothing to the string assembled next.
        Dim wherePrimaryKey As String = ""

        ' Entries are keyed by _RecebePgtoDiv.Parameters members, not by the argument names.
        ' ListDictionary.Add throws on a duplicate key, so those ten members must all be distinct
        ' or the load fails before any SQL is built.
        parameters.Add(_RecebePgtoDiv.Parameters.Empresa_Rpd, Empresa_Rpd)

        ' The insertion order here is not the argument order. ListDictionary enumerates in
        ' insertion order, so any text produced by walking the dictionary follows this sequence.
        parameters.Add(_RecebePgtoDiv.Parameters.NumReceb_Rpd, NumReceb_Rpd)

        parameters.Add(_RecebePgtoDiv.Parameters.TipoRpg_Rpd, TipoRpg_Rpd)

        parameters.Add(_RecebePgtoDiv.Parameters.NumCont_Rpd, NumCont_Rpd)

        parameters.Add(_RecebePgtoDiv.Parameters.NumParc_Rpd, NumParc_Rpd)

        parameters.Add(_RecebePgtoDiv.Parameters.NumVend_Rpd, NumVend_Rpd)

        parameters.Add(_RecebePgtoDiv.Parameters.Obra_Rpd, Obra_Rpd)

        parameters.Add(_RecebePgtoDiv.Parameters.ParcType_Rpd, ParcType_Rpd)

        parameters.Add(_RecebePgtoDiv.Parameters.Tipo_Rpd, Tipo_Rpd)

        parameters.Add(_RecebePgtoDiv.Parameters.NumParcGer_Rpd, NumParcGer_Rpd)

        ' sqlCode begins with the text that UAUADODBUtil.CriaDeclaracaoParametros returns for the
        ' dictionary. The SELECT is appended after it, so that text always comes before the query
        ' in the final command.
        Dim sqlCode As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' The table name is bracketed here, unlike in LoadAll. wherePrimaryKey has not been filled
        ' yet, so sqlCode ends right after WHERE with no condition. Moving this line below the
        ' next one would put the condition into sqlCode and then append it a second time in the
        ' call below.
        sqlCode = sqlCode & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

        ' The condition text comes from the base class and is joined on only when LoadFromSql is
        ' called. The dictionary passed with it is the one filled above.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The final command reads: declaration text, then SELECT * FROM [QuerySource] WHERE, then
        ' the base's key condition. The method returns whatever LoadFromSql returns.
        Return MyBase.LoadFromSql(sqlCode & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

	Public Function ColumnNamesCOM() As RecebePgtoDivColumnNames 
		' First call creates the RecebePgtoDivColumnNames instance and stores it in aod. Every
		' later call returns that same object, so changes made through one caller's reference are
		' seen by all.
		If aod Is Nothing Then 
			aod = New RecebePgtoDivColumnNames()
		End If 
		Return aod
	End Function

#Region "Properties"
	''' <summary>
	''' Maps to RecebePgtoDiv.Empresa_Rpd
	''' </summary>
	Public Overridable Property Empresa_Rpd() As Int16
		Get
			' Every property follows this pattern: GetField resolves the column from the fields
			' member and its name, and a typed helper converts the value. Int16 columns use
			' GetShort and SetShort, so the property type limits assignable values to -32768
			' through 32767.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Rpd, "Empresa_Rpd"))
		End Get
		Set
			' Writes only to the loaded row in memory. Nothing here sends the value to the
			' database.
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Rpd, "Empresa_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.NumReceb_Rpd
	''' </summary>
	Public Overridable Property NumReceb_Rpd() As Int32
		Get
			' Int32 columns go through GetInteger and SetInteger. NumReceb_Rpd is one of the ten
			' values LoadByPrimaryKey filters on, together with the other key properties below.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumReceb_Rpd, "NumReceb_Rpd"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumReceb_Rpd, "NumReceb_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.TipoRpg_Rpd
	''' </summary>
	Public Overridable Property TipoRpg_Rpd() As String
		Get
			' String columns use GetString and SetString. TipoRpg_Rpd, Obra_Rpd, ParcType_Rpd and
			' Tipo_Rpd are the string parts of the key passed to LoadByPrimaryKey.
			Return MyBase.GetString(MyBase.GetField(fields.TipoRpg_Rpd, "TipoRpg_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.TipoRpg_Rpd, "TipoRpg_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.NumCont_Rpd
	''' </summary>
	Public Overridable Property NumCont_Rpd() As Int16
		Get
			' NumCont_Rpd is the second Int16 key column besides Empresa_Rpd, so it uses the same
			' short helpers.
			Return MyBase.GetShort(MyBase.GetField(fields.NumCont_Rpd, "NumCont_Rpd"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.NumCont_Rpd, "NumCont_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.NumParc_Rpd
	''' </summary>
	Public Overridable Property NumParc_Rpd() As Int32
		Get
			' NumParc_Rpd, NumVend_Rpd and NumParcGer_Rpd are Int32 key columns and share the
			' integer helpers.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_Rpd, "NumParc_Rpd"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_Rpd, "NumParc_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.NumVend_Rpd
	''' </summary>
	Public Overridable Property NumVend_Rpd() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_Rpd, "NumVend_Rpd"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_Rpd, "NumVend_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.Obra_Rpd
	''' </summary>
	Public Overridable Property Obra_Rpd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Rpd, "Obra_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Obra_Rpd, "Obra_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.ParcType_Rpd
	''' </summary>
	Public Overridable Property ParcType_Rpd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ParcType_Rpd, "ParcType_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ParcType_Rpd, "ParcType_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.Tipo_Rpd
	''' </summary>
	Public Overridable Property Tipo_Rpd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_Rpd, "Tipo_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Tipo_Rpd, "Tipo_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.NumParcGer_Rpd
	''' </summary>
	Public Overridable Property NumParcGer_Rpd() As Int32
		Get
			' Last of the key columns. LoadByPrimaryKey takes this one as its third argument but
			' adds it to the dictionary last.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_Rpd, "NumParcGer_Rpd"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_Rpd, "NumParcGer_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentValor_Rpd
	''' </summary>
	Public Overridable Property PercentValor_Rpd() As Double
		Get
			' The Percent columns from here on are Double and go through GetDouble and SetDouble.
			' A value assigned here keeps the full Double precision until it reaches the base.
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentValor_Rpd, "PercentValor_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentValor_Rpd, "PercentValor_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentPrinc_Rpd
	''' </summary>
	Public Overridable Property PercentPrinc_Rpd() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentPrinc_Rpd, "PercentPrinc_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentPrinc_Rpd, "PercentPrinc_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentCorr_Rpd
	''' </summary>
	Public Overridable Property PercentCorr_Rpd() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentCorr_Rpd, "PercentCorr_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentCorr_Rpd, "PercentCorr_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentJurComp_Rpd
	''' </summary>
	Public Overridable Property PercentJurComp_Rpd() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentJurComp_Rpd, "PercentJurComp_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentJurComp_Rpd, "PercentJurComp_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentJurAtr_Rpd
	''' </summary>
	Public Overridable Property PercentJurAtr_Rpd() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentJurAtr_Rpd, "PercentJurAtr_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentJurAtr_Rpd, "PercentJurAtr_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentMultaAtr_Rpd
	''' </summary>
	Public Overridable Property PercentMultaAtr_Rpd() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentMultaAtr_Rpd, "PercentMultaAtr_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentMultaAtr_Rpd, "PercentMultaAtr_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentAcres_Rpd
	''' </summary>
	Public Overridable Property PercentAcres_Rpd() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentAcres_Rpd, "PercentAcres_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentAcres_Rpd, "PercentAcres_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentDesc_Rpd
	''' </summary>
	Public Overridable Property PercentDesc_Rpd() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentDesc_Rpd, "PercentDesc_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentDesc_Rpd, "PercentDesc_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.Cap_Rpd
	''' </summary>
	Public Overridable Property Cap_Rpd() As String
		Get
			' The Cap columns are strings, not numbers, even where they sit next to a numeric
			' Percent column, so they use GetString and SetString.
			Return MyBase.GetString(MyBase.GetField(fields.Cap_Rpd, "Cap_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Cap_Rpd, "Cap_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentCorrAtr_Rpd
	''' </summary>
	Public Overridable Property PercentCorrAtr_Rpd() As Double
		Get
			' Another Double percentage, read and written the same way as PercentValor_Rpd.
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentCorrAtr_Rpd, "PercentCorrAtr_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentCorrAtr_Rpd, "PercentCorrAtr_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.CapCorrecaoAtr_Rpd
	''' </summary>
	Public Overridable Property CapCorrecaoAtr_Rpd() As String
		Get
			' String column, handled like Cap_Rpd.
			Return MyBase.GetString(MyBase.GetField(fields.CapCorrecaoAtr_Rpd, "CapCorrecaoAtr_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapCorrecaoAtr_Rpd, "CapCorrecaoAtr_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.CapJuros_Rpd
	''' </summary>
	Public Overridable Property CapJuros_Rpd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapJuros_Rpd, "CapJuros_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapJuros_Rpd, "CapJuros_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.CapCorrecao_Rpd
	''' </summary>
	Public Overridable Property CapCorrecao_Rpd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapCorrecao_Rpd, "CapCorrecao_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapCorrecao_Rpd, "CapCorrecao_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.CapMulta_Rpd
	''' </summary>
	Public Overridable Property CapMulta_Rpd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapMulta_Rpd, "CapMulta_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapMulta_Rpd, "CapMulta_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.CapJurosAtr_Rpd
	''' </summary>
	Public Overridable Property CapJurosAtr_Rpd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapJurosAtr_Rpd, "CapJurosAtr_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapJurosAtr_Rpd, "CapJurosAtr_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.CapAcrescimo_Rpd
	''' </summary>
	Public Overridable Property CapAcrescimo_Rpd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapAcrescimo_Rpd, "CapAcrescimo_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapAcrescimo_Rpd, "CapAcrescimo_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.CapDesconto_Rpd
	''' </summary>
	Public Overridable Property CapDesconto_Rpd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapDesconto_Rpd, "CapDesconto_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapDesconto_Rpd, "CapDesconto_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentDescAntec_Rpd
	''' </summary>
	Public Overridable Property PercentDescAntec_Rpd() As Double
		Get
			' Double column, using the same helpers as the other Percent properties.
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentDescAntec_Rpd, "PercentDescAntec_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentDescAntec_Rpd, "PercentDescAntec_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.CapDescontoAntec_Rpd
	''' </summary>
	Public Overridable Property CapDescontoAntec_Rpd() As String
		Get
			' String column that follows PercentDescAntec_Rpd, using the string helpers like the
			' other Cap columns.
			Return MyBase.GetString(MyBase.GetField(fields.CapDescontoAntec_Rpd, "CapDescontoAntec_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapDescontoAntec_Rpd, "CapDescontoAntec_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentJurCompEmb_Rpd
	''' </summary>
	Public Overridable Property PercentJurCompEmb_Rpd() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentJurCompEmb_Rpd, "PercentJurCompEmb_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentJurCompEmb_Rpd, "PercentJurCompEmb_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentCorrEmb_Rpd
	''' </summary>
	Public Overridable Property PercentCorrEmb_Rpd() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentCorrEmb_Rpd, "PercentCorrEmb_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentCorrEmb_Rpd, "PercentCorrEmb_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentTaxaBol_Rpd
	''' </summary>
	Public Overridable Property PercentTaxaBol_Rpd() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentTaxaBol_Rpd, "PercentTaxaBol_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentTaxaBol_Rpd, "PercentTaxaBol_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.CapTaxaBol_Rpd
	''' </summary>
	Public Overridable Property CapTaxaBol_Rpd() As String
		Get
			' String column next to the Double PercentTaxaBol_Rpd above.
			Return MyBase.GetString(MyBase.GetField(fields.CapTaxaBol_Rpd, "CapTaxaBol_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapTaxaBol_Rpd, "CapTaxaBol_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.ObraFiscal_Rpd
	''' </summary>
	Public Overridable Property ObraFiscal_Rpd() As String
		Get
			' ObraFiscal_Rpd is a separate string column from the key column Obra_Rpd, and
			' LoadByPrimaryKey does not filter on it.
			Return MyBase.GetString(MyBase.GetField(fields.ObraFiscal_Rpd, "ObraFiscal_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraFiscal_Rpd, "ObraFiscal_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentDescontoCusta_Rpd
	''' </summary>
	Public Overridable Property PercentDescontoCusta_Rpd() As Double
		Get
			' Double percentage paired with the string column CapDescontoCusta_Rpd below.
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentDescontoCusta_Rpd, "PercentDescontoCusta_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentDescontoCusta_Rpd, "PercentDescontoCusta_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.CapDescontoCusta_Rpd
	''' </summary>
	Public Overridable Property CapDescontoCusta_Rpd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapDescontoCusta_Rpd, "CapDescontoCusta_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapDescontoCusta_Rpd, "CapDescontoCusta_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.PercentDescontoImposto_Rpd
	''' </summary>
	Public Overridable Property PercentDescontoImposto_Rpd() As Double
		Get
			' Unlike the other discount percentages, this one has no matching Cap string column
			' among these properties.
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentDescontoImposto_Rpd, "PercentDescontoImposto_Rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PercentDescontoImposto_Rpd, "PercentDescontoImposto_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.HistLancRec_Rpd
	''' </summary>
	Public Overridable Property HistLancRec_Rpd() As String
		Get
			' String column, read and written through the same string helpers.
			Return MyBase.GetString(MyBase.GetField(fields.HistLancRec_Rpd, "HistLancRec_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.HistLancRec_Rpd, "HistLancRec_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.CapRepasse_Rpd
	''' </summary>
	Public Overridable Property CapRepasse_Rpd() As String
		Get
			' String column handled like the other Cap properties.
			Return MyBase.GetString(MyBase.GetField(fields.CapRepasse_Rpd, "CapRepasse_Rpd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapRepasse_Rpd, "CapRepasse_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.DataContabil_Rpd
	''' </summary>
	Public Overridable Property DataContabil_Rpd() As DateTime
		Get
			' The only DateTime column. It goes through GetDateTime and SetDateTime, so the value
			' keeps its time-of-day part unless the caller strips it.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataContabil_Rpd, "DataContabil_Rpd"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataContabil_Rpd, "DataContabil_Rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.ValorPrincipalPrice_rpd
	''' </summary>
	Public Overridable Property ValorPrincipalPrice_rpd() As Double
		Get
			' The last two properties are Double values rather than percentages by name, but use
			' the same Double helpers. The lowercase _rpd suffix must match the column name string
			' exactly.
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorPrincipalPrice_rpd, "ValorPrincipalPrice_rpd"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValorPrincipalPrice_rpd, "ValorPrincipalPrice_rpd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to RecebePgtoDiv.ValorJurosPrice_rpd
	''' </summary>
	Public Overridable Property ValorJurosPrice_rpd() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorJurosPrice_rpd, "ValorJurosPrice_rpd"))
		End Get
		Set
			' Like every setter in this region, this only changes the in-memory row through
			' SetDouble. Saving is left to the base class.
			MyBase.SetDouble(MyBase.GetField(fields.ValorJurosPrice_rpd, "ValorJurosPrice_rpd"), value)
		End Set
	End Property

#End Region	

End Class
