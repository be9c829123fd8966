' Maps rows of the ReceberRecebidaParcelas query source onto typed properties for a
' SqlClientEntity subclass that cannot be instantiated directly. The constructor sets QuerySource,
' and both loaders build their SQL text from it: LoadAll selects every row, and LoadByPrimaryKey
' filters on one Num_rrc value. Each property reads or writes one column through the base class's
' typed Get/Set helpers. It passes the base GetField a member of the shared fields object plus the
' matching column name. The ColumnNamesCOM accessor builds its helper object lazily and then
' reuses it.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ReceberRecebidaParcelas
	Inherits SqlClientEntity

		''' <summary>
		''' QuerySource is set here, before any load can run, because LoadAll and LoadByPrimaryKey
		''' both read it when composing their SELECT text; changing this string changes the table or
		''' view every load reads.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "ReceberRecebidaParcelas"
		End Sub

	#Region "Standard Methods"

		''' <summary>
		''' Adds no behaviour of its own to the base AddNew; it only provides an overriding member
		''' at this level of the hierarchy.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Loads all of the records from the database, using the default query path
		''' </summary>
		''' <returns>True if records were found, otherwise False.</returns>
		Public Function LoadAll() As Boolean

			' Sends plain command text with no parameter list (Nothing), so no declarations are
			' prefixed. Unlike LoadByPrimaryKey, the source name is not wrapped in square brackets
			' here. For this class the text is SELECT * FROM ReceberRecebidaParcelas.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Loads a record from the database, using the Primary Key(s).
		''' </summary>
		''' <returns>True if the record was found, otherwise False.</returns>
		Public Overridable Function LoadByPrimaryKey(Num_rrc As Long) As Boolean

			' The single key value goes into this list, which is used twice: once to build the
			' declarations text and once as the parameter set for LoadFromSql. Both therefore see
			' the same name and value.
			Dim paramList As ListDictionary = New ListDictionary()
			' sqlFilter is still empty when the SELECT text is concatenated below; the primary-key
			' condition is only assigned to it afterwards and appended at the final call.
			Dim sqlFilter As String = ""

			' The entry's key is taken from Parameters.Num_rrc and its value is the Long passed
			' in, so a key of 0 or any other Long is sent as given, without range checks.
			paramList.Add(_ReceberRecebidaParcelas.Parameters.Num_rrc, Num_rrc)
			' Whatever UAUADODBUtil.CriaDeclaracaoParametros returns for paramList becomes the
			' head of the command text, so the SELECT statement is appended after it rather than
			' replacing it.
			Dim declarations As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

			' Because sqlFilter is empty at this point, the text ends with the word WHERE. For
			' this class it becomes declarations + "SELECT * FROM [ReceberRecebidaParcelas] WHERE
			' ". The brackets let the source name be used as an identifier.
			declarations += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlFilter
			' The condition comes from the base GetWherePrimaryKey. It must be assigned before the
			' LoadFromSql call, which places it directly after the trailing WHERE built above.
			sqlFilter = MyBase.GetWherePrimaryKey()

			' The full text is declarations, then the SELECT ending in WHERE, then the primary-key
			' condition. It runs as adCmdText with the same paramList, and the Boolean from
			' LoadFromSql is returned unchanged.
			Return MyBase.LoadFromSql(declarations + sqlFilter, paramList, CommandTypeEnum.adCmdText)

		End Function

	#End Region	

	#Region "Properties"

    ''' <summary>
    ''' One MyFields instance per entity object; every property passes one of its members to
    ''' GetField together with the literal column name, so each getter and its setter resolve the
    ''' same column.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Private _whereClause As WhereClause = Nothing

    Private _aggregateClause As AggregateClause = Nothing

    Private _joins As JoinsProxy = Nothing
        
#Region "ReceberRecebidaParcelasColumnNames"

    ''' <summary>
    ''' Starts as Nothing and is filled only by ColumnNamesCOM, never by the constructor.
    ''' </summary>
    Private columnNamesComCache As ReceberRecebidaParcelasColumnNames

    ''' <summary>
    ''' Lazy creation: the first call builds a ReceberRecebidaParcelasColumnNames and stores it, and
    ''' every later call on the same entity returns that same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ReceberRecebidaParcelasColumnNames
      If columnNamesComCache Is Nothing Then
        columnNamesComCache = New ReceberRecebidaParcelasColumnNames
      End If

      Return columnNamesComCache
    End Function

#End Region

    ''' <summary>
    ''' This is the column that LoadByPrimaryKey filters on; it is exposed as Long to match the Long
    ''' parameter that method takes.
    ''' </summary>
    Public Overridable Property Num_rrc() As Long
      Get
        ' Pattern shared by every property below: GetField pairs a fields member with its column
        ' name, and the typed base getter converts the stored value to the property's type.
        Return MyBase.GetLong(MyBase.GetField(fields.Num_rrc, "Num_rrc"))
      End Get
      Set(ByVal Value As Long)
              MyBase.SetLong(MyBase.GetField(fields.Num_rrc, "Num_rrc"), Value)
      End Set
    End Property

    ''' <summary>
    ''' Exposed as Short, so values written through this setter must fit the Short range of -32768
    ''' to 32767.
    ''' </summary>
    Public Overridable Property Empresa_prc() As Short
      Get
        Return MyBase.GetShort(MyBase.GetField(fields.Empresa_prc, "Empresa_prc"))
      End Get
      Set(ByVal Value As Short)
              MyBase.SetShort(MyBase.GetField(fields.Empresa_prc, "Empresa_prc"), Value)
      End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString/SetString; the value is passed as given, with no
    ''' trimming or length check in this class.
    ''' </summary>
    Public Overridable Property Obra_Prc() As String
      Get
        Return MyBase.GetString(MyBase.GetField(fields.Obra_Prc, "Obra_Prc"))
      End Get
      Set(ByVal Value As String)
              MyBase.SetString(MyBase.GetField(fields.Obra_Prc, "Obra_Prc"), Value)
      End Set
    End Property

    Public Overridable Property NumVend_prc() As Integer
      Get
        Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_prc, "NumVend_prc"))
      End Get
      Set(ByVal Value As Integer)
              MyBase.SetInteger(MyBase.GetField(fields.NumVend_prc, "NumVend_prc"), Value)
      End Set
    End Property

    ''' <summary>
    ''' The monetary columns from here on use Double, so amounts are binary floating point values
    ''' rather than Decimal, and sums of them can carry small rounding differences.
    ''' </summary>
    Public Overridable Property ValorCorrecao_prcVenda() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValorCorrecao_prcVenda, "ValorCorrecao_prcVenda"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValorCorrecao_prcVenda, "ValorCorrecao_prcVenda"), Value)
      End Set
    End Property

    Public Overridable Property ValorCorrecaoAtr_prcVenda() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValorCorrecaoAtr_prcVenda, "ValorCorrecaoAtr_prcVenda"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValorCorrecaoAtr_prcVenda, "ValorCorrecaoAtr_prcVenda"), Value)
      End Set
    End Property

    Public Overridable Property ValorJurosParc_prcVenda() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValorJurosParc_prcVenda, "ValorJurosParc_prcVenda"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValorJurosParc_prcVenda, "ValorJurosParc_prcVenda"), Value)
      End Set
    End Property

    Public Overridable Property ValorMulta_prcVenda() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValorMulta_prcVenda, "ValorMulta_prcVenda"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValorMulta_prcVenda, "ValorMulta_prcVenda"), Value)
      End Set
    End Property

    Public Overridable Property ValorJuros_prcVenda() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValorJuros_prcVenda, "ValorJuros_prcVenda"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValorJuros_prcVenda, "ValorJuros_prcVenda"), Value)
      End Set
    End Property

    Public Overridable Property ValorAcres_prcVenda() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValorAcres_prcVenda, "ValorAcres_prcVenda"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValorAcres_prcVenda, "ValorAcres_prcVenda"), Value)
      End Set
    End Property

    Public Overridable Property ValorDesconto_prcVenda() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValorDesconto_prcVenda, "ValorDesconto_prcVenda"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValorDesconto_prcVenda, "ValorDesconto_prcVenda"), Value)
      End Set
    End Property

    Public Overridable Property VlrDescAdiant_prcVenda() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.VlrDescAdiant_prcVenda, "VlrDescAdiant_prcVenda"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.VlrDescAdiant_prcVenda, "VlrDescAdiant_prcVenda"), Value)
      End Set
    End Property

    Public Overridable Property ValDescontoCusta_prc() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontoCusta_prc, "ValDescontoCusta_prc"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValDescontoCusta_prc, "ValDescontoCusta_prc"), Value)
      End Set
    End Property

    Public Overridable Property ValDescontoImposto_prc() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontoImposto_prc, "ValDescontoImposto_prc"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValDescontoImposto_prc, "ValDescontoImposto_prc"), Value)
      End Set
    End Property

    Public Overridable Property VlCorrecaoEmb_prcVenda() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.VlCorrecaoEmb_prcVenda, "VlCorrecaoEmb_prcVenda"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.VlCorrecaoEmb_prcVenda, "VlCorrecaoEmb_prcVenda"), Value)
      End Set
    End Property

    Public Overridable Property ValorResiduo_Prc() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValorResiduo_Prc, "ValorResiduo_Prc"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValorResiduo_Prc, "ValorResiduo_Prc"), Value)
      End Set
    End Property

    Public Overridable Property Valor_PrcVenda() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.Valor_PrcVenda, "Valor_PrcVenda"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.Valor_PrcVenda, "Valor_PrcVenda"), Value)
      End Set
    End Property

    Public Overridable Property Tipo_Prc() As String
      Get
        Return MyBase.GetString(MyBase.GetField(fields.Tipo_Prc, "Tipo_Prc"))
      End Get
      Set(ByVal Value As String)
              MyBase.SetString(MyBase.GetField(fields.Tipo_Prc, "Tipo_Prc"), Value)
      End Set
    End Property

    ''' <summary>
    ''' NumParc_prc and NumParcGer_prc are Integer while TotParc_Prc further down is Short. An
    ''' Integer count above 32767 cannot be assigned to TotParc_Prc without an overflow at
    ''' conversion.
    ''' </summary>
    Public Overridable Property NumParc_prc() As Integer
      Get
        Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_prc, "NumParc_prc"))
      End Get
      Set(ByVal Value As Integer)
              MyBase.SetInteger(MyBase.GetField(fields.NumParc_prc, "NumParc_prc"), Value)
      End Set
    End Property

    Public Overridable Property NumParcGer_prc() As Integer
      Get
        Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_prc, "NumParcGer_prc"))
      End Get
      Set(ByVal Value As Integer)
              MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_prc, "NumParcGer_prc"), Value)
      End Set
    End Property

    Public Overridable Property IdxReaj_Prc() As String
      Get
        Return MyBase.GetString(MyBase.GetField(fields.IdxReaj_Prc, "IdxReaj_Prc"))
      End Get
      Set(ByVal Value As String)
              MyBase.SetString(MyBase.GetField(fields.IdxReaj_Prc, "IdxReaj_Prc"), Value)
      End Set
    End Property

    ''' <summary>
    ''' Multa_ven and Juros_ven are Double values, like the other amounts, read and written through
    ''' GetDouble/SetDouble.
    ''' </summary>
    Public Overridable Property Multa_ven() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.Multa_ven, "Multa_ven"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.Multa_ven, "Multa_ven"), Value)
      End Set
    End Property

    ''' <summary>
    ''' The only Boolean-typed column here; other flag-like columns such as the Cobrar ones are
    ''' exposed as Byte, so callers must pass a numeric value to those instead of True or False.
    ''' </summary>
    Public Overridable Property MultaFracionada_ven() As Boolean
      Get
        Return MyBase.GetBoolean(MyBase.GetField(fields.MultaFracionada_ven, "MultaFracionada_ven"))
      End Get
      Set(ByVal Value As Boolean)
              MyBase.SetBoolean(MyBase.GetField(fields.MultaFracionada_ven, "MultaFracionada_ven"), Value)
      End Set
    End Property

    Public Overridable Property Juros_ven() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.Juros_ven, "Juros_ven"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.Juros_ven, "Juros_ven"), Value)
      End Set
    End Property

    Public Overridable Property ComoParc_Prc() As String
      Get
        Return MyBase.GetString(MyBase.GetField(fields.ComoParc_Prc, "ComoParc_Prc"))
      End Get
      Set(ByVal Value As String)
              MyBase.SetString(MyBase.GetField(fields.ComoParc_Prc, "ComoParc_Prc"), Value)
      End Set
    End Property

    ''' <summary>
    ''' Short-typed, so SetShort receives values limited to -32768 through 32767; assigning a larger
    ''' Integer to this property throws an overflow at the conversion.
    ''' </summary>
    Public Overridable Property TotParc_Prc() As Short
      Get
        Return MyBase.GetShort(MyBase.GetField(fields.TotParc_Prc, "TotParc_Prc"))
      End Get
      Set(ByVal Value As Short)
              MyBase.SetShort(MyBase.GetField(fields.TotParc_Prc, "TotParc_Prc"), Value)
      End Set
    End Property

    Public Overridable Property ValorTaxaBol_Prc() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValorTaxaBol_Prc, "ValorTaxaBol_Prc"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValorTaxaBol_Prc, "ValorTaxaBol_Prc"), Value)
      End Set
    End Property

    Public Overridable Property JurosParc_Prc() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.JurosParc_Prc, "JurosParc_Prc"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.JurosParc_Prc, "JurosParc_Prc"), Value)
      End Set
    End Property

    ''' <summary>
    ''' Byte-typed, so only 0 to 255 can be written; a negative or larger value fails when converted
    ''' to Byte before SetByte is reached.
    ''' </summary>
    Public Overridable Property AmortParc_Prc() As [Byte]
      Get
        Return MyBase.GetByte(MyBase.GetField(fields.AmortParc_Prc, "AmortParc_Prc"))
      End Get
      Set(ByVal Value As [Byte])
              MyBase.SetByte(MyBase.GetField(fields.AmortParc_Prc, "AmortParc_Prc"), Value)
      End Set
    End Property

    Public Overridable Property GrupoIdx_Prc() As Short
      Get
        Return MyBase.GetShort(MyBase.GetField(fields.GrupoIdx_Prc, "GrupoIdx_Prc"))
      End Get
      Set(ByVal Value As Short)
              MyBase.SetShort(MyBase.GetField(fields.GrupoIdx_Prc, "GrupoIdx_Prc"), Value)
      End Set
    End Property

    ''' <summary>
    ''' Date columns go through GetDateTime/SetDateTime and are exposed as non-nullable DateTime
    ''' values.
    ''' </summary>
    Public Overridable Property Data_Prc() As DateTime
      Get
        Return MyBase.GetDateTime(MyBase.GetField(fields.Data_Prc, "Data_Prc"))
      End Get
      Set(ByVal Value As DateTime)
              MyBase.SetDateTime(MyBase.GetField(fields.Data_Prc, "Data_Prc"), Value)
      End Set
    End Property

    Public Overridable Property DataCad_ven() As DateTime
      Get
        Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ven, "DataCad_ven"))
      End Get
      Set(ByVal Value As DateTime)
              MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ven, "DataCad_ven"), Value)
      End Set
    End Property

    Public Overridable Property Data_ven() As DateTime
      Get
        Return MyBase.GetDateTime(MyBase.GetField(fields.Data_ven, "Data_ven"))
      End Get
      Set(ByVal Value As DateTime)
              MyBase.SetDateTime(MyBase.GetField(fields.Data_ven, "Data_ven"), Value)
      End Set
    End Property

    Public Overridable Property DataCancel_ven() As DateTime
      Get
        Return MyBase.GetDateTime(MyBase.GetField(fields.DataCancel_ven, "DataCancel_ven"))
      End Get
      Set(ByVal Value As DateTime)
              MyBase.SetDateTime(MyBase.GetField(fields.DataCancel_ven, "DataCancel_ven"), Value)
      End Set
    End Property

    Public Overridable Property DataCessao_ven() As DateTime
      Get
        Return MyBase.GetDateTime(MyBase.GetField(fields.DataCessao_ven, "DataCessao_ven"))
      End Get
      Set(ByVal Value As DateTime)
              MyBase.SetDateTime(MyBase.GetField(fields.DataCessao_ven, "DataCessao_ven"), Value)
      End Set
    End Property

    Public Overridable Property DtIdxParc_Prc() As DateTime
      Get
        Return MyBase.GetDateTime(MyBase.GetField(fields.DtIdxParc_Prc, "DtIdxParc_Prc"))
      End Get
      Set(ByVal Value As DateTime)
              MyBase.SetDateTime(MyBase.GetField(fields.DtIdxParc_Prc, "DtIdxParc_Prc"), Value)
      End Set
    End Property

    Public Overridable Property DtJurParc_Prc() As DateTime
      Get
        Return MyBase.GetDateTime(MyBase.GetField(fields.DtJurParc_Prc, "DtJurParc_Prc"))
      End Get
      Set(ByVal Value As DateTime)
              MyBase.SetDateTime(MyBase.GetField(fields.DtJurParc_Prc, "DtJurParc_Prc"), Value)
      End Set
    End Property

    Public Overridable Property DataPror_prc() As DateTime
      Get
        Return MyBase.GetDateTime(MyBase.GetField(fields.DataPror_prc, "DataPror_prc"))
      End Get
      Set(ByVal Value As DateTime)
              MyBase.SetDateTime(MyBase.GetField(fields.DataPror_prc, "DataPror_prc"), Value)
      End Set
    End Property

    Public Overridable Property DtParc_Prc() As DateTime
      Get
        Return MyBase.GetDateTime(MyBase.GetField(fields.DtParc_Prc, "DtParc_Prc"))
      End Get
      Set(ByVal Value As DateTime)
              MyBase.SetDateTime(MyBase.GetField(fields.DtParc_Prc, "DtParc_Prc"), Value)
      End Set
    End Property

    ''' <summary>
    ''' Another Byte column; like AmortParc_Prc it accepts only 0 to 255.
    ''' </summary>
    Public Overridable Property BegEndParc_Prc() As [Byte]
      Get
        Return MyBase.GetByte(MyBase.GetField(fields.BegEndParc_Prc, "BegEndParc_Prc"))
      End Get
      Set(ByVal Value As [Byte])
              MyBase.SetByte(MyBase.GetField(fields.BegEndParc_Prc, "BegEndParc_Prc"), Value)
      End Set
    End Property

    ''' <summary>
    ''' CobrarMulta_prc, CobrarCorrecao_prc and CobrarJurosAtr_prc share the Byte type, so code
    ''' comparing them must use numbers, not Boolean values.
    ''' </summary>
    Public Overridable Property CobrarMulta_prc() As [Byte]
      Get
        Return MyBase.GetByte(MyBase.GetField(fields.CobrarMulta_prc, "CobrarMulta_prc"))
      End Get
      Set(ByVal Value As [Byte])
              MyBase.SetByte(MyBase.GetField(fields.CobrarMulta_prc, "CobrarMulta_prc"), Value)
      End Set
    End Property

    Public Overridable Property CobrarCorrecao_prc() As [Byte]
      Get
        Return MyBase.GetByte(MyBase.GetField(fields.CobrarCorrecao_prc, "CobrarCorrecao_prc"))
      End Get
      Set(ByVal Value As [Byte])
              MyBase.SetByte(MyBase.GetField(fields.CobrarCorrecao_prc, "CobrarCorrecao_prc"), Value)
      End Set
    End Property

    Public Overridable Property CobrarJurosAtr_prc() As [Byte]
      Get
        Return MyBase.GetByte(MyBase.GetField(fields.CobrarJurosAtr_prc, "CobrarJurosAtr_prc"))
      End Get
      Set(ByVal Value As [Byte])
              MyBase.SetByte(MyBase.GetField(fields.CobrarJurosAtr_prc, "CobrarJurosAtr_prc"), Value)
      End Set
    End Property

    ''' <summary>
    ''' Last mapped column; like the other amounts it is a Double read through GetDouble with the
    ''' same fields member and column-name pairing as the rest.
    ''' </summary>
    Public Overridable Property ValPrincipalReal_PrcVenda() As Double
      Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ValPrincipalReal_PrcVenda, "ValPrincipalReal_PrcVenda"))
      End Get
      Set(ByVal Value As Double)
              MyBase.SetDouble(MyBase.GetField(fields.ValPrincipalReal_PrcVenda, "ValPrincipalReal_PrcVenda"), Value)
      End Set
    End Property

#End Region  

End Class
