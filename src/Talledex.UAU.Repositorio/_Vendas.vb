' Maps rows of the Vendas table onto an abstract entity built on SqlClientEntity, which a derived
' class completes. The constructor fixes QuerySource to "Vendas", and both loaders build text SQL
' from it and pass that SQL, with an optional parameter dictionary, to the base LoadFromSql.
' LoadByPrimaryKey binds the three key columns Empresa_ven, Obra_Ven and Num_Ven as parameters,
' and the base class supplies the WHERE condition. Every column is exposed as an overridable typed
' property. Each property looks up its slot in the shared fields instance through GetField and
' reads or writes through the base accessor for its type.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Vendas
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one slot per column. Every property below passes its slot from this instance, with the
	''' column name, to GetField, so all accessors of one entity share this object.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called, which creates it; later calls reuse it.
	''' </summary>
	Private _columnNames As VendasColumnNames

	''' <summary>
	''' QuerySource must be set before any load, because LoadAll and LoadByPrimaryKey both read it
	''' to name the table in the SQL they build.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "Vendas"
	End Sub

	''' <summary>
	''' Only forwards to the base AddNew, so a new row is prepared exactly as SqlClientEntity does
	''' it.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row of the table with a plain text command. No parameters are needed, so Nothing
	''' is passed as the dictionary. With QuerySource "Vendas" the command is "SELECT * FROM
	''' Vendas", without the brackets that LoadByPrimaryKey puts around the name. The Boolean result
	''' is whatever LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing


		Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row whose composite key matches the three arguments. The values go into a
	''' parameter dictionary, and text generated from that dictionary is placed before the SELECT.
	''' The key condition from GetWherePrimaryKey is appended only in the final LoadFromSql call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ven As Int16, ByVal Num_Ven As Int32, ByVal Obra_Ven As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim where As String = ""

		' Keys are added in the order Empresa_ven, Obra_Ven, Num_Ven, which differs from the
		' argument order. ListDictionary keeps insertion order, so anything that enumerates it
		' sees this order.
		parameters.Add(_Vendas.Parameters.Empresa_ven, Empresa_ven)

		parameters.Add(_Vendas.Parameters.Obra_Ven, Obra_Ven)

		parameters.Add(_Vendas.Parameters.Num_Ven, Num_Ven)

		' The text generated by CriaDeclaracaoParametros is the start of the command, so
		' everything built below is appended after it.
		Dim sql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' where is still empty at this point, so the text ends in "WHERE ". For QuerySource
		' "Vendas", sql is the generated prefix followed by "SELECT * FROM [Vendas] WHERE ".
		sql = sql + "SELECT * " & _
			"FROM [" + Me.QuerySource + "] " & _
			"WHERE " & where


		where = MyBase.GetWherePrimaryKey()

		' Example: for arguments 1, 10 and "OB1", the command is the generated prefix, then
		' "SELECT * FROM [Vendas] WHERE ", then the text from GetWherePrimaryKey. The dictionary
		' holding the three values is passed alongside.
		Return MyBase.LoadFromSql(sql + where, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

#Region "ColumnNames"
	''' <summary>
	''' Returns the same VendasColumnNames instance on every call for a given entity, creating it on
	''' first use.
	''' </summary>
	Public Function ColumnNamesCOM() As VendasColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New VendasColumnNames()

		End If
		Return _columnNames
	End Function

#End Region

#Region "Properties" 
	''' <summary>
	''' First key column, typed Int16 to match the Empresa_ven argument of LoadByPrimaryKey. Each
	''' property below follows the same pattern: GetField takes the slot from fields plus the column
	''' name, and the base accessor matching the property type reads or writes it (GetShort/SetShort
	''' for Int16, GetInteger/SetInteger for Int32, and likewise for Double, String, DateTime and
	''' Byte).
	''' </summary>
	Public Overridable Property Empresa_ven As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ven, "Empresa_ven"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_ven, "Empresa_ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Second key column, bound by LoadByPrimaryKey as a String.
	''' </summary>
	Public Overridable Property Obra_Ven As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Ven, "Obra_Ven"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_Ven, "Obra_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Third key column, an Int32 like the Num_Ven argument of LoadByPrimaryKey.
	''' </summary>
	Public Overridable Property Num_Ven As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_Ven, "Num_Ven"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_Ven, "Num_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 columns accept the full Int32 range, -2147483648 to 2147483647, and pass through
	''' GetInteger/SetInteger unchanged in type.
	''' </summary>
	Public Overridable Property Contrato_Ven As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_Ven, "Contrato_Ven"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_Ven, "Contrato_Ven"), Value)
		End Set
	End Property

	Public Overridable Property Vendedor_Ven As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Vendedor_Ven, "Vendedor_Ven"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Vendedor_Ven, "Vendedor_Ven"), Value)
		End Set
	End Property

	Public Overridable Property Cliente_Ven As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cliente_Ven, "Cliente_Ven"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Cliente_Ven, "Cliente_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Double columns go through GetDouble/SetDouble, so values are binary floating point. For
	''' example, 0.1 + 0.2 gives 0.30000000000000004, not 0.3, which matters when these amounts are
	''' added up and compared for equality.
	''' </summary>
	Public Overridable Property ValorTot_Ven As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTot_Ven, "ValorTot_Ven"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTot_Ven, "ValorTot_Ven"), Value)
		End Set
	End Property

	Public Overridable Property Juros_Ven As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Juros_Ven, "Juros_Ven"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Juros_Ven, "Juros_Ven"), Value)
		End Set
	End Property

	Public Overridable Property Multa_Ven As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Multa_Ven, "Multa_Ven"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Multa_Ven, "Multa_Ven"), Value)
		End Set
	End Property

	Public Overridable Property Desconto_Ven As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Desconto_Ven, "Desconto_Ven"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Desconto_Ven, "Desconto_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' String columns go through GetString/SetString; the column name given to GetField is the same
	''' text as the property name.
	''' </summary>
	Public Overridable Property User_Ven As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.User_Ven, "User_Ven"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.User_Ven, "User_Ven"), Value)
		End Set
	End Property

	Public Overridable Property IntExt_Ven As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.IntExt_Ven, "IntExt_Ven"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.IntExt_Ven, "IntExt_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime columns go through GetDateTime/SetDateTime. The property type is the non-nullable
	''' DateTime structure, so callers always receive a DateTime value from the getter.
	''' </summary>
	Public Overridable Property Data_Ven As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_Ven, "Data_Ven"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_Ven, "Data_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte properties hold 0 to 255. A caller value such as 256 overflows when narrowed to Byte,
	''' so it never reaches SetByte.
	''' </summary>
	Public Overridable Property Status_Ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Status_Ven, "Status_Ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Status_Ven, "Status_Ven"), Value)
		End Set
	End Property

	Public Overridable Property UserStatus_Ven As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UserStatus_Ven, "UserStatus_Ven"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UserStatus_Ven, "UserStatus_Ven"), Value)
		End Set
	End Property

	Public Overridable Property Acrescimo_Ven As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Acrescimo_Ven, "Acrescimo_Ven"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Acrescimo_Ven, "Acrescimo_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Another Byte column with the same 0 to 255 range as Status_Ven.
	''' </summary>
	Public Overridable Property PlanoIndexador_Ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.PlanoIndexador_Ven, "PlanoIndexador_Ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.PlanoIndexador_Ven, "PlanoIndexador_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' The column name passed to GetField keeps the lowercase "_ven" ending exactly as the property
	''' name spells it.
	''' </summary>
	Public Overridable Property JurContrato_ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.JurContrato_ven, "JurContrato_ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.JurContrato_ven, "JurContrato_ven"), Value)
		End Set
	End Property

	Public Overridable Property Adiantamento_ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Adiantamento_ven, "Adiantamento_ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Adiantamento_ven, "Adiantamento_ven"), Value)
		End Set
	End Property

	Public Overridable Property StatusEscritura_Ven As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.StatusEscritura_Ven, "StatusEscritura_Ven"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.StatusEscritura_Ven, "StatusEscritura_Ven"), Value)
		End Set
	End Property

	Public Overridable Property StatusCobranca_Ven As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.StatusCobranca_Ven, "StatusCobranca_Ven"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.StatusCobranca_Ven, "StatusCobranca_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Double, so the floating-point rounding shown for ValorTot_Ven applies here too.
	''' </summary>
	Public Overridable Property VlrCorretagem_Ven As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.VlrCorretagem_Ven, "VlrCorretagem_Ven"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.VlrCorretagem_Ven, "VlrCorretagem_Ven"), Value)
		End Set
	End Property

	Public Overridable Property VlrLiberarCorretor_Ven As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.VlrLiberarCorretor_Ven, "VlrLiberarCorretor_Ven"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.VlrLiberarCorretor_Ven, "VlrLiberarCorretor_Ven"), Value)
		End Set
	End Property

	Public Overridable Property ReajusteAnual_Ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ReajusteAnual_Ven, "ReajusteAnual_Ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ReajusteAnual_Ven, "ReajusteAnual_Ven"), Value)
		End Set
	End Property

	Public Overridable Property GerarResiduo_Ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.GerarResiduo_Ven, "GerarResiduo_Ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.GerarResiduo_Ven, "GerarResiduo_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 columns range from -32768 to 32767. An Integer such as 40000 overflows when narrowed
	''' to Int16, before SetShort is called.
	''' </summary>
	Public Overridable Property CarenciaAtraso_Ven As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtraso_Ven, "CarenciaAtraso_Ven"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.CarenciaAtraso_Ven, "CarenciaAtraso_Ven"), Value)
		End Set
	End Property

	Public Overridable Property RetroagirIdx_Ven As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.RetroagirIdx_Ven, "RetroagirIdx_Ven"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.RetroagirIdx_Ven, "RetroagirIdx_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column read and written the same way as Data_Ven.
	''' </summary>
	Public Overridable Property DataBaseResiduo_Ven As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataBaseResiduo_Ven, "DataBaseResiduo_Ven"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataBaseResiduo_Ven, "DataBaseResiduo_Ven"), Value)
		End Set
	End Property

	Public Overridable Property CorrecaoAtr_Ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CorrecaoAtr_Ven, "CorrecaoAtr_Ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CorrecaoAtr_Ven, "CorrecaoAtr_Ven"), Value)
		End Set
	End Property

	Public Overridable Property CorrecaoProRata_Ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CorrecaoProRata_Ven, "CorrecaoProRata_Ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CorrecaoProRata_Ven, "CorrecaoProRata_Ven"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_ven, "Anexos_ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_ven, "Anexos_ven"), Value)
		End Set
	End Property

	Public Overridable Property DataCessao_Ven As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCessao_Ven, "DataCessao_Ven"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCessao_Ven, "DataCessao_Ven"), Value)
		End Set
	End Property

	Public Overridable Property DataCancel_Ven As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCancel_Ven, "DataCancel_Ven"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCancel_Ven, "DataCancel_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 like Empresa_ven, with the same -32768 to 32767 limit.
	''' </summary>
	Public Overridable Property CodDvg_Ven As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodDvg_Ven, "CodDvg_Ven"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.CodDvg_Ven, "CodDvg_Ven"), Value)
		End Set
	End Property

	Public Overridable Property NumFin_Ven As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumFin_Ven, "NumFin_Ven"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumFin_Ven, "NumFin_Ven"), Value)
		End Set
	End Property

	Public Overridable Property AniversarioContr_Ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AniversarioContr_Ven, "AniversarioContr_Ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AniversarioContr_Ven, "AniversarioContr_Ven"), Value)
		End Set
	End Property

	Public Overridable Property CobrarTaxaBol_Ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarTaxaBol_Ven, "CobrarTaxaBol_Ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarTaxaBol_Ven, "CobrarTaxaBol_Ven"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_Ven As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Ven, "DataCad_Ven"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Ven, "DataCad_Ven"), Value)
		End Set
	End Property

	Public Overridable Property AlmoxCentral_Ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AlmoxCentral_Ven, "AlmoxCentral_Ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AlmoxCentral_Ven, "AlmoxCentral_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' A String column separate from the key column Obra_Ven; LoadByPrimaryKey does not use it.
	''' </summary>
	Public Overridable Property ObraFiscal_Ven As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraFiscal_Ven, "ObraFiscal_Ven"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraFiscal_Ven, "ObraFiscal_Ven"), Value)
		End Set
	End Property

	Public Overridable Property TipoVenda_Ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoVenda_Ven, "TipoVenda_Ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoVenda_Ven, "TipoVenda_Ven"), Value)
		End Set
	End Property

	Public Overridable Property DiaRepasse_Ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.DiaRepasse_Ven, "DiaRepasse_Ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.DiaRepasse_Ven, "DiaRepasse_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Double, like the other amount columns, and subject to the same rounding.
	''' </summary>
	Public Overridable Property ValProvisaoCurto_Ven As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValProvisaoCurto_Ven, "ValProvisaoCurto_Ven"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValProvisaoCurto_Ven, "ValProvisaoCurto_Ven"), Value)
		End Set
	End Property

	Public Overridable Property ValProvisaoLongo_Ven As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValProvisaoLongo_Ven, "ValProvisaoLongo_Ven"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValProvisaoLongo_Ven, "ValProvisaoLongo_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' String column read and written through GetString/SetString, paired in type with no other
	''' column.
	''' </summary>
	Public Overridable Property CapProvisaoCurto_Ven As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapProvisaoCurto_Ven, "CapProvisaoCurto_Ven"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapProvisaoCurto_Ven, "CapProvisaoCurto_Ven"), Value)
		End Set
	End Property

	Public Overridable Property CapProvisaoLongo_Ven As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapProvisaoLongo_Ven, "CapProvisaoLongo_Ven"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapProvisaoLongo_Ven, "CapProvisaoLongo_Ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 like CarenciaAtraso_Ven, so it has the same range limits.
	''' </summary>
	Public Overridable Property CarenciaAtrasoCorrecao_ven As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_ven, "CarenciaAtrasoCorrecao_ven"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_ven, "CarenciaAtrasoCorrecao_ven"), Value)
		End Set
	End Property

	''' <summary>
	''' Last mapped column, a Byte restricted to 0 to 255 like the other Byte properties.
	''' </summary>
	Public Overridable Property AntecipaCorrecao_ven As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AntecipaCorrecao_ven, "AntecipaCorrecao_ven"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AntecipaCorrecao_ven, "AntecipaCorrecao_ven"), Value)
		End Set
	End Property

#End Region	

End Class
