' Maps rows of the ModVenParcela table onto a typed entity built on SqlClientEntity. The
' constructor fixes QuerySource. The two load methods build SELECT text from it and pass that
' text, with a parameter list, to the base LoadFromSql. The properties read and write the current
' row's columns through the base class's typed accessors. Each typed property resolves its column
' by passing the matching member of the fields instance plus the column name to GetField, so a
' property's getter and setter address the same column. The s_ properties add a string view over
' the two key columns, where an empty string stands for a database null.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ModVenParcela
	Inherits SqlClientEntity

	''' <summary>
	''' Used by every property accessor: each passes one of this object's members to GetField
	''' together with a column name, and in every property here the member and the string carry the
	''' same name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' QuerySource set here is the only source of the table name for both load methods, so a
	''' derived class that changes it after this runs redirects LoadAll and LoadByPrimaryKey
	''' together.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ModVenParcela"
	End Sub

	''' <summary>
	''' Only delegates to the base AddNew, so a new row starts exactly as SqlClientEntity starts
	''' one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table; the Boolean returned is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		' No filter is needed, so paramList stays Nothing. The table name is used unbracketed
		' here, giving SELECT * FROM ModVenParcela for the default source, while LoadByPrimaryKey
		' brackets it.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Both arguments together identify one row. Each is added to paramList under its key from
	''' _ModVenParcela.Parameters before any SQL text is built.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumMven_MvPar As Integer, ByVal Num_MvPar As Integer) As Boolean
		Dim paramList As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""
		paramList.Add(_ModVenParcela.Parameters.NumMven_MvPar, NumMven_MvPar)
		paramList.Add(_ModVenParcela.Parameters.Num_MvPar, Num_MvPar)
		' The text built from paramList is placed ahead of the SELECT, so both keys must already
		' be in the list at this point. A key added later would still reach LoadFromSql but would
		' be missing from this prefix.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' sqlWhere is still empty at this point, so the text ends at WHERE followed by a space.
		' For the default source the text so far is the prefix plus SELECT * FROM [ModVenParcela]
		' WHERE.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		' The key condition is fetched from the base class only now. It is appended in the call
		' below, after the WHERE written above, so the final text still holds a complete clause.
		sqlWhere = MyBase.GetWherePrimaryKey()
		' The same paramList is passed again, so the values added above travel with the text whose
		' prefix was built from them.
		Return MyBase.LoadFromSql(sql & sqlWhere, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Gives callers one shared column-names object per entity.
	''' </summary>
	Public Function ColumnNamesCOM() As ModVenParcelaColumnNames
		' A Static local in an instance method lives as long as the object. The names object is
		' created on the first call, and the same object is returned on every later call on this
		' entity.
		Static columnNames As ModVenParcelaColumnNames
		If columnNames Is Nothing Then
			columnNames = New ModVenParcelaColumnNames()
		End If
		Return columnNames
	End Function

#Region "Properties"

	''' <summary>
	''' First half of the composite key used by LoadByPrimaryKey. The s_NumMven_MvPar setter below
	''' also writes through this property.
	''' </summary>
	Public Overridable Property NumMven_MvPar() As Integer
		Get
			' GetField resolves the column and GetInteger converts its value. Every property below
			' has this shape, with the get and set calls named after the property's own type.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumMven_MvPar, "NumMven_MvPar"))
		End Get
		Set(ByVal Value As Integer)
			' Writes go through the same GetField lookup as the read. Changing a property's
			' declared type means changing both the getter call and the setter call to the
			' matching pair.
			MyBase.SetInteger(MyBase.GetField(fields.NumMven_MvPar, "NumMven_MvPar"), Value)
		End Set
	End Property

	''' <summary>
	''' Second half of the composite key; s_Num_MvPar writes through this property.
	''' </summary>
	Public Overridable Property Num_MvPar() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_MvPar, "Num_MvPar"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_MvPar, "Num_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property TipoPar_MvPar() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoPar_MvPar, "TipoPar_MvPar"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TipoPar_MvPar, "TipoPar_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property Qtde_MvPar() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Qtde_MvPar, "Qtde_MvPar"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Qtde_MvPar, "Qtde_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property Reajuste_MvPar() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Reajuste_MvPar, "Reajuste_MvPar"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Reajuste_MvPar, "Reajuste_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property PlanoIdx_MvPar() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.PlanoIdx_MvPar, "PlanoIdx_MvPar"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.PlanoIdx_MvPar, "PlanoIdx_MvPar"), Value)
		End Set
	End Property

	''' <summary>
	''' Double columns use GetDouble and SetDouble. PorcParc_MvPar and PorcSegJuros_MvPar follow the
	''' same pattern.
	''' </summary>
	Public Overridable Property Juros_MvPar() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Juros_MvPar, "Juros_MvPar"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Juros_MvPar, "Juros_MvPar"), Value)
		End Set
	End Property

	''' <summary>
	''' Short columns use GetShort and SetShort, as do the three _mvpar properties further down.
	''' </summary>
	Public Overridable Property Amortizacao_MvPar() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Amortizacao_MvPar, "Amortizacao_MvPar"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Amortizacao_MvPar, "Amortizacao_MvPar"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte columns use GetByte and SetByte. Most of the flag-like properties in this region are
	''' declared as Byte rather than Boolean, so callers assign numeric values to them.
	''' </summary>
	Public Overridable Property PossuiCorrecao_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.PossuiCorrecao_MvPar, "PossuiCorrecao_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.PossuiCorrecao_MvPar, "PossuiCorrecao_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property Frequencia_MvPar() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Frequencia_MvPar, "Frequencia_MvPar"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Frequencia_MvPar, "Frequencia_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property PorcParc_MvPar() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcParc_MvPar, "PorcParc_MvPar"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcParc_MvPar, "PorcParc_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property DtJurosComJuros_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.DtJurosComJuros_MvPar, "DtJurosComJuros_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.DtJurosComJuros_MvPar, "DtJurosComJuros_MvPar"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime columns use GetDateTime and SetDateTime; DataIniReaj_MvPar, DataIniJuros_MvPar and
	''' DataSegJuros_MvPar match this one.
	''' </summary>
	Public Overridable Property DataIniParc_MvPar() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataIniParc_MvPar, "DataIniParc_MvPar"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataIniParc_MvPar, "DataIniParc_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property BuscaDtContrParc_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BuscaDtContrParc_MvPar, "BuscaDtContrParc_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BuscaDtContrParc_MvPar, "BuscaDtContrParc_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property DataIniReaj_MvPar() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataIniReaj_MvPar, "DataIniReaj_MvPar"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataIniReaj_MvPar, "DataIniReaj_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property BuscaDtContrReaj_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BuscaDtContrReaj_MvPar, "BuscaDtContrReaj_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BuscaDtContrReaj_MvPar, "BuscaDtContrReaj_MvPar"), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean columns use GetBoolean and SetBoolean, as QtdeParcelaCalculado_MvPar and
	''' CobrarJurosProRataPrimeiroMes_MvPar also do.
	''' </summary>
	Public Overridable Property TipoValor_MvPar() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TipoValor_MvPar, "TipoValor_MvPar"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TipoValor_MvPar, "TipoValor_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property QtdeParcelaCalculado_MvPar() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.QtdeParcelaCalculado_MvPar, "QtdeParcelaCalculado_MvPar"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.QtdeParcelaCalculado_MvPar, "QtdeParcelaCalculado_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property DataIniJuros_MvPar() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataIniJuros_MvPar, "DataIniJuros_MvPar"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataIniJuros_MvPar, "DataIniJuros_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property BuscaDtContrJuros_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BuscaDtContrJuros_MvPar, "BuscaDtContrJuros_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BuscaDtContrJuros_MvPar, "BuscaDtContrJuros_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property PorcSegJuros_MvPar() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcSegJuros_MvPar, "PorcSegJuros_MvPar"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcSegJuros_MvPar, "PorcSegJuros_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property DataSegJuros_MvPar() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataSegJuros_MvPar, "DataSegJuros_MvPar"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataSegJuros_MvPar, "DataSegJuros_MvPar"), Value)
		End Set
	End Property

	''' <summary>
	''' The column name string keeps the lowercase _mvpar suffix of the property name. That casing
	''' is what GetField receives, so edits should leave the string and the fields member unchanged.
	''' </summary>
	Public Overridable Property CarenciaAtraso_mvpar() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtraso_mvpar, "CarenciaAtraso_mvpar"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CarenciaAtraso_mvpar, "CarenciaAtraso_mvpar"), Value)
		End Set
	End Property

	Public Overridable Property CarenciaAtrasoCorrecao_mvpar() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_mvpar, "CarenciaAtrasoCorrecao_mvpar"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_mvpar, "CarenciaAtrasoCorrecao_mvpar"), Value)
		End Set
	End Property

	Public Overridable Property CobrarJurosProRata_mvpar() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CobrarJurosProRata_mvpar, "CobrarJurosProRata_mvpar"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CobrarJurosProRata_mvpar, "CobrarJurosProRata_mvpar"), Value)
		End Set
	End Property

	Public Overridable Property QtdDifMesesDtContrReaj_MvPar() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.QtdDifMesesDtContrReaj_MvPar, "QtdDifMesesDtContrReaj_MvPar"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.QtdDifMesesDtContrReaj_MvPar, "QtdDifMesesDtContrReaj_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property QtdDifMesesDtContrJuros_MvPar() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.QtdDifMesesDtContrJuros_MvPar, "QtdDifMesesDtContrJuros_MvPar"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.QtdDifMesesDtContrJuros_MvPar, "QtdDifMesesDtContrJuros_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property QtdDifMesesDtContrParc_MvPar() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.QtdDifMesesDtContrParc_MvPar, "QtdDifMesesDtContrParc_MvPar"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.QtdDifMesesDtContrParc_MvPar, "QtdDifMesesDtContrParc_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property CobrarJurosProRataPrimeiroMes_MvPar() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_MvPar, "CobrarJurosProRataPrimeiroMes_MvPar"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_MvPar, "CobrarJurosProRataPrimeiroMes_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property Competencia_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Competencia_MvPar, "Competencia_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Competencia_MvPar, "Competencia_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property TipoParcContrato_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoParcContrato_MvPar, "TipoParcContrato_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoParcContrato_MvPar, "TipoParcContrato_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property NumCtp_MvPar() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCtp_MvPar, "NumCtp_MvPar"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCtp_MvPar, "NumCtp_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property OrigemCusta_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.OrigemCusta_MvPar, "OrigemCusta_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.OrigemCusta_MvPar, "OrigemCusta_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property CobrarMulta_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarMulta_MvPar, "CobrarMulta_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarMulta_MvPar, "CobrarMulta_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property CobrarJurosAtr_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarJurosAtr_MvPar, "CobrarJurosAtr_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarJurosAtr_MvPar, "CobrarJurosAtr_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property CobrarTxAdm_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarTxAdm_MvPar, "CobrarTxAdm_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarTxAdm_MvPar, "CobrarTxAdm_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property CobrarImposto_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarImposto_MvPar, "CobrarImposto_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarImposto_MvPar, "CobrarImposto_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property CobrarCorrecao_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarCorrecao_MvPar, "CobrarCorrecao_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarCorrecao_MvPar, "CobrarCorrecao_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property CobrarCPMF_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarCPMF_MvPar, "CobrarCPMF_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarCPMF_MvPar, "CobrarCPMF_MvPar"), Value)
		End Set
	End Property

	Public Overridable Property RepassarLocador_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.RepassarLocador_MvPar, "RepassarLocador_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.RepassarLocador_MvPar, "RepassarLocador_MvPar"), Value)
		End Set
	End Property

	''' <summary>
	''' Last typed property in this region; it follows the same Byte pattern as the others.
	''' </summary>
	Public Overridable Property BegEndParc_MvPar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BegEndParc_MvPar, "BegEndParc_MvPar"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BegEndParc_MvPar, "BegEndParc_MvPar"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' String view of NumMven_MvPar, where a database null reads as String.Empty instead of being
	''' converted to a number.
	''' </summary>
	Public Overridable Property s_NumMven_MvPar() As String
		Get
			' The null test uses the column name directly rather than GetField, so the name here
			' must match the one used by the typed property.
			If MyBase.IsColumnNull("NumMven_MvPar") Then
				Return String.Empty
			Else
				' Only non-null values reach the conversion, so GetIntegerAsString is never asked
				' to format a null column.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMven_MvPar, "NumMven_MvPar"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = operator treats Nothing as equal to String.Empty, so assigning either "" or
			' Nothing sets the column to null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumMven_MvPar")
			Else
				' Any other text is parsed by SetIntegerAsString and stored through the typed
				' NumMven_MvPar setter. For example, "42" becomes 42 and is written with
				' SetInteger.
				NumMven_MvPar = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of Num_MvPar, with the same rule: a null column reads as String.Empty.
	''' </summary>
	Public Overridable Property s_Num_MvPar() As String
		Get
			' A null column returns String.Empty before any conversion is attempted.
			If MyBase.IsColumnNull("Num_MvPar") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_MvPar, "Num_MvPar"))
			End If
		End Get
		Set(ByVal Value As String)
			' Both "" and Nothing compare equal to String.Empty here, so either one clears the
			' column to null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_MvPar")
			Else
				' Non-empty text is parsed and then assigned through Num_MvPar. For example, "3"
				' ends up stored as the integer 3 by SetInteger.
				Num_MvPar = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region

End Class
