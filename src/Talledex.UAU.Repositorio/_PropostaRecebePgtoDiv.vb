' Maps one row of the PropostaRecebePgtoDiv table onto typed properties of a data-access entity
' that must be subclassed before use. The constructor stores the table name in QuerySource, and
' both load methods read it to build their SELECT text. The text then goes to the inherited
' LoadFromSql. Each column property reads and writes through the inherited GetField plus a typed
' getter or setter, passing an entry of the shared fields instance together with the column name.
' The s_ properties put a string face on five of those columns and map the empty string to a
' database null.
Partial Public MustInherit Class _PropostaRecebePgtoDiv
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity, created with the object. Every column property passes its
	''' member into GetField alongside the matching column name, so a renamed column has to change
	''' in both places.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

#Region "Default Constructor"
	Public Sub New() 
		
		' LoadAll and LoadByPrimaryKey both build their FROM clause from QuerySource. If a
		' subclass assigns a different value after this constructor runs, both loads query that
		' source instead.
		Me.QuerySource = "PropostaRecebePgtoDiv"
	End Sub
#End Region

#Region "AddNew"
	''' <summary>
	''' Adds nothing to the base behaviour. It is an override point that a subclass can extend while
	''' still calling through to MyBase.AddNew.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()


	End Sub
#End Region

#Region "LoadAll"
	Public Function LoadAll() As Boolean
		' The table name is concatenated without brackets here, unlike in LoadByPrimaryKey. The
		' Boolean is whatever LoadFromSql returns, and no parameters are passed.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
#End Region

#Region "Load by primary key"
	''' <summary>
	''' Both key values are needed to load a row; the pair is the composite primary key NumPpr_rpd
	''' plus NumPrpg_rpd. Overridable, so a subclass may replace the lookup, and the result is
	''' LoadFromSql's Boolean passed through unchanged.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumPpr_rpd As Int64, ByVal NumPrpg_rpd As Int64) As Boolean

		Dim parameters As New Collections.Specialized.ListDictionary()
		Dim oWhere As String = ""
		
		' Both key values go into the same dictionary, keyed by the Parameters members. They must
		' be added before CriaDeclaracaoParametros is called, because that call reads this
		' dictionary. The same dictionary is later handed to LoadFromSql.
		parameters.Add(_PropostaRecebePgtoDiv.Parameters.NumPpr_rpd,  NumPpr_rpd)
		parameters.Add(_PropostaRecebePgtoDiv.Parameters.NumPrpg_rpd,  NumPrpg_rpd)
		
		' The string returned for the two parameters becomes the start of the command, so
		' everything appended below follows it in one batch of text.
		Dim strSql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' oWhere is still empty at this point, so this appends only "WHERE " and the key condition
		' comes entirely from GetWherePrimaryKey on the next line. For keys 10 and 3, the text
		' becomes the declaration prefix, then "SELECT * FROM [PropostaRecebePgtoDiv] WHERE ",
		' then the base class's key condition, with 10 and 3 carried in the dictionary rather than
		' in the text.
		strSql = strSql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & oWhere
		' Appending the base class's primary-key condition after "WHERE " completes the statement.
		' Without it the command would end on a bare WHERE.
		strSql = strSql + MyBase.GetWherePrimaryKey()
		' The command is sent as text (adCmdText) together with the parameter dictionary, so the
		' values reach the query through the parameters built above.
		Return MyBase.LoadFromSql(strSql, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function
#End Region

#Region "Columns Collection"
	''' <summary>
	''' Created lazily and then kept for the life of the entity. Repeated calls to ColumnNamesCOM
	''' return the same PropostaRecebePgtoDivColumnNames instance.
	''' </summary>
	Private m_PropostaRecebePgtoDivColumnNames As PropostaRecebePgtoDivColumnNames
	Public Function ColumnNamesCOM() As PropostaRecebePgtoDivColumnNames
	    
	    ' The object is built only on the first call; later calls skip straight to the return.
	    If m_PropostaRecebePgtoDivColumnNames Is Nothing Then
			m_PropostaRecebePgtoDivColumnNames = New PropostaRecebePgtoDivColumnNames()
	    End If
	    
	    Return m_PropostaRecebePgtoDivColumnNames
	    
	End Function	
#End Region	

#Region "Table Columns"
    	
	''' <summary>
	''' The two Int64 properties NumPpr_rpd and NumPrpg_rpd are the columns LoadByPrimaryKey filters
	''' on. Changing their values changes which row this entity represents.
	''' </summary>
	Public Overridable Property NumPpr_rpd As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumPpr_rpd, "NumPpr_rpd"))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(fields.NumPpr_rpd, "NumPpr_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property NumPrpg_rpd As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumPrpg_rpd, "NumPrpg_rpd"))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(fields.NumPrpg_rpd, "NumPrpg_rpd"), Value)
		End Set
	End Property
  
	''' <summary>
	''' The Percent and Valor columns are exposed as Double through GetDouble/SetDouble. No range
	''' check is made here, so any value is handed straight to the base setter.
	''' </summary>
	Public Overridable Property PercentValor_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentValor_rpd, "PercentValor_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentValor_rpd, "PercentValor_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentPrinc_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentPrinc_rpd, "PercentPrinc_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentPrinc_rpd, "PercentPrinc_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentCorr_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentCorr_rpd, "PercentCorr_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentCorr_rpd, "PercentCorr_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentJurComp_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentJurComp_rpd, "PercentJurComp_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentJurComp_rpd, "PercentJurComp_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentJurAtr_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentJurAtr_rpd, "PercentJurAtr_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentJurAtr_rpd, "PercentJurAtr_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentMultaAtr_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentMultaAtr_rpd, "PercentMultaAtr_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentMultaAtr_rpd, "PercentMultaAtr_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentAcres_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentAcres_rpd, "PercentAcres_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentAcres_rpd, "PercentAcres_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentDesc_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentDesc_rpd, "PercentDesc_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentDesc_rpd, "PercentDesc_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentCorrAtr_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentCorrAtr_rpd, "PercentCorrAtr_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentCorrAtr_rpd, "PercentCorrAtr_rpd"), Value)
		End Set
	End Property
  
	''' <summary>
	''' The Cap columns and ObraFiscal_rpd and HistLancRec_rpd are plain strings handled by
	''' GetString/SetString. Unlike the s_ properties below, no empty-to-null mapping happens for
	''' them.
	''' </summary>
	Public Overridable Property Cap_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cap_rpd, "Cap_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Cap_rpd, "Cap_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapCorrecaoAtr_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapCorrecaoAtr_rpd, "CapCorrecaoAtr_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapCorrecaoAtr_rpd, "CapCorrecaoAtr_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapJuros_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapJuros_rpd, "CapJuros_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapJuros_rpd, "CapJuros_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapCorrecao_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapCorrecao_rpd, "CapCorrecao_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapCorrecao_rpd, "CapCorrecao_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapMulta_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapMulta_rpd, "CapMulta_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapMulta_rpd, "CapMulta_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapJurosAtr_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapJurosAtr_rpd, "CapJurosAtr_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapJurosAtr_rpd, "CapJurosAtr_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapAcrescimo_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapAcrescimo_rpd, "CapAcrescimo_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapAcrescimo_rpd, "CapAcrescimo_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapDesconto_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapDesconto_rpd, "CapDesconto_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapDesconto_rpd, "CapDesconto_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapDescontoAntec_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapDescontoAntec_rpd, "CapDescontoAntec_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapDescontoAntec_rpd, "CapDescontoAntec_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapTaxaBol_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapTaxaBol_rpd, "CapTaxaBol_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapTaxaBol_rpd, "CapTaxaBol_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapDescontoCusta_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapDescontoCusta_rpd, "CapDescontoCusta_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapDescontoCusta_rpd, "CapDescontoCusta_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapDescontoCondicional_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapDescontoCondicional_rpd, "CapDescontoCondicional_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapDescontoCondicional_rpd, "CapDescontoCondicional_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property CapRepasse_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapRepasse_rpd, "CapRepasse_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapRepasse_rpd, "CapRepasse_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentDescAntec_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentDescAntec_rpd, "PercentDescAntec_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentDescAntec_rpd, "PercentDescAntec_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentJurCompEmb_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentJurCompEmb_rpd, "PercentJurCompEmb_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentJurCompEmb_rpd, "PercentJurCompEmb_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentCorrEmb_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentCorrEmb_rpd, "PercentCorrEmb_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentCorrEmb_rpd, "PercentCorrEmb_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentTaxaBol_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentTaxaBol_rpd, "PercentTaxaBol_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentTaxaBol_rpd, "PercentTaxaBol_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property ObraFiscal_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraFiscal_rpd, "ObraFiscal_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraFiscal_rpd, "ObraFiscal_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentDescontoCusta_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentDescontoCusta_rpd, "PercentDescontoCusta_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentDescontoCusta_rpd, "PercentDescontoCusta_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentDescontoImposto_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentDescontoImposto_rpd, "PercentDescontoImposto_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentDescontoImposto_rpd, "PercentDescontoImposto_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property HistLancRec_rpd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.HistLancRec_rpd, "HistLancRec_rpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.HistLancRec_rpd, "HistLancRec_rpd"), Value)
		End Set
	End Property
  
	''' <summary>
	''' The only DateTime column, read and written through GetDateTime/SetDateTime.
	''' </summary>
	Public Overridable Property DataContabil_rpd As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataContabil_rpd, "DataContabil_rpd"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataContabil_rpd, "DataContabil_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property ValorPrincipalPrice_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorPrincipalPrice_rpd, "ValorPrincipalPrice_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorPrincipalPrice_rpd, "ValorPrincipalPrice_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property ValorJurosPrice_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorJurosPrice_rpd, "ValorJurosPrice_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorJurosPrice_rpd, "ValorJurosPrice_rpd"), Value)
		End Set
	End Property
  
	Public Overridable Property PercentDescontoCondicional_rpd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentDescontoCondicional_rpd, "PercentDescontoCondicional_rpd"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentDescontoCondicional_rpd, "PercentDescontoCondicional_rpd"), Value)
		End Set
	End Property
  
	''' <summary>
	''' NumMdr_rpd is the only column typed as a 32-bit Integer rather than Int64. Values assigned
	''' must fit that range.
	''' </summary>
	Public Overridable Property NumMdr_rpd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumMdr_rpd, "NumMdr_rpd"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumMdr_rpd, "NumMdr_rpd"), Value)
		End Set
	End Property
  

#Region "String Properties"

	''' <summary>
	''' The string view of NumPpr_rpd returns String.Empty when the column is null. Otherwise it
	''' returns the base class's string form of the value, so an empty string and a null column look
	''' the same to callers.
	''' </summary>
	Public Overridable Property s_NumPpr_rpd As String
		Get
			If MyBase.IsColumnNull("NumPpr_rpd") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumPpr_rpd, "NumPpr_rpd"))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, Nothing compares equal to String.Empty with =, so assigning either
			' "" or Nothing marks the column null rather than attempting a conversion.
			If String.Empty = value Then
				MyBase.SetColumnNull("NumPpr_rpd")
			Else
				' Non-empty text is passed through SetLongAsString and the result is stored via
				' the typed NumPpr_rpd property, so the same GetField/SetLong path is used as for
				' direct assignment. For example, setting "" and then reading s_NumPpr_rpd gives
				' "" because the column is now null.
				Me.NumPpr_rpd = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property
	  
	''' <summary>
	''' Same empty-equals-null contract for the second key column. Setting s_NumPrpg_rpd to "" nulls
	''' the key that LoadByPrimaryKey relies on.
	''' </summary>
	Public Overridable Property s_NumPrpg_rpd As String
		Get
			If MyBase.IsColumnNull("NumPrpg_rpd") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumPrpg_rpd, "NumPrpg_rpd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumPrpg_rpd")
			Else
				Me.NumPrpg_rpd = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property
	  
	''' <summary>
	''' The Double string wrappers follow the same pattern, using GetDoubleAsString and
	''' SetDoubleAsString. The null check runs on the column name before any conversion is tried.
	''' </summary>
	Public Overridable Property s_PercentValor_rpd As String
		Get
			If MyBase.IsColumnNull("PercentValor_rpd") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PercentValor_rpd, "PercentValor_rpd"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty or Nothing value clears the column instead of being converted to a number.
			If String.Empty = value Then
				MyBase.SetColumnNull("PercentValor_rpd")
			Else
				Me.PercentValor_rpd = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	  
	Public Overridable Property s_PercentPrinc_rpd As String
		Get
			If MyBase.IsColumnNull("PercentPrinc_rpd") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PercentPrinc_rpd, "PercentPrinc_rpd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PercentPrinc_rpd")
			Else
				Me.PercentPrinc_rpd = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	  
	''' <summary>
	''' PercentCorr_rpd is the last column with a string counterpart. The remaining Double, String,
	''' DateTime and Integer columns have only their typed properties.
	''' </summary>
	Public Overridable Property s_PercentCorr_rpd As String
		Get
			If MyBase.IsColumnNull("PercentCorr_rpd") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PercentCorr_rpd, "PercentCorr_rpd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PercentCorr_rpd")
			Else
				Me.PercentCorr_rpd = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	  
#End Region	


#End Region	

End Class
