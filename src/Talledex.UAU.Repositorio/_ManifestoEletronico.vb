' Maps the ManifestoEletronico table onto an abstract entity built on SqlClientEntity. The
' constructor stores the table name in QuerySource, and both load methods build SQL text from it
' and pass that text, with a parameter dictionary, to the base LoadFromSql. Loading by key puts
' the two key values, Empresa_me and Num_me, in the dictionary and takes the WHERE condition from
' the base class. Each column is a typed property whose getter and setter pass the matching
' MyFields entry and the column name to the base class's typed Get and Set helpers, so no column
' value is held in a field of this class. The class is MustInherit, so callers work through a
' derived type.
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ManifestoEletronico
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource has to hold the table name before any load, because LoadAll and LoadByPrimaryKey
	''' both splice it into their SELECT text. A derived class that reassigns it after construction
	''' changes the table that both queries read.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ManifestoEletronico"
	End Sub

#Region "Default Functions"
	''' <summary>
	''' Only forwards to the base. Because it is declared Overrides, a derived class can override it
	''' again, and that override must call MyBase.AddNew to keep the base behaviour.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	''' <summary>
	''' Returns the Boolean that the base LoadFromSql reports for an unfiltered SELECT of every
	''' column and every row of the table.
	''' </summary>
	Public Function LoadAll() As Boolean

		' The query takes no parameters, so Nothing is passed rather than an empty dictionary.
		Dim parameters As ListDictionary = Nothing


		' Here the table name is concatenated without square brackets, unlike in LoadByPrimaryKey.
		' adCmdText tells the ADO layer that the string is SQL text, not a stored procedure or
		' table name.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)


	End Function


	''' <summary>
	''' Loads the row identified by the composite key (Empresa_me, Num_me) and returns LoadFromSql's
	''' result. It is Overridable, so a derived class can replace the lookup.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_me As Short, Num_me As Integer) As Boolean

		' ListDictionary keeps insertion order, so the key parameters reach
		' CriaDeclaracaoParametros and LoadFromSql with Empresa_me first and Num_me second.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		parameters.Add(_ManifestoEletronico.Parameters.Empresa_me, Empresa_me)
		parameters.Add(_ManifestoEletronico.Parameters.Num_me, Num_me)

		' The text built from the parameter dictionary goes ahead of the SELECT, so the
		' declarations and the query are sent as one command string.
		Dim sSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point wherePrimaryKey is still the empty string, so the text ends right after
		' the WHERE keyword. The condition is added only in the return statement.
		sSql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		' The condition text comes from the base class and has to follow the WHERE keyword, which
		' the concatenation in the return statement ensures. Example: for key (1, 250) the command
		' is the declaration text, then SELECT * FROM [ManifestoEletronico] WHERE, then the base
		' condition. The values 1 and 250 travel only inside the parameter dictionary.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sSql & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
	End Function


	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called.
	''' </summary>
	Private _columnNamesCOM As ManifestoEletronicoColumnNames

	''' <summary>
	''' The object is created on the first call and returned on every later call, so all callers on
	''' one instance share a single ManifestoEletronicoColumnNames object.
	''' </summary>
	Public Function ColumnNamesCOM() As ManifestoEletronicoColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = new ManifestoEletronicoColumnNames
		End If
		Return _columnNamesCOM
	End Function

#End Region
#Region "Parameters"
	''' <summary>
	''' One MyFields object per entity instance. Each property passes its own member to GetField
	''' together with the column name, so each member and its string must stay paired.
	''' </summary>
	Private fields As MyFields = New MyFields()
#End Region

#Region "ColumnNames"


#End Region

#Region "Where Clause"
	Private _whereClause As WhereClause = Nothing

#End Region

#Region "Aggregate Clause"
	Private _aggregateClause As AggregateClause = Nothing

#End Region

#Region "Joins"
	Private _joins As JoinsProxy = Nothing

#End Region


#Region "Fields Strings"

	''' <summary>
	''' First half of the primary key used by LoadByPrimaryKey. Like every property below, it does
	''' no work of its own: it passes its MyFields entry and a literal column name to GetField, then
	''' hands the result to the base typed helper. The literal has to keep matching the table column
	''' even if the property is renamed. Short limits values to -32,768 through 32,767.
	''' </summary>
	Public Overridable Property Empresa_me() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_me, "Empresa_me"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_me, "Empresa_me"), value)
		End Set
	End Property

	''' <summary>
	''' Second half of the primary key. As an Integer it accepts values up to 2,147,483,647.
	''' </summary>
	Public Overridable Property Num_me() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_me, "Num_me"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_me, "Num_me"), value)
		End Set
	End Property

	''' <summary>
	''' Text columns go through GetString and SetString, and no length or format check happens in
	''' this class.
	''' </summary>
	Public Overridable Property NumMDFe_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.NumMDFe_me, "NumMDFe_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.NumMDFe_me, "NumMDFe_me"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime is a value type, so assigning Nothing in VB stores DateTime.MinValue rather than an
	''' empty value. The same applies to the other DateTime properties.
	''' </summary>
	Public Overridable Property DataEmis_me() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataEmis_me, "DataEmis_me"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataEmis_me, "DataEmis_me"), value)
		End Set
	End Property

	Public Overridable Property DataViagem_me() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataViagem_me, "DataViagem_me"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataViagem_me, "DataViagem_me"), value)
		End Set
	End Property

	''' <summary>
	''' Integer column read and written through GetInteger and SetInteger, like Num_me.
	''' </summary>
	Public Overridable Property NumMnf_me() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMnf_me, "NumMnf_me"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumMnf_me, "NumMnf_me"), value)
		End Set
	End Property

	Public Overridable Property Serie_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Serie_me, "Serie_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Serie_me, "Serie_me"), value)
		End Set
	End Property

	''' <summary>
	''' Byte holds only 0 to 255. With VB's default overflow checking, a caller converting an
	''' Integer such as 256 into this setter raises OverflowException before the base class is
	''' reached.
	''' </summary>
	Public Overridable Property TipoEmitente_me() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoEmitente_me, "TipoEmitente_me"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoEmitente_me, "TipoEmitente_me"), value)
		End Set
	End Property

	Public Overridable Property TipoTransportador_me() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoTransportador_me, "TipoTransportador_me"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoTransportador_me, "TipoTransportador_me"), value)
		End Set
	End Property

	''' <summary>
	''' Another text column. Whatever string is assigned is passed through to SetString unchanged.
	''' </summary>
	Public Overridable Property UFDescarregamento_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UFDescarregamento_me, "UFDescarregamento_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UFDescarregamento_me, "UFDescarregamento_me"), value)
		End Set
	End Property

	Public Overridable Property CodNacaoDescarregamento_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodNacaoDescarregamento_me, "CodNacaoDescarregamento_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodNacaoDescarregamento_me, "CodNacaoDescarregamento_me"), value)
		End Set
	End Property

	Public Overridable Property UFEmitente_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UFEmitente_me, "UFEmitente_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UFEmitente_me, "UFEmitente_me"), value)
		End Set
	End Property

	Public Overridable Property CodNacaoEmitente_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodNacaoEmitente_me, "CodNacaoEmitente_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodNacaoEmitente_me, "CodNacaoEmitente_me"), value)
		End Set
	End Property

	''' <summary>
	''' Integer column. Assigning Nothing in VB stores 0, the same as an explicit zero.
	''' </summary>
	Public Overridable Property NumBrrLogBrr_me() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumBrrLogBrr_me, "NumBrrLogBrr_me"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumBrrLogBrr_me, "NumBrrLogBrr_me"), value)
		End Set
	End Property

	Public Overridable Property NumLogrLogBrr_me() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLogrLogBrr_me, "NumLogrLogBrr_me"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumLogrLogBrr_me, "NumLogrLogBrr_me"), value)
		End Set
	End Property

	Public Overridable Property NumEnd_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.NumEnd_me, "NumEnd_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.NumEnd_me, "NumEnd_me"), value)
		End Set
	End Property

	Public Overridable Property Compl_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Compl_me, "Compl_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Compl_me, "Compl_me"), value)
		End Set
	End Property

	''' <summary>
	''' Kept as a String rather than a number, so leading zeros and any punctuation in the value are
	''' preserved exactly as assigned.
	''' </summary>
	Public Overridable Property CNPJ_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CNPJ_me, "CNPJ_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CNPJ_me, "CNPJ_me"), value)
		End Set
	End Property

	''' <summary>
	''' Byte column with the same 0 to 255 range and overflow behaviour as TipoEmitente_me.
	''' </summary>
	Public Overridable Property TipoPes_me() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoPes_me, "TipoPes_me"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoPes_me, "TipoPes_me"), value)
		End Set
	End Property

	Public Overridable Property InscrEst_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.InscrEst_me, "InscrEst_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.InscrEst_me, "InscrEst_me"), value)
		End Set
	End Property

	Public Overridable Property RNTRC_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.RNTRC_me, "RNTRC_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.RNTRC_me, "RNTRC_me"), value)
		End Set
	End Property

	Public Overridable Property CodAgendPorto_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodAgendPorto_me, "CodAgendPorto_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodAgendPorto_me, "CodAgendPorto_me"), value)
		End Set
	End Property

	Public Overridable Property CodigoInternoVeiculo_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoInternoVeiculo_me, "CodigoInternoVeiculo_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodigoInternoVeiculo_me, "CodigoInternoVeiculo_me"), value)
		End Set
	End Property

	Public Overridable Property PlacaVeiculo_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.PlacaVeiculo_me, "PlacaVeiculo_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.PlacaVeiculo_me, "PlacaVeiculo_me"), value)
		End Set
	End Property

	Public Overridable Property RenavanVeiculo_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.RenavanVeiculo_me, "RenavanVeiculo_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.RenavanVeiculo_me, "RenavanVeiculo_me"), value)
		End Set
	End Property

	''' <summary>
	''' Integer column, so only whole numbers are stored. A Double such as 1500.6 assigned by a
	''' caller is rounded to 1501 by VB's conversion.
	''' </summary>
	Public Overridable Property TaraVeiculo_me() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.TaraVeiculo_me, "TaraVeiculo_me"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.TaraVeiculo_me, "TaraVeiculo_me"), value)
		End Set
	End Property

	Public Overridable Property CapacidadeKGVeiculo_me() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CapacidadeKGVeiculo_me, "CapacidadeKGVeiculo_me"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CapacidadeKGVeiculo_me, "CapacidadeKGVeiculo_me"), value)
		End Set
	End Property

	Public Overridable Property CapacidadeM3Veiculo_me() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CapacidadeM3Veiculo_me, "CapacidadeM3Veiculo_me"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CapacidadeM3Veiculo_me, "CapacidadeM3Veiculo_me"), value)
		End Set
	End Property

	Public Overridable Property TipoCarroceria_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoCarroceria_me, "TipoCarroceria_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoCarroceria_me, "TipoCarroceria_me"), value)
		End Set
	End Property

	Public Overridable Property TipoRodado_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoRodado_me, "TipoRodado_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoRodado_me, "TipoRodado_me"), value)
		End Set
	End Property

	''' <summary>
	''' Boolean column. Assigning Nothing in VB stores False.
	''' </summary>
	Public Overridable Property ProprietarioNaoEhEmitente_me() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ProprietarioNaoEhEmitente_me, "ProprietarioNaoEhEmitente_me"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.ProprietarioNaoEhEmitente_me, "ProprietarioNaoEhEmitente_me"), value)
		End Set
	End Property

	Public Overridable Property RNTRCProprietario_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.RNTRCProprietario_me, "RNTRCProprietario_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.RNTRCProprietario_me, "RNTRCProprietario_me"), value)
		End Set
	End Property

	Public Overridable Property TipoProprietario_me() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoProprietario_me, "TipoProprietario_me"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoProprietario_me, "TipoProprietario_me"), value)
		End Set
	End Property

	Public Overridable Property CodPesProprietario_me() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesProprietario_me, "CodPesProprietario_me"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesProprietario_me, "CodPesProprietario_me"), value)
		End Set
	End Property

	''' <summary>
	''' Text column handled like the others, with no length check in this class.
	''' </summary>
	Public Overridable Property ChaveMDFe_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ChaveMDFe_me, "ChaveMDFe_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ChaveMDFe_me, "ChaveMDFe_me"), value)
		End Set
	End Property

	''' <summary>
	''' Byte column, limited to the range 0 to 255.
	''' </summary>
	Public Overridable Property Situacao_me() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Situacao_me, "Situacao_me"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Situacao_me, "Situacao_me"), value)
		End Set
	End Property

	''' <summary>
	''' Short column, so values above 32,767 cannot be stored. Assigning 40000 overflows on
	''' conversion before the setter runs.
	''' </summary>
	Public Overridable Property TotalNFe_me() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.TotalNFe_me, "TotalNFe_me"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.TotalNFe_me, "TotalNFe_me"), value)
		End Set
	End Property

	''' <summary>
	''' Double is binary floating point, so a value such as 0.1 is kept only approximately. Totals
	''' built from this property can show small rounding differences.
	''' </summary>
	Public Overridable Property ValorTotalMDFe_me() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorTotalMDFe_me, "ValorTotalMDFe_me"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorTotalMDFe_me, "ValorTotalMDFe_me"), value)
		End Set
	End Property

	Public Overridable Property CodigoUnidadeMedida_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoUnidadeMedida_me, "CodigoUnidadeMedida_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodigoUnidadeMedida_me, "CodigoUnidadeMedida_me"), value)
		End Set
	End Property

	''' <summary>
	''' Same Double behaviour as ValorTotalMDFe_me, so a weight such as 12.3 may read back as a
	''' nearby binary value.
	''' </summary>
	Public Overridable Property PesoTotalCarga_me() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PesoTotalCarga_me, "PesoTotalCarga_me"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.PesoTotalCarga_me, "PesoTotalCarga_me"), value)
		End Set
	End Property

	Public Overridable Property InfoAdicionaisFisco_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.InfoAdicionaisFisco_me, "InfoAdicionaisFisco_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.InfoAdicionaisFisco_me, "InfoAdicionaisFisco_me"), value)
		End Set
	End Property

	Public Overridable Property InfoAdicionaisContribuinte_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.InfoAdicionaisContribuinte_me, "InfoAdicionaisContribuinte_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.InfoAdicionaisContribuinte_me, "InfoAdicionaisContribuinte_me"), value)
		End Set
	End Property

	''' <summary>
	''' The whole document is handled as one string through the same GetString and SetString helpers
	''' as the short text columns, with no size limit applied here.
	''' </summary>
	Public Overridable Property XML_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.XML_me, "XML_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.XML_me, "XML_me"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime column. Nothing becomes DateTime.MinValue, as with DataEmis_me.
	''' </summary>
	Public Overridable Property DataCadastro_me() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCadastro_me, "DataCadastro_me"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCadastro_me, "DataCadastro_me"), value)
		End Set
	End Property

	Public Overridable Property UsrCad_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_me, "UsrCad_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_me, "UsrCad_me"), value)
		End Set
	End Property

	Public Overridable Property IdRegistro_me() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.IdRegistro_me, "IdRegistro_me"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.IdRegistro_me, "IdRegistro_me"), value)
		End Set
	End Property

	''' <summary>
	''' Last mapped column. It is a Byte, so it has the same 0 to 255 range and overflow behaviour
	''' as the other Byte properties.
	''' </summary>
	Public Overridable Property CodigoOrgaoRecepcao_me() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CodigoOrgaoRecepcao_me, "CodigoOrgaoRecepcao_me"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.CodigoOrgaoRecepcao_me, "CodigoOrgaoRecepcao_me"), value)
		End Set
	End Property


#End Region


End Class
