' Maps one row of the table or view named by QuerySource, "UnidadeDetalhe", onto typed properties
' and loads rows through SQL text passed to the base class's LoadFromSql. The constructor sets
' QuerySource, and both load methods build their SELECT statements from it. LoadAll reads every
' row. LoadByPrimaryKey adds its three key values to a parameter dictionary, prefixes the
' statement with declarations built from that dictionary, and appends the key condition from
' GetWherePrimaryKey. Each property getter and setter passes its MyFields member and its column
' name to GetField, then hands the result to the base accessor that matches the property's .NET
' type.
#Region " Imports "
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _UnidadeDetalhe
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource must be set here, before any load, because LoadAll and LoadByPrimaryKey both
	''' read it to name the source in their SELECT text.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "UnidadeDetalhe"
	End Sub

	''' <summary>
	''' Only delegates to the base AddNew with no extra step. Because it is declared Overrides, a
	''' derived class can still override it and should call MyBase.AddNew to keep the base
	''' behaviour.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Returns the base LoadFromSql result for a plain "SELECT * FROM UnidadeDetalhe". The source
	''' name is concatenated without the square brackets that LoadByPrimaryKey puts around it.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean

		' Passing Nothing tells LoadFromSql there are no parameters, which matches a statement
		' with no placeholders.
		Dim parameters As ListDictionary = Nothing
	

		' Call Load Method
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The arguments arrive as Empresa, NumPer, Prod, but they are added to the dictionary as
	''' Empresa, Prod, NumPer. For example, a call with (1, 10, 5) stores Empresa_udt=1, Prod_udt=5
	''' and NumPer_udt=10, so callers must pass values by meaning, not by column order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_udt As Int16, ByVal NumPer_udt As Int32, ByVal Prod_udt As Int32) As Boolean
		
		' ListDictionary.Add throws ArgumentException on a duplicate key, so the three Parameters
		' keys must stay distinct.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim _WhereString As String = ""
		
		parameters.Add(_UnidadeDetalhe.Parameters.Empresa_udt, Empresa_udt)
		parameters.Add(_UnidadeDetalhe.Parameters.Prod_udt, Prod_udt)
		parameters.Add(_UnidadeDetalhe.Parameters.NumPer_udt, NumPer_udt)
		' The declaration text is built from the filled dictionary, so all three Add calls must
		' come before this line.
		Dim sqlDeclare As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' _WhereString is still empty here, so this statement ends with "WHERE ". The key
		' condition is only assigned on the next line and is appended when LoadFromSql is called.
		sqlDeclare+= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString 
		_WhereString = Me.GetWherePrimaryKey()
		' The final text is the parameter declarations, then the bracketed SELECT, then the
		' primary-key condition. The same dictionary is also passed to LoadFromSql.
		Return MyBase.LoadFromSql(sqlDeclare + _WhereString, parameters, CommandTypeEnum.adCmdText)

	End Function


	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first runs. After that it holds the single instance that
	''' method returns.
	''' </summary>
	Private att As UnidadeDetalheColumnNames

	''' <summary>
	''' Creates the column-names object on the first call and returns that same instance on every
	''' later call.
	''' </summary>
	Public Function ColumnNamesCOM() As UnidadeDetalheColumnNames

		If att Is Nothing Then
			att = New UnidadeDetalheColumnNames()
		End If
		Return att

	End Function

	''' <summary>
	''' Holds one member per column. Each property passes its member to GetField as the first
	''' argument, alongside the literal column name.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Int16 columns go through GetShort and SetShort. The same pattern, one typed base accessor
	''' per .NET type, repeats for every property below.
	''' </summary>
	Public Overridable Property Empresa_udt() As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.Empresa_udt,"Empresa_udt"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.Empresa_udt,"Empresa_udt"), value)
		End Set
	End Property

	''' <summary>
	''' Prod_udt is one of the three key values used by LoadByPrimaryKey.
	''' </summary>
	Public Overridable Property Prod_udt() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.Prod_udt,"Prod_udt"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.Prod_udt,"Prod_udt"), value)
		End Set
	End Property

	''' <summary>
	''' NumPer_udt is the third key value. Int32 columns use GetInteger and SetInteger.
	''' </summary>
	Public Overridable Property NumPer_udt() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumPer_udt,"NumPer_udt"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.NumPer_udt,"NumPer_udt"), value)
		End Set
	End Property

	''' <summary>
	''' String columns use GetString and SetString. The literal column name must match both the
	''' property and the MyFields member, or GetField is given mismatched arguments.
	''' </summary>
	Public Overridable Property ComplEnd_udt() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.ComplEnd_udt,"ComplEnd_udt"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.ComplEnd_udt,"ComplEnd_udt"), value)
		End Set
	End Property

	Public Overridable Property ReferEnd_udt() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.ReferEnd_udt,"ReferEnd_udt"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.ReferEnd_udt,"ReferEnd_udt"), value)
		End Set
	End Property

	Public Overridable Property DiasAlugar_udt() As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.DiasAlugar_udt,"DiasAlugar_udt"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.DiasAlugar_udt,"DiasAlugar_udt"), value)
		End Set
	End Property

	''' <summary>
	''' Double columns such as this one use GetDouble and SetDouble, so a column changed to another
	''' numeric type needs the accessor pair changed with it.
	''' </summary>
	Public Overridable Property PorcTaxaAdm_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.PorcTaxaAdm_udt,"PorcTaxaAdm_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.PorcTaxaAdm_udt,"PorcTaxaAdm_udt"), value)
		End Set
	End Property

	Public Overridable Property ValCondominio_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.ValCondominio_udt,"ValCondominio_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.ValCondominio_udt,"ValCondominio_udt"), value)
		End Set
	End Property

	Public Overridable Property CodPesCapta_udt() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.CodPesCapta_udt,"CodPesCapta_udt"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.CodPesCapta_udt,"CodPesCapta_udt"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime columns use GetDateTime and SetDateTime. The same pair serves DataCad_udt and
	''' DataContrato_udt.
	''' </summary>
	Public Overridable Property DataCapta_udt() As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataCapta_udt,"DataCapta_udt"))
		End Get
		Set
			MyBase.SetDateTime(Me.GetField(fields.DataCapta_udt,"DataCapta_udt"), value)
		End Set
	End Property

	Public Overridable Property UsrCad_udt() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.UsrCad_udt,"UsrCad_udt"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.UsrCad_udt,"UsrCad_udt"), value)
		End Set
	End Property

	Public Overridable Property DataCad_udt() As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataCad_udt,"DataCad_udt"))
		End Get
		Set
			MyBase.SetDateTime(Me.GetField(fields.DataCad_udt,"DataCad_udt"), value)
		End Set
	End Property

	''' <summary>
	''' Byte columns use GetByte and SetByte. Assigning an Integer literal above 255 to this
	''' property fails the Byte conversion at the call site.
	''' </summary>
	Public Overridable Property TipoContrato_udt() As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.TipoContrato_udt,"TipoContrato_udt"))
		End Get
		Set
			MyBase.SetByte(Me.GetField(fields.TipoContrato_udt,"TipoContrato_udt"), value)
		End Set
	End Property

	Public Overridable Property NumEdf_udt() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumEdf_udt,"NumEdf_udt"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.NumEdf_udt,"NumEdf_udt"), value)
		End Set
	End Property

	Public Overridable Property NumFin_udt() As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.NumFin_udt,"NumFin_udt"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.NumFin_udt,"NumFin_udt"), value)
		End Set
	End Property

	Public Overridable Property NumBrrLogBrr_udt() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumBrrLogBrr_udt,"NumBrrLogBrr_udt"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.NumBrrLogBrr_udt,"NumBrrLogBrr_udt"), value)
		End Set
	End Property

	Public Overridable Property NumLogrLogBrr_udt() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumLogrLogBrr_udt,"NumLogrLogBrr_udt"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.NumLogrLogBrr_udt,"NumLogrLogBrr_udt"), value)
		End Set
	End Property

	Public Overridable Property Anuncio_udt() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Anuncio_udt,"Anuncio_udt"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.Anuncio_udt,"Anuncio_udt"), value)
		End Set
	End Property

	Public Overridable Property CodPesRespon_udt() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.CodPesRespon_udt,"CodPesRespon_udt"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.CodPesRespon_udt,"CodPesRespon_udt"), value)
		End Set
	End Property

	Public Overridable Property ReterPrimAluguel_udt() As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.ReterPrimAluguel_udt,"ReterPrimAluguel_udt"))
		End Get
		Set
			MyBase.SetByte(Me.GetField(fields.ReterPrimAluguel_udt,"ReterPrimAluguel_udt"), value)
		End Set
	End Property

	''' <summary>
	''' The single Boolean column here uses GetBoolean and SetBoolean.
	''' </summary>
	Public Overridable Property NaoDeclaraDimob_udt() As Boolean
		Get
			Return MyBase.GetBoolean(Me.GetField(fields.NaoDeclaraDimob_udt,"NaoDeclaraDimob_udt"))
		End Get
		Set
			MyBase.SetBoolean(Me.GetField(fields.NaoDeclaraDimob_udt,"NaoDeclaraDimob_udt"), value)
		End Set
	End Property

	''' <summary>
	''' Unlike the other properties, this name and its column string use "_Udt" with a capital U.
	''' All three spellings, the property, the MyFields member and the literal, must stay identical
	''' when edited.
	''' </summary>
	Public Overridable Property TipoImovel_Udt() As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.TipoImovel_Udt,"TipoImovel_Udt"))
		End Get
		Set
			MyBase.SetByte(Me.GetField(fields.TipoImovel_Udt,"TipoImovel_Udt"), value)
		End Set
	End Property

	Public Overridable Property Descr_udt() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Descr_udt,"Descr_udt"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.Descr_udt,"Descr_udt"), value)
		End Set
	End Property

	Public Overridable Property QtdeParcPrimAluguel_udt() As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.QtdeParcPrimAluguel_udt,"QtdeParcPrimAluguel_udt"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.QtdeParcPrimAluguel_udt,"QtdeParcPrimAluguel_udt"), value)
		End Set
	End Property

	Public Overridable Property PorcPrimAluguel_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.PorcPrimAluguel_udt,"PorcPrimAluguel_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.PorcPrimAluguel_udt,"PorcPrimAluguel_udt"), value)
		End Set
	End Property

	Public Overridable Property QtdeAnuncio_udt() As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.QtdeAnuncio_udt,"QtdeAnuncio_udt"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.QtdeAnuncio_udt,"QtdeAnuncio_udt"), value)
		End Set
	End Property

	Public Overridable Property QtdeQuarto_udt() As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.QtdeQuarto_udt,"QtdeQuarto_udt"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.QtdeQuarto_udt,"QtdeQuarto_udt"), value)
		End Set
	End Property

	Public Overridable Property QtdeSuite_udt() As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.QtdeSuite_udt,"QtdeSuite_udt"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.QtdeSuite_udt,"QtdeSuite_udt"), value)
		End Set
	End Property

	Public Overridable Property QtdeGaragem_udt() As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.QtdeGaragem_udt,"QtdeGaragem_udt"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.QtdeGaragem_udt,"QtdeGaragem_udt"), value)
		End Set
	End Property

	Public Overridable Property TipoUnidShop_udt() As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.TipoUnidShop_udt,"TipoUnidShop_udt"))
		End Get
		Set
			MyBase.SetByte(Me.GetField(fields.TipoUnidShop_udt,"TipoUnidShop_udt"), value)
		End Set
	End Property

	''' <summary>
	''' Although the name suggests a number, this column is a String and is read and written with
	''' GetString and SetString.
	''' </summary>
	Public Overridable Property NumLojaShop_udt() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.NumLojaShop_udt,"NumLojaShop_udt"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.NumLojaShop_udt,"NumLojaShop_udt"), value)
		End Set
	End Property

	Public Overridable Property FrenteShop_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.FrenteShop_udt,"FrenteShop_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.FrenteShop_udt,"FrenteShop_udt"), value)
		End Set
	End Property

	Public Overridable Property LarguraShop_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.LarguraShop_udt,"LarguraShop_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.LarguraShop_udt,"LarguraShop_udt"), value)
		End Set
	End Property

	Public Overridable Property ProfundShop_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.ProfundShop_udt,"ProfundShop_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.ProfundShop_udt,"ProfundShop_udt"), value)
		End Set
	End Property

	Public Overridable Property AreaUtilConstruida_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.AreaUtilConstruida_udt,"AreaUtilConstruida_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.AreaUtilConstruida_udt,"AreaUtilConstruida_udt"), value)
		End Set
	End Property

	Public Overridable Property NumFatorLocal_udt() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumFatorLocal_udt,"NumFatorLocal_udt"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.NumFatorLocal_udt,"NumFatorLocal_udt"), value)
		End Set
	End Property

	Public Overridable Property DataContrato_udt() As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataContrato_udt,"DataContrato_udt"))
		End Get
		Set
			MyBase.SetDateTime(Me.GetField(fields.DataContrato_udt,"DataContrato_udt"), value)
		End Set
	End Property

	Public Overridable Property UnidadesCRD_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.UnidadesCRD_udt,"UnidadesCRD_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.UnidadesCRD_udt,"UnidadesCRD_udt"), value)
		End Set
	End Property

	Public Overridable Property ValorM2_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.ValorM2_udt,"ValorM2_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.ValorM2_udt,"ValorM2_udt"), value)
		End Set
	End Property

	Public Overridable Property PorcentCRD_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.PorcentCRD_udt,"PorcentCRD_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.PorcentCRD_udt,"PorcentCRD_udt"), value)
		End Set
	End Property

	Public Overridable Property AreaTotalConstruida_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.AreaTotalConstruida_udt,"AreaTotalConstruida_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.AreaTotalConstruida_udt,"AreaTotalConstruida_udt"), value)
		End Set
	End Property

	''' <summary>
	''' NumEnd_udt is also a String, so an address number is kept as text rather than converted to
	''' an integer.
	''' </summary>
	Public Overridable Property NumEnd_udt() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.NumEnd_udt,"NumEnd_udt"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.NumEnd_udt,"NumEnd_udt"), value)
		End Set
	End Property

	Public Overridable Property AreaTerreno_udt() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.AreaTerreno_udt,"AreaTerreno_udt"))
		End Get
		Set
			MyBase.SetDouble(Me.GetField(fields.AreaTerreno_udt,"AreaTerreno_udt"), value)
		End Set
	End Property

	Public Overridable Property QtdeBanheiros_udt() As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.QtdeBanheiros_udt,"QtdeBanheiros_udt"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.QtdeBanheiros_udt,"QtdeBanheiros_udt"), value)
		End Set
	End Property

	''' <summary>
	''' This is the last mapped column. Adding a column means adding a MyFields member and a
	''' property that follows this same GetField and typed-accessor pattern.
	''' </summary>
	Public Overridable Property TipoImovelDAI_udt() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.TipoImovelDAI_udt,"TipoImovelDAI_udt"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.TipoImovelDAI_udt,"TipoImovelDAI_udt"), value)
		End Set
	End Property


End Class
