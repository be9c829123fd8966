' Maps one row of the NotaFiscalTotalServico table onto typed properties, loading rows through the
' SQL helpers inherited from SqlClientEntity. The constructor sets QuerySource, and both load
' methods build their SQL from it as the table name. LoadByPrimaryKey sends the two key columns as
' named parameters and takes the WHERE condition from the base class, while LoadAll requests every
' row. Each property reads or writes its column by passing its slot in the shared fields holder,
' plus the column name, to GetField and a typed getter or setter. Because the class is
' MustInherit, callers use it through a derived class.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _NotaFiscalTotalServico
	Inherits SqlClientEntity

	''' <summary>
	''' One holder per entity object. Each property hands its own member from it to GetField along
	''' with a literal column name, so the member and the name must always refer to the same column.
	''' </summary>
	Private fields As _NotaFiscalTotalServico.MyFields = New _NotaFiscalTotalServico.MyFields()
	Private _whereClause As _NotaFiscalTotalServico.WhereClause = Nothing
	Private _aggregateClause As _NotaFiscalTotalServico.AggregateClause = Nothing
	Private _joins As _NotaFiscalTotalServico.JoinsProxy = Nothing

	Public Sub New() 
		' Both load methods concatenate this value straight into the SQL text. LoadByPrimaryKey
		' wraps it in square brackets and LoadAll does not, so a name that needs quoting would
		' only work for the key lookup.
		Me.QuerySource = "NotaFiscalTotalServico"
	End Sub
	
	''' <summary>
	''' Only delegates to the base entity. It stays overridable, so a derived class can extend it
	''' and still reach this call through MyBase.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
				
	End Sub
	
	''' <summary>
	''' Returns whatever LoadFromSql reports. With no WHERE clause, the request covers every row of
	''' the table named by QuerySource.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean
	
		' The query text has no placeholders, so Nothing is passed instead of a dictionary.
		Dim parameters As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' The two arguments together identify one row. Their types match the Empresa_nfts (Int16) and
	''' NumNf_nfts (Int32) properties.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal Empresa_nfts As Int16, ByVal NumNf_nfts As Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		' The key values travel as parameters, not as literals in the SQL text, so they never need
		' quoting or formatting here.
		parameters.Add(_NotaFiscalTotalServico.Parameters.Empresa_nfts, Empresa_nfts)
		parameters.Add(_NotaFiscalTotalServico.Parameters.NumNf_nfts, NumNf_nfts)
		' The declaration text built from the dictionary is placed ahead of the SELECT, so the
		' parameters are declared before the statement refers to them.
		Dim sqlcmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wherePrimaryKey is still empty at this point, so the text ends at "WHERE ". The real
		' condition is appended only in the return statement below.
		sqlcmd = sqlcmd + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		' This must run before the final concatenation, or the statement would end in a bare
		' WHERE. For example, with Empresa_nfts = 1 and NumNf_nfts = 500, the dictionary holds
		' those two values. The text sent is then the declarations + "SELECT * FROM
		' [NotaFiscalTotalServico] WHERE " + the key condition returned here.
		wherePrimaryKey = Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlcmd + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

	End Function

	Public Function ColumnNamesCOM() As _NotaFiscalTotalServico.NotaFiscalTotalServicoColumnNames
		' A Static local in a non-Shared method is kept per object in Visual Basic. Each entity
		' therefore creates its own column-names object on the first call and returns that same
		' object on later calls.
		Static columnNamesInstance As _NotaFiscalTotalServico.NotaFiscalTotalServicoColumnNames
		If columnNamesInstance Is Nothing Then
			columnNamesInstance = New _NotaFiscalTotalServico.NotaFiscalTotalServicoColumnNames()
		End If
		Return columnNamesInstance
	End Function
	
#Region "Properties" 
		''' <summary>
		''' First part of the primary key. It is handled as Int16 through GetShort and SetShort,
		''' matching the Empresa_nfts parameter type of LoadByPrimaryKey.
		''' </summary>
		Public Overridable Property Empresa_nfts As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_nfts, "Empresa_nfts"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_nfts, "Empresa_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Second part of the primary key. It is handled as Int32 through GetInteger and
		''' SetInteger, matching the NumNf_nfts parameter of LoadByPrimaryKey.
		''' </summary>
		Public Overridable Property NumNf_nfts As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumNf_nfts, "NumNf_nfts"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumNf_nfts, "NumNf_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Double column, read and written through GetDouble and SetDouble like every other Val and
		''' Porc column below.
		''' </summary>
		Public Overridable Property ValTotServ_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValTotServ_nfts, "ValTotServ_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValTotServ_nfts, "ValTotServ_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Unlike the DeduzirNf flags, which go through GetBoolean, this column is handled as
		''' Int16.
		''' </summary>
		Public Overridable Property ISSNota_nfts As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.ISSNota_nfts, "ISSNota_nfts"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.ISSNota_nfts, "ISSNota_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' From here the columns repeat in the same six-column order for ISS, IRRF, PIS, COFINS,
		''' CSSL and INSS: PorcBaseCalculo, ValBaseCalculo and Porc as Double, OrigemBaseCalc as
		''' Byte, Val as Double, and DeduzirNf as Boolean.
		''' </summary>
		Public Overridable Property PorcBaseCalculoISS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcBaseCalculoISS_nfts, "PorcBaseCalculoISS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcBaseCalculoISS_nfts, "PorcBaseCalculoISS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValBaseCalculoISS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCalculoISS_nfts, "ValBaseCalculoISS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBaseCalculoISS_nfts, "ValBaseCalculoISS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property PorcISS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcISS_nfts, "PorcISS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcISS_nfts, "PorcISS_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Byte column, so through GetByte and SetByte it only holds whole values from 0 to 255.
		''' </summary>
		Public Overridable Property OrigemBaseCalcISS_nfts As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.OrigemBaseCalcISS_nfts, "OrigemBaseCalcISS_nfts"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.OrigemBaseCalcISS_nfts, "OrigemBaseCalcISS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValISS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValISS_nfts, "ValISS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValISS_nfts, "ValISS_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Last column of the ISS group. It is handled as Boolean through GetBoolean and
		''' SetBoolean.
		''' </summary>
		Public Overridable Property DeduzirNfISS_nfts As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.DeduzirNfISS_nfts, "DeduzirNfISS_nfts"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.DeduzirNfISS_nfts, "DeduzirNfISS_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Start of the IRRF group, laid out in the same order and with the same types as the ISS
		''' group.
		''' </summary>
		Public Overridable Property PorcBaseCalculoIRRF_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcBaseCalculoIRRF_nfts, "PorcBaseCalculoIRRF_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcBaseCalculoIRRF_nfts, "PorcBaseCalculoIRRF_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValBaseCalculoIRRF_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCalculoIRRF_nfts, "ValBaseCalculoIRRF_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBaseCalculoIRRF_nfts, "ValBaseCalculoIRRF_nfts"), Value)
			End Set
		End Property

		Public Overridable Property PorcIRRF_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcIRRF_nfts, "PorcIRRF_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcIRRF_nfts, "PorcIRRF_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Byte column of the IRRF group, with the same 0 to 255 range as the other OrigemBaseCalc
		''' columns.
		''' </summary>
		Public Overridable Property OrigemBaseCalcIRRF_nfts As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.OrigemBaseCalcIRRF_nfts, "OrigemBaseCalcIRRF_nfts"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.OrigemBaseCalcIRRF_nfts, "OrigemBaseCalcIRRF_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValIRRF_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValIRRF_nfts, "ValIRRF_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValIRRF_nfts, "ValIRRF_nfts"), Value)
			End Set
		End Property

		Public Overridable Property DeduzirNfIRRF_nfts As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.DeduzirNfIRRF_nfts, "DeduzirNfIRRF_nfts"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.DeduzirNfIRRF_nfts, "DeduzirNfIRRF_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Start of the PIS group, with the same six-column layout.
		''' </summary>
		Public Overridable Property PorcBaseCalculoPIS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcBaseCalculoPIS_nfts, "PorcBaseCalculoPIS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcBaseCalculoPIS_nfts, "PorcBaseCalculoPIS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValBaseCalculoPIS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCalculoPIS_nfts, "ValBaseCalculoPIS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBaseCalculoPIS_nfts, "ValBaseCalculoPIS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property PorcPIS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcPIS_nfts, "PorcPIS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcPIS_nfts, "PorcPIS_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Byte column of the PIS group.
		''' </summary>
		Public Overridable Property OrigemBaseCalcPIS_nfts As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.OrigemBaseCalcPIS_nfts, "OrigemBaseCalcPIS_nfts"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.OrigemBaseCalcPIS_nfts, "OrigemBaseCalcPIS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValPIS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValPIS_nfts, "ValPIS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValPIS_nfts, "ValPIS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property DeduzirNfPIS_nfts As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.DeduzirNfPIS_nfts, "DeduzirNfPIS_nfts"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.DeduzirNfPIS_nfts, "DeduzirNfPIS_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Start of the COFINS group, with the same six-column layout.
		''' </summary>
		Public Overridable Property PorcBaseCalculoCOFINS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcBaseCalculoCOFINS_nfts, "PorcBaseCalculoCOFINS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcBaseCalculoCOFINS_nfts, "PorcBaseCalculoCOFINS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValBaseCalculoCOFINS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCalculoCOFINS_nfts, "ValBaseCalculoCOFINS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBaseCalculoCOFINS_nfts, "ValBaseCalculoCOFINS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property PorcCOFINS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcCOFINS_nfts, "PorcCOFINS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcCOFINS_nfts, "PorcCOFINS_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Byte column of the COFINS group.
		''' </summary>
		Public Overridable Property OrigemBaseCalcCOFINS_nfts As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.OrigemBaseCalcCOFINS_nfts, "OrigemBaseCalcCOFINS_nfts"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.OrigemBaseCalcCOFINS_nfts, "OrigemBaseCalcCOFINS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValCOFINS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValCOFINS_nfts, "ValCOFINS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValCOFINS_nfts, "ValCOFINS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property DeduzirNfCOFINS_nfts As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.DeduzirNfCOFINS_nfts, "DeduzirNfCOFINS_nfts"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.DeduzirNfCOFINS_nfts, "DeduzirNfCOFINS_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Start of the CSSL group. The CSSL spelling must match the MyFields member and the column
		''' name exactly, since both are passed as they are written.
		''' </summary>
		Public Overridable Property PorcBaseCalculoCSSL_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcBaseCalculoCSSL_nfts, "PorcBaseCalculoCSSL_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcBaseCalculoCSSL_nfts, "PorcBaseCalculoCSSL_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValBaseCalculoCSSL_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCalculoCSSL_nfts, "ValBaseCalculoCSSL_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBaseCalculoCSSL_nfts, "ValBaseCalculoCSSL_nfts"), Value)
			End Set
		End Property

		Public Overridable Property PorcCSSL_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcCSSL_nfts, "PorcCSSL_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcCSSL_nfts, "PorcCSSL_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Byte column of the CSSL group.
		''' </summary>
		Public Overridable Property OrigemBaseCalcCSSL_nfts As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.OrigemBaseCalcCSSL_nfts, "OrigemBaseCalcCSSL_nfts"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.OrigemBaseCalcCSSL_nfts, "OrigemBaseCalcCSSL_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValCSSL_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValCSSL_nfts, "ValCSSL_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValCSSL_nfts, "ValCSSL_nfts"), Value)
			End Set
		End Property

		Public Overridable Property DeduzirNfCSSL_nfts As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.DeduzirNfCSSL_nfts, "DeduzirNfCSSL_nfts"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.DeduzirNfCSSL_nfts, "DeduzirNfCSSL_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Start of the INSS group, the last of the six-column groups.
		''' </summary>
		Public Overridable Property PorcBaseCalculoINSS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcBaseCalculoINSS_nfts, "PorcBaseCalculoINSS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcBaseCalculoINSS_nfts, "PorcBaseCalculoINSS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValBaseCalculoINSS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCalculoINSS_nfts, "ValBaseCalculoINSS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBaseCalculoINSS_nfts, "ValBaseCalculoINSS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property PorcINSS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcINSS_nfts, "PorcINSS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcINSS_nfts, "PorcINSS_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Byte column of the INSS group.
		''' </summary>
		Public Overridable Property OrigemBaseCalcINSS_nfts As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.OrigemBaseCalcINSS_nfts, "OrigemBaseCalcINSS_nfts"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.OrigemBaseCalcINSS_nfts, "OrigemBaseCalcINSS_nfts"), Value)
			End Set
		End Property

		Public Overridable Property ValINSS_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValINSS_nfts, "ValINSS_nfts"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValINSS_nfts, "ValINSS_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Boolean flag closing the INSS group.
		''' </summary>
		Public Overridable Property DeduzirNfINSS_nfts As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.DeduzirNfINSS_nfts, "DeduzirNfINSS_nfts"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.DeduzirNfINSS_nfts, "DeduzirNfINSS_nfts"), Value)
			End Set
		End Property

		''' <summary>
		''' Stands outside the six-column groups: a single Double with no matching Porc, Origem or
		''' DeduzirNf columns.
		''' </summary>
		Public Overridable Property ValBenSociais_nfts As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBenSociais_nfts, "ValBenSociais_nfts"))
			End Get
			Set(ByVal Value As Double)
				' Writes only through SetDouble on the in-memory field, as every setter here does.
				' Adding a column means adding a matching MyFields member and a property that
				' passes the same name.
				MyBase.SetDouble(MyBase.GetField(fields.ValBenSociais_nfts, "ValBenSociais_nfts"), Value)
			End Set
		End Property


#End Region
	
End Class
