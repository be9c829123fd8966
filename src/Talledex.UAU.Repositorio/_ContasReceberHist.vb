''' <summary>
''' Encapsulates the 'ContasReceberHist' table
''' </summary>
Partial Public MustInherit Class _ContasReceberHist
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Private Fields Declarations"
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
#End Region

#Region "Constructors"

	Public Sub New() 
		' Every SQL statement in this class names its table through QuerySource, so it is set here
		' before any load method can run; both LoadAll and LoadByPrimaryKey read it when they
		' build their text.
		Me.QuerySource = "ContasReceberHist"
	End Sub
#End Region

#Region "Data Properties"
	''' <summary>
	''' Only forwards to the base AddNew, but being an override it is the place where a subclass or
	''' another partial part could set defaults for a new row after the base has created it.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub


	''' <summary>
	''' Reads every row of the table in one plain-text command and returns the Boolean that the base
	''' LoadFromSql reports, with no filtering or ordering applied.
	''' </summary>
	Public Function LoadAll() As Boolean
		
		' Nothing is passed as the parameter collection because the statement has no placeholders
		' to bind.
		Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	' Methods to load the table's data


	Public Overridable Function LoadByPrimaryKey( Empresa_prc As Int16,  NumParcGer_Prc As Int32,  NumParc_Prc As Int32,  NumVend_prc As Int32,  NumVhist_prc As Int32,  Obra_Prc As String,  Tipo_Prc As String) As Boolean

		' ListDictionary keeps its entries in the order they are added, so the seven key values
		' below reach CriaDeclaracaoParametros and LoadFromSql in this order rather than in the
		' order of the method's arguments; Add throws an ArgumentException if two of the
		' Parameters keys were equal.
		Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
		Dim wherePK As String = ""

		' Each key comes from the Parameters member of this class and is paired with the argument
		' of the same name, so a value supplied for one key column can never be bound under
		' another.
		parameters.Add(_ContasReceberHist.Parameters.NumVhist_prc, NumVhist_prc)

		parameters.Add(_ContasReceberHist.Parameters.NumParc_Prc, NumParc_Prc)

		parameters.Add(_ContasReceberHist.Parameters.Tipo_Prc, Tipo_Prc)

		parameters.Add(_ContasReceberHist.Parameters.NumParcGer_Prc, NumParcGer_Prc)

		parameters.Add(_ContasReceberHist.Parameters.Empresa_prc, Empresa_prc)

		parameters.Add(_ContasReceberHist.Parameters.Obra_Prc, Obra_Prc)

		parameters.Add(_ContasReceberHist.Parameters.NumVend_prc, NumVend_prc)

		' The command text starts with whatever CriaDeclaracaoParametros builds from the seven
		' entries, and the SELECT is appended after it, so the parameter text always precedes the
		' query in a single batch.
		Dim sqlCommandText As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' At this point wherePK is still the empty string, so the text ends in "WHERE " with no
		' condition yet; the real condition is attached only in the Return below, and moving the
		' GetWherePrimaryKey call above this line would put the condition into the text twice.
		sqlCommandText += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePK

		' GetWherePrimaryKey supplies the text that follows WHERE; only its return value is used,
		' and it is added exactly once.
		wherePK = GetWherePrimaryKey()

		' The final batch is the parameter text, then "SELECT * FROM [ContasReceberHist] WHERE ",
		' then the key condition; the same ListDictionary goes to LoadFromSql, and its Boolean
		' result is returned unchanged.
		Return MyBase.LoadFromSql(sqlCommandText + wherePK, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Cached column-name object shared by every call to ColumnNamesCOM on this instance; it stays
	''' Nothing until the first call.
	''' </summary>
	Private lu As ContasReceberHistColumnNames
	Public Function ColumnNamesCOM() As ContasReceberHistColumnNames
		' Created on the first call only, so later calls return the very same object and any state
		' held in it persists for the life of this entity.
		If lu Is Nothing Then lu = New ContasReceberHistColumnNames()
		Return lu
	End Function
    ''' <summary>
    ''' This property and the six after it, through NumVend_prc, share their names with the seven
    ''' LoadByPrimaryKey arguments; each accessor passes the matching fields member together with
    ''' the literal column name to GetField and then reads or writes through the typed base helper,
    ''' so renaming a column means changing the member and the literal in both Get and Set.
    ''' </summary>
    Public Overridable Property NumVhist_prc() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVhist_prc, "NumVhist_prc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumVhist_prc, "NumVhist_prc"), Value)
		End Set
	End Property
    Public Overridable Property NumParc_Prc() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_Prc, "NumParc_Prc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_Prc, "NumParc_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' Tipo_Prc is the first of two text columns among the key set and goes through GetString and
    ''' SetString; the value written here is the same type LoadByPrimaryKey takes for its Tipo_Prc
    ''' argument.
    ''' </summary>
    Public Overridable Property Tipo_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_Prc, "Tipo_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Tipo_Prc, "Tipo_Prc"), Value)
		End Set
	End Property
    Public Overridable Property NumParcGer_Prc() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGer_Prc, "NumParcGer_Prc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGer_Prc, "NumParcGer_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' Int16 columns go through GetShort and SetShort, which matches the Int16 type of the
    ''' Empresa_prc argument of LoadByPrimaryKey; values are limited to -32768 through 32767.
    ''' </summary>
    Public Overridable Property Empresa_prc() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_prc, "Empresa_prc"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_prc, "Empresa_prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' Obra_Prc is the second String column among the seven key properties, stored through
    ''' SetString like Tipo_Prc.
    ''' </summary>
    Public Overridable Property Obra_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_Prc, "Obra_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_Prc, "Obra_Prc"), Value)
		End Set
	End Property
    Public Overridable Property NumVend_prc() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVend_prc, "NumVend_prc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumVend_prc, "NumVend_prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' Data_Prc is the first property whose name is not among the LoadByPrimaryKey arguments;
    ''' DateTime columns use GetDateTime and SetDateTime.
    ''' </summary>
    Public Overridable Property Data_Prc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_Prc, "Data_Prc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_Prc, "Data_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' Double columns use GetDouble and SetDouble, so a decimal amount such as 0.1 is held as the
    ''' nearest binary double rather than exactly.
    ''' </summary>
    Public Overridable Property Valor_Prc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_Prc, "Valor_Prc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_Prc, "Valor_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' Byte columns use GetByte and SetByte and hold 0 through 255; in VB a caller converting an
    ''' Integer such as 300 to Byte gets an OverflowException before this setter runs.
    ''' </summary>
    Public Overridable Property Status_Prc() As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_Prc, "Status_Prc"))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(Me.fields.Status_Prc, "Status_Prc"), Value)
		End Set
	End Property
    Public Overridable Property EmBanco_Prc() As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.EmBanco_Prc, "EmBanco_Prc"))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(Me.fields.EmBanco_Prc, "EmBanco_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' Origem_Prc is an Int32 outside the key set, handled by the same GetInteger and SetInteger
    ''' pair as the integer key columns.
    ''' </summary>
    Public Overridable Property Origem_Prc() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Origem_Prc, "Origem_Prc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Origem_Prc, "Origem_Prc"), Value)
		End Set
	End Property
    Public Overridable Property Cliente_Prc() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Cliente_Prc, "Cliente_Prc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Cliente_Prc, "Cliente_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' DataPror_Prc is a second DateTime column, following the same GetField and GetDateTime path
    ''' as Data_Prc.
    ''' </summary>
    Public Overridable Property DataPror_Prc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataPror_Prc, "DataPror_Prc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataPror_Prc, "DataPror_Prc"), Value)
		End Set
	End Property
    Public Overridable Property JurosParc_Prc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.JurosParc_Prc, "JurosParc_Prc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.JurosParc_Prc, "JurosParc_Prc"), Value)
		End Set
	End Property
    Public Overridable Property ComoParc_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ComoParc_Prc, "ComoParc_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ComoParc_Prc, "ComoParc_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' IdxReaj_Prc is a String column; like every other String property here, it passes the value
    ''' straight to SetString with no length or content check in this class.
    ''' </summary>
    Public Overridable Property IdxReaj_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.IdxReaj_Prc, "IdxReaj_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.IdxReaj_Prc, "IdxReaj_Prc"), Value)
		End Set
	End Property
    Public Overridable Property AmortParc_Prc() As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.AmortParc_Prc, "AmortParc_Prc"))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(Me.fields.AmortParc_Prc, "AmortParc_Prc"), Value)
		End Set
	End Property
    Public Overridable Property BegEndParc_Prc() As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.BegEndParc_Prc, "BegEndParc_Prc"))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(Me.fields.BegEndParc_Prc, "BegEndParc_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' DtIdxParc_Prc and DtJurParc_Prc below are further DateTime columns that go through
    ''' GetDateTime and SetDateTime exactly like Data_Prc.
    ''' </summary>
    Public Overridable Property DtIdxParc_Prc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtIdxParc_Prc, "DtIdxParc_Prc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DtIdxParc_Prc, "DtIdxParc_Prc"), Value)
		End Set
	End Property
    Public Overridable Property DtJurParc_Prc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtJurParc_Prc, "DtJurParc_Prc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DtJurParc_Prc, "DtJurParc_Prc"), Value)
		End Set
	End Property
    Public Overridable Property Cap_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_Prc, "Cap_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Cap_Prc, "Cap_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' TotParc_Prc is an Int16, so a count above 32767 cannot be assigned through this property.
    ''' </summary>
    Public Overridable Property TotParc_Prc() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.TotParc_Prc, "TotParc_Prc"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.TotParc_Prc, "TotParc_Prc"), Value)
		End Set
	End Property
    Public Overridable Property DtParc_Prc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtParc_Prc, "DtParc_Prc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DtParc_Prc, "DtParc_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' ValorResiduo_Prc is another Double column, with the same binary precision as Valor_Prc and
    ''' JurosParc_Prc.
    ''' </summary>
    Public Overridable Property ValorResiduo_Prc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorResiduo_Prc, "ValorResiduo_Prc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorResiduo_Prc, "ValorResiduo_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' GrupoIdx_Prc and GrupoParc_Prc are both Int16 columns using GetShort and SetShort.
    ''' </summary>
    Public Overridable Property GrupoIdx_Prc() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.GrupoIdx_Prc, "GrupoIdx_Prc"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.GrupoIdx_Prc, "GrupoIdx_Prc"), Value)
		End Set
	End Property
    Public Overridable Property GrupoParc_Prc() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.GrupoParc_Prc, "GrupoParc_Prc"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.GrupoParc_Prc, "GrupoParc_Prc"), Value)
		End Set
	End Property
    Public Overridable Property StatusCbr_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.StatusCbr_Prc, "StatusCbr_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.StatusCbr_Prc, "StatusCbr_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' The group of String properties from CapCorrecaoAtr_Prc through CapDesconto_Prc all follow
    ''' the single GetString and SetString pattern, each with its own fields member and literal.
    ''' </summary>
    Public Overridable Property CapCorrecaoAtr_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapCorrecaoAtr_Prc, "CapCorrecaoAtr_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CapCorrecaoAtr_Prc, "CapCorrecaoAtr_Prc"), Value)
		End Set
	End Property
    Public Overridable Property CapJuros_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapJuros_Prc, "CapJuros_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CapJuros_Prc, "CapJuros_Prc"), Value)
		End Set
	End Property
    Public Overridable Property CapCorrecao_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapCorrecao_Prc, "CapCorrecao_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CapCorrecao_Prc, "CapCorrecao_Prc"), Value)
		End Set
	End Property
    Public Overridable Property CapMulta_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapMulta_Prc, "CapMulta_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CapMulta_Prc, "CapMulta_Prc"), Value)
		End Set
	End Property
    Public Overridable Property CapJurosAtr_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapJurosAtr_Prc, "CapJurosAtr_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CapJurosAtr_Prc, "CapJurosAtr_Prc"), Value)
		End Set
	End Property
    Public Overridable Property CapAcrescimo_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapAcrescimo_Prc, "CapAcrescimo_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CapAcrescimo_Prc, "CapAcrescimo_Prc"), Value)
		End Set
	End Property
    Public Overridable Property CapDesconto_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapDesconto_Prc, "CapDesconto_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CapDesconto_Prc, "CapDesconto_Prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' Anexos_Prc is a Byte column between two String columns; its type decides that GetByte and
    ''' SetByte are used rather than the string helpers.
    ''' </summary>
    Public Overridable Property Anexos_Prc() As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Prc, "Anexos_Prc"))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Prc, "Anexos_Prc"), Value)
		End Set
	End Property
    Public Overridable Property CapDescontoAntec_Prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapDescontoAntec_Prc, "CapDescontoAntec_Prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CapDescontoAntec_Prc, "CapDescontoAntec_Prc"), Value)
		End Set
	End Property
    Public Overridable Property CapTaxaBol_prc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapTaxaBol_prc, "CapTaxaBol_prc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CapTaxaBol_prc, "CapTaxaBol_prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' ValorTaxaBol_prc is a Double, read and written through GetDouble and SetDouble.
    ''' </summary>
    Public Overridable Property ValorTaxaBol_prc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorTaxaBol_prc, "ValorTaxaBol_prc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorTaxaBol_prc, "ValorTaxaBol_prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' NumCtp_prc is an Int32 column outside the key set.
    ''' </summary>
    Public Overridable Property NumCtp_prc() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCtp_prc, "NumCtp_prc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCtp_prc, "NumCtp_prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' OrigemCusta_prc and the Cobrar properties that follow are Byte columns, each limited to 0
    ''' through 255 by its type.
    ''' </summary>
    Public Overridable Property OrigemCusta_prc() As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.OrigemCusta_prc, "OrigemCusta_prc"))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(Me.fields.OrigemCusta_prc, "OrigemCusta_prc"), Value)
		End Set
	End Property
    Public Overridable Property CobrarMulta_prc() As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarMulta_prc, "CobrarMulta_prc"))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(Me.fields.CobrarMulta_prc, "CobrarMulta_prc"), Value)
		End Set
	End Property
    Public Overridable Property CobrarJurosAtr_prc() As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarJurosAtr_prc, "CobrarJurosAtr_prc"))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(Me.fields.CobrarJurosAtr_prc, "CobrarJurosAtr_prc"), Value)
		End Set
	End Property
    Public Overridable Property CobrarTxAdm_prc() As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarTxAdm_prc, "CobrarTxAdm_prc"))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(Me.fields.CobrarTxAdm_prc, "CobrarTxAdm_prc"), Value)
		End Set
	End Property
    Public Overridable Property CobrarImposto_prc() As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarImposto_prc, "CobrarImposto_prc"))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(Me.fields.CobrarImposto_prc, "CobrarImposto_prc"), Value)
		End Set
	End Property
    ''' <summary>
    ''' CobrarCorrecao_prc is the last mapped column; adding a column means adding both a fields
    ''' member and a property that pairs it with the exact column name.
    ''' </summary>
    Public Overridable Property CobrarCorrecao_prc() As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarCorrecao_prc, "CobrarCorrecao_prc"))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(Me.fields.CobrarCorrecao_prc, "CobrarCorrecao_prc"), Value)
		End Set
	End Property
#End Region

End Class
