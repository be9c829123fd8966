' Maps the NotaFiscalElet table, keyed by Empresa_nfe and NumNf_nfe, onto a SqlClientEntity base.
' Typed and string-form properties read and write the current row, and overridden builders give
' the base class its INSERT, UPDATE and DELETE commands. Loading goes through LoadAll or
' LoadByPrimaryKey, which pass SQL text to the base LoadFromSql using the table name the
' constructor puts in QuerySource. Where, Aggregate and Joins create their helper objects on first
' use, and those helpers register conditions on the entity's shared Query the first time each
' column is read. The Info-based AddNew, Insert, Alter, Delete and GetInfoData copy the 18 columns
' between this entity and a NotaFiscalEletInfo, and run a not-null check on two string columns
' before each write, while Parameters and the two column-name classes supply the names, SQL types
' and sizes all of these use.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

'
' Para uso da Camada Gerencial
' Para mais informações, leia a documentação
'
Public MustInherit Class _NotaFiscalElet
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column. Every typed property passes its slot to GetField together with
	''' the column name, so a slot and its name must stay paired when a column is added or renamed.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Created on the first read of Where and kept for the entity's lifetime. Its cached per-column
	''' conditions therefore persist between reads until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause

	''' <summary>
	''' Created on the first read of Aggregate and kept afterwards, so aggregate parameters it has
	''' cached are reused until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause

	''' <summary>
	''' Stays Nothing, with no join list handed to the Query, until Joins is first read. From then
	''' on, the same proxy is returned.
	''' </summary>
	Private _joins As JoinsProxy

	''' <summary>
	''' Filled on the first call to ColumnNamesCOM and returned on every later call.
	''' </summary>
	Private _ColumnNames As NotaFiscalEletColumnNames

	Public Sub New()
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
		' command text and every where parameter registered by the TearOff helpers. It must hold
		' the table name before any of them run.
		Me.QuerySource = "NotaFiscalElet"
	End Sub

	Public Overrides Sub AddNew()
		' Adds a row through the base class with no validation. The overload taking a
		' NotaFiscalElet Info runs the not-null check and may reuse an existing row with the same
		' key instead of adding one.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' A Nothing list means no parameter declaration is built. The statement sent is therefore
		' just SELECT * FROM NotaFiscalElet, with the table name unbracketed.
		Dim paramList As System.Collections.Specialized.ListDictionary = Nothing

		' The Boolean comes straight from LoadFromSql, and every row of the table is loaded into
		' this entity.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

	End Function

	'<summary>Carrega uma entidade baseado na chave primária.</summary>
	'<remarks>Sempre verifique através da propriedade EOF se o registro foi encontrado</remarks>
	'<param name="Empresa_nfe">Empresa da Nota (Indica que a Nota Física é de uma empresa</param>
	'<param name="NumNf_nfe">Número da nota</param>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal Empresa_nfe As Short, ByVal NumNf_nfe As Integer) As Boolean

		' Keys of the list are the Parameter objects made by the Parameters class, and the values
		' are the arguments. Empresa_nfe goes first and NumNf_nfe second, the same order
		' GetPrimaryKeyFields returns.
		Dim paramList As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim strWhere As String = ""

		' Parameters.Empresa_nfe builds a new smallint Parameter on each read, so this list owns
		' its own instance. No other command shares it.
		paramList.Add(_NotaFiscalElet.Parameters.Empresa_nfe, Empresa_nfe)

		paramList.Add(_NotaFiscalElet.Parameters.NumNf_nfe, NumNf_nfe)
		' The declaration text built from the list is placed in front of the SELECT, and the same
		' list is passed again to LoadFromSql. For Empresa 1 and NumNf 350 the list holds
		' @Empresa_nfe with 1 and @NumNf_nfe with 350.
		Dim _fieldsParams As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

		' The key condition comes from the base GetWherePrimaryKey, and the table name is
		' bracketed here. A key pair with no matching row still loads, so callers test EOF to
		' learn whether the note exists.
		Return MyBase.LoadFromSql(_fieldsParams & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere + Me.GetWherePrimaryKey(), paramList, CommandTypeEnum.adCmdText)
	End Function

	'<remarks>NÃO UTILIZE ESTE methodo na programação, a sua utilização é exclusivamente de uso interno</remarks>
	Public Function ColumnNamesCOM() As NotaFiscalEletColumnNames

		' The ColumnNames class is marked ComVisible(False) and holds only constants. COM callers
		' therefore get names through one NotaFiscalEletColumnNames instance, created here on the
		' first call and reused afterwards.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New NotaFiscalEletColumnNames()
		End If

		Return _ColumnNames

	End Function

	'<summary>
	'Empresa da Nota (Indica que a Nota Física é de uma empresa
	'</summary>
	Public Overridable Property Empresa_nfe() As Short
		Get
			' Reads the current row only. The smallint column goes through the Short accessors,
			' and GetField resolves the column from the slot in fields plus its name.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_nfe, "Empresa_nfe"))
		End Get
		Set(ByVal Value As Short)
			' Writes to the current row in memory. Together with NumNf_nfe, this value is what the
			' key-based commands and FindByPrimaryKey use to identify the row.
			MyBase.SetShort(MyBase.GetField(fields.Empresa_nfe, "Empresa_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Número da nota
	'</summary>
	Public Overridable Property NumNf_nfe() As Integer
		Get
			' The column is int in SQL, per Parameters.NumNf_nfe, so Integer accessors are used.
			' It is the second half of the primary key.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumNf_nfe, "NumNf_nfe"))
		End Get
		Set(ByVal Value As Integer)
			' Changing this value on the current row changes which key the row carries in memory.
			' The key pair is what AddNew and Delete use to locate rows with FindByPrimaryKey.
			MyBase.SetInteger(MyBase.GetField(fields.NumNf_nfe, "NumNf_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Chave da Nota fiscal eletrônica
	'</summary>
	Public Overridable Property ChaveNFe_nfe() As String
		Get
			' ChaveNFe_nfe travels as varchar(44). The getter returns the stored text as is, and
			' this setter does not check its length.
			Return MyBase.GetString(MyBase.GetField(fields.ChaveNFe_nfe, "ChaveNFe_nfe"))
		End Get
		Set(ByVal Value As String)
			' An Info whose ChaveNFe_nfe is Nothing is rejected by ValidaDadosNotNull before
			' AddNew, Insert or Alter reaches this setter.
			MyBase.SetString(MyBase.GetField(fields.ChaveNFe_nfe, "ChaveNFe_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Razão do Cancelamento (Máx. 255 Carac.)
	'</summary>
	Public Overridable Property ObsCancelamentoNFe_nfe() As String
		Get
			' The column is varchar(255) in Parameters. AddNew and GetInfoData copy it only after
			' an IsColumnNull test.
			Return MyBase.GetString(MyBase.GetField(fields.ObsCancelamentoNFe_nfe, "ObsCancelamentoNFe_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObsCancelamentoNFe_nfe, "ObsCancelamentoNFe_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Natureza da Operação (PS: deve ser enviada conforme descreve o CFOP ex: Venda de mercadoria)
	'</summary>
	Public Overridable Property NaturezaOperacaoNFe_nfe() As String
		Get
			' The column is varchar(60). It is one of the two string columns that must not be
			' Nothing in an Info passed to the validated methods.
			Return MyBase.GetString(MyBase.GetField(fields.NaturezaOperacaoNFe_nfe, "NaturezaOperacaoNFe_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NaturezaOperacaoNFe_nfe, "NaturezaOperacaoNFe_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Observações da Nota (Máx. 5000 Carac.)
	'</summary>
	Public Overridable Property ObsNFe_nfe() As String
		Get
			' The parameter is NText with size 1073741823, which is 2^30 − 1, the NText limit. The
			' setter itself applies no length check.
			Return MyBase.GetString(MyBase.GetField(fields.ObsNFe_nfe, "ObsNFe_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObsNFe_nfe, "ObsNFe_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Situação da Nota:
	'1 - Documento emitido (pré-faturamento),
	'2 - Documento exportado,
	'3 - Documento cancelado,
	'4 - Documento excluído,
	'5 - Inutilizado,
	'6 - Nota enviada à Sefaz,
	'7 - Nota contingente,
	'8 - Numero de nota inutilizado
	'9 - Nota autorizada sefaz rural
	'</summary>
	Public Overridable Property Situacao_nfe() As Byte
		Get
			' The column is tinyint, so any Byte from 0 to 255 can be written. The setter does not
			' restrict values to the codes 1 to 9 listed in the summary.
			Return MyBase.GetByte(MyBase.GetField(fields.Situacao_nfe, "Situacao_nfe"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Situacao_nfe, "Situacao_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Número do Protocolo Informado pela Sefaz após enviar a Nota Fiscal Eletrônica
	'</summary>
	Public Overridable Property Protocolo_nfe() As String
		Get
			' The column is varchar(20). The Info methods copy it only when the column is not
			' null.
			Return MyBase.GetString(MyBase.GetField(fields.Protocolo_nfe, "Protocolo_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Protocolo_nfe, "Protocolo_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Código de Regime Tributário
	'1 - Simples Nacional
	'2 - Simples Nacional com sublímite de receita bruta
	'3 - Regime Normal
	'</summary>
	Public Overridable Property CRT_nfe() As Byte
		Get
			' The column is tinyint. CRT_nfe is one of the seven columns that AddNew and
			' GetInfoData copy without an IsColumnNull test.
			Return MyBase.GetByte(MyBase.GetField(fields.CRT_nfe, "CRT_nfe"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CRT_nfe, "CRT_nfe"), Value)
		End Set
	End Property

	'<summary>
	'XML da Nota Transmitida para Sefaz
	'</summary>
	Public Overridable Property ArquivoXML_nfe() As String
		Get
			' The column is NText with the same size as ObsNFe_nfe and ArquivoCanceladoXML_nfe. It
			' is copied only when not null.
			Return MyBase.GetString(MyBase.GetField(fields.ArquivoXML_nfe, "ArquivoXML_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ArquivoXML_nfe, "ArquivoXML_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Número do Protocolo de Cancelamento de Nota de Serviço Emitida
	'</summary>
	Public Overridable Property ProtocoloCancelamento_nfe() As String
		Get
			' The column is varchar(20), the same as Protocolo_nfe. AddNew and GetInfoData treat
			' it as nullable.
			Return MyBase.GetString(MyBase.GetField(fields.ProtocoloCancelamento_nfe, "ProtocoloCancelamento_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ProtocoloCancelamento_nfe, "ProtocoloCancelamento_nfe"), Value)
		End Set
	End Property

	'<summary>
	'XML da Nota Cancelada que Foi Transmitido Para Sefaz
	'</summary>
	Public Overridable Property ArquivoCanceladoXML_nfe() As String
		Get
			' The column is NText. AddNew sets it to null when the Info column is null and
			' otherwise copies the text.
			Return MyBase.GetString(MyBase.GetField(fields.ArquivoCanceladoXML_nfe, "ArquivoCanceladoXML_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ArquivoCanceladoXML_nfe, "ArquivoCanceladoXML_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Número representando a possibilidade de enviar valores relativos ao ISS para as prefeituras através da Nota Fiscal Eletrônica, Exigibilidade do ISS da Nota: 1 - Exigível 2 - Não incidência 3 - Isenção 4 - Exportação 5 - Imunidade 6 - Exigibilidade Suspensa por Decisão Judicial 7 - Exigibilidade Suspensa por Procedimento Administrativo
	'</summary>
	Public Overridable Property ExigibilidadeISS_nfe() As Byte
		Get
			' The column is tinyint, and the setter accepts any Byte. The codes 1 to 7 in the
			' summary are not enforced here.
			Return MyBase.GetByte(MyBase.GetField(fields.ExigibilidadeISS_nfe, "ExigibilidadeISS_nfe"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ExigibilidadeISS_nfe, "ExigibilidadeISS_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Campo Incentivo Fiscal do ISS, pode ser preenchido com 1 para Sim e 2 para Não
	'</summary>
	Public Overridable Property IncentivoFiscalISS_nfe() As Byte
		Get
			' The column is tinyint. The summary names 1 and 2, but any Byte can be stored.
			Return MyBase.GetByte(MyBase.GetField(fields.IncentivoFiscalISS_nfe, "IncentivoFiscalISS_nfe"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.IncentivoFiscalISS_nfe, "IncentivoFiscalISS_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Número da sequência da transmissão para o Cancelamento
	'</summary>
	Public Overridable Property NumSeqCancelamentoNFe_nfe() As Byte
		Get
			' A Byte sequence counter, so the value wraps in the 0 to 255 range of the tinyint
			' parameter.
			Return MyBase.GetByte(MyBase.GetField(fields.NumSeqCancelamentoNFe_nfe, "NumSeqCancelamentoNFe_nfe"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.NumSeqCancelamentoNFe_nfe, "NumSeqCancelamentoNFe_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Campo de Finalidade da NFe
	'1 - NFe normal
	'2 - NFe complementar
	'3 - NFe de ajuste
	'</summary>
	Public Overridable Property FinalidadeNFe_nfe() As Byte
		Get
			' The column is tinyint. Like CRT_nfe and Situacao_nfe, it is copied unconditionally
			' by the Info methods.
			Return MyBase.GetByte(MyBase.GetField(fields.FinalidadeNFe_nfe, "FinalidadeNFe_nfe"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.FinalidadeNFe_nfe, "FinalidadeNFe_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Tipo do débito quando a NF for de serviço de comunicação e estiver emitindo a modelo 62.
	'</summary>
	Public Overridable Property TipoDebito_nfe() As String
		Get
			' The column is varchar(2) in Parameters. The setter passes the string through without
			' trimming or checking its length.
			Return MyBase.GetString(MyBase.GetField(fields.TipoDebito_nfe, "TipoDebito_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TipoDebito_nfe, "TipoDebito_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Tipo de nota fiscal de crédito, quando a empresa emitir uma NF de crédito em função de solicitação de ressarcimento de ICMS na modalidade de substituição tributária.
	'</summary>
	Public Overridable Property TipoNFCredito_nfe() As String
		Get
			' The column is varchar(2), like TipoDebito_nfe, and it is nullable in the Info
			' copies.
			Return MyBase.GetString(MyBase.GetField(fields.TipoNFCredito_nfe, "TipoNFCredito_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TipoNFCredito_nfe, "TipoNFCredito_nfe"), Value)
		End Set
	End Property

	'<summary>
	'Empresa da Nota (Indica que a Nota Física é de uma empresa
	'</summary>
	Public Overridable Property s_Empresa_nfe() As String
		Get
			' The s_ form turns a database null into String.Empty. Otherwise it returns the
			' smallint as text, so reading this property never throws on a null column.
			If MyBase.IsColumnNull("Empresa_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_nfe, "Empresa_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' In VB, comparing a String to String.Empty with = is also True when the String is
			' Nothing, so both "" and Nothing make the column null. Any other text is parsed by
			' SetShortAsString.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_nfe")
			Else
				' The parsed value is stored through the typed property, so both forms share one
				' write path. Writing "12" stores 12 in Empresa_nfe.
				Empresa_nfe = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Número da nota
	'</summary>
	Public Overridable Property s_NumNf_nfe() As String
		Get
			' A null key column reads as String.Empty, and any other value reads as the int's
			' text, such as "350".
			If MyBase.IsColumnNull("NumNf_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNf_nfe, "NumNf_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" or Nothing makes the column null. To store 0, pass "0", which is not
			' equal to String.Empty.
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumNf_nfe")
			Else
				' SetIntegerAsString converts the text, and the result is stored through
				' NumNf_nfe. For example, "350" becomes 350.
				NumNf_nfe = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Chave da Nota fiscal eletrônica
	'</summary>
	Public Overridable Property s_ChaveNFe_nfe() As String
		Get
			' A null column reads as String.Empty. Otherwise the text goes through
			' GetStringAsString.
			If MyBase.IsColumnNull("ChaveNFe_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ChaveNFe_nfe, "ChaveNFe_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Writing String.Empty stores null rather than an empty key, so an empty ChaveNFe_nfe
			' cannot be written through this property.
			If String.Empty = Value Then
				MyBase.SetColumnNull("ChaveNFe_nfe")
			Else
				' Non-empty text passes through SetStringAsString and then through the typed
				' setter.
				ChaveNFe_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Razão do Cancelamento (Máx. 255 Carac.)
	'</summary>
	Public Overridable Property s_ObsCancelamentoNFe_nfe() As String
		Get
			' A null reason reads as String.Empty, so callers cannot tell it apart from an empty
			' reason through this property.
			If MyBase.IsColumnNull("ObsCancelamentoNFe_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsCancelamentoNFe_nfe, "ObsCancelamentoNFe_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Clearing the text, or assigning Nothing, nulls the column, which is how AddNew
			' represents a null reason.
			If String.Empty = Value Then
				MyBase.SetColumnNull("ObsCancelamentoNFe_nfe")
			Else
				ObsCancelamentoNFe_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Natureza da Operação (PS: deve ser enviada conforme descreve o CFOP ex: Venda de mercadoria)
	'</summary>
	Public Overridable Property s_NaturezaOperacaoNFe_nfe() As String
		Get
			' A null column reads as String.Empty. GetInfoData does not test this column for null.
			If MyBase.IsColumnNull("NaturezaOperacaoNFe_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NaturezaOperacaoNFe_nfe, "NaturezaOperacaoNFe_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" here makes the column null. An Info that is later built from this row
			' would then carry the value the typed getter returns for a null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("NaturezaOperacaoNFe_nfe")
			Else
				NaturezaOperacaoNFe_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Observações da Nota (Máx. 5000 Carac.)
	'</summary>
	Public Overridable Property s_ObsNFe_nfe() As String
		Get
			' A null observation reads as String.Empty. A present one returns its full text.
			If MyBase.IsColumnNull("ObsNFe_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsNFe_nfe, "ObsNFe_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Setting String.Empty or Nothing nulls the column. Any other text is stored unchanged
			' through ObsNFe_nfe.
			If String.Empty = Value Then
				MyBase.SetColumnNull("ObsNFe_nfe")
			Else
				ObsNFe_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Situação da Nota:
	'1 - Documento emitido (pré-faturamento),
	'2 - Documento exportado,
	'3 - Documento cancelado,
	'4 - Documento excluído,
	'5 - Inutilizado,
	'6 - Nota enviada à Sefaz,
	'7 - Nota contingente,
	'8 - Numero de nota inutilizado
	'9 - Nota autorizada sefaz rural
	'</summary>
	Public Overridable Property s_Situacao_nfe() As String
		Get
			' A null status reads as String.Empty. A stored 6 reads as "6".
			If MyBase.IsColumnNull("Situacao_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Situacao_nfe, "Situacao_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" or Nothing makes Situacao_nfe null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Situacao_nfe")
			Else
				' SetByteAsString parses the text before it is stored through Situacao_nfe.
				' Writing "6" stores 6.
				Situacao_nfe = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Número do Protocolo Informado pela Sefaz após enviar a Nota Fiscal Eletrônica
	'</summary>
	Public Overridable Property s_Protocolo_nfe() As String
		Get
			' A null protocol reads as String.Empty, and a present one is returned as stored.
			If MyBase.IsColumnNull("Protocolo_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Protocolo_nfe, "Protocolo_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty protocol string is stored as null, not as an empty varchar.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Protocolo_nfe")
			Else
				Protocolo_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Código de Regime Tributário
	'1 - Simples Nacional
	'2 - Simples Nacional com sublímite de receita bruta
	'3 - Regime Normal
	'</summary>
	Public Overridable Property s_CRT_nfe() As String
		Get
			' A null regime code reads as String.Empty. A stored 3 reads as "3".
			If MyBase.IsColumnNull("CRT_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CRT_nfe, "CRT_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" or Nothing makes CRT_nfe null. Any other text must parse as a Byte
			' through SetByteAsString.
			If String.Empty = Value Then
				MyBase.SetColumnNull("CRT_nfe")
			Else
				' Writing "3" stores 3 through CRT_nfe.
				CRT_nfe = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'XML da Nota Transmitida para Sefaz
	'</summary>
	Public Overridable Property s_ArquivoXML_nfe() As String
		Get
			' A null XML column reads as String.Empty, and a present document is returned as
			' stored.
			If MyBase.IsColumnNull("ArquivoXML_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ArquivoXML_nfe, "ArquivoXML_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Clearing the XML text stores null, which AddNew and GetInfoData also treat as the
			' absent case.
			If String.Empty = Value Then
				MyBase.SetColumnNull("ArquivoXML_nfe")
			Else
				ArquivoXML_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Número do Protocolo de Cancelamento de Nota de Serviço Emitida
	'</summary>
	Public Overridable Property s_ProtocoloCancelamento_nfe() As String
		Get
			' A null cancellation protocol reads as String.Empty.
			If MyBase.IsColumnNull("ProtocoloCancelamento_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ProtocoloCancelamento_nfe, "ProtocoloCancelamento_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" or Nothing makes the column null, the state GetInfoData skips when
			' building an Info.
			If String.Empty = Value Then
				MyBase.SetColumnNull("ProtocoloCancelamento_nfe")
			Else
				ProtocoloCancelamento_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'XML da Nota Cancelada que Foi Transmitido Para Sefaz
	'</summary>
	Public Overridable Property s_ArquivoCanceladoXML_nfe() As String
		Get
			' A null cancelled-XML column reads as String.Empty.
			If MyBase.IsColumnNull("ArquivoCanceladoXML_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ArquivoCanceladoXML_nfe, "ArquivoCanceladoXML_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string is stored as null, not as an empty NText value.
			If String.Empty = Value Then
				MyBase.SetColumnNull("ArquivoCanceladoXML_nfe")
			Else
				ArquivoCanceladoXML_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Número representando a possibilidade de enviar valores relativos ao ISS para as prefeituras através da Nota Fiscal Eletrônica, Exigibilidade do ISS da Nota: 1 - Exigível 2 - Não incidência 3 - Isenção 4 - Exportação 5 - Imunidade 6 - Exigibilidade Suspensa por Decisão Judicial 7 - Exigibilidade Suspensa por Procedimento Administrativo
	'</summary>
	Public Overridable Property s_ExigibilidadeISS_nfe() As String
		Get
			' A null code reads as String.Empty. A stored 1 reads as "1".
			If MyBase.IsColumnNull("ExigibilidadeISS_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ExigibilidadeISS_nfe, "ExigibilidadeISS_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" or Nothing makes ExigibilidadeISS_nfe null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("ExigibilidadeISS_nfe")
			Else
				' The text is parsed as a Byte and stored through the typed property. Writing "1"
				' stores 1.
				ExigibilidadeISS_nfe = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Campo Incentivo Fiscal do ISS, pode ser preenchido com 1 para Sim e 2 para Não
	'</summary>
	Public Overridable Property s_IncentivoFiscalISS_nfe() As String
		Get
			' A null flag reads as String.Empty, and 2 reads as "2".
			If MyBase.IsColumnNull("IncentivoFiscalISS_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.IncentivoFiscalISS_nfe, "IncentivoFiscalISS_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Setting "" or Nothing nulls the flag.
			If String.Empty = Value Then
				MyBase.SetColumnNull("IncentivoFiscalISS_nfe")
			Else
				IncentivoFiscalISS_nfe = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Número da sequência da transmissão para o Cancelamento
	'</summary>
	Public Overridable Property s_NumSeqCancelamentoNFe_nfe() As String
		Get
			' A null counter reads as String.Empty, and a counter of 2 reads as "2".
			If MyBase.IsColumnNull("NumSeqCancelamentoNFe_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.NumSeqCancelamentoNFe_nfe, "NumSeqCancelamentoNFe_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" or Nothing makes the counter null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumSeqCancelamentoNFe_nfe")
			Else
				' SetByteAsString parses the text. Writing "2" stores 2 through
				' NumSeqCancelamentoNFe_nfe.
				NumSeqCancelamentoNFe_nfe = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Campo de Finalidade da NFe
	'1 - NFe normal
	'2 - NFe complementar
	'3 - NFe de ajuste
	'</summary>
	Public Overridable Property s_FinalidadeNFe_nfe() As String
		Get
			' A null purpose code reads as String.Empty. A stored 1 reads as "1".
			If MyBase.IsColumnNull("FinalidadeNFe_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.FinalidadeNFe_nfe, "FinalidadeNFe_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' A null written here is still read by GetInfoData through the typed getter, because
			' that method copies FinalidadeNFe_nfe without a null test.
			If String.Empty = Value Then
				MyBase.SetColumnNull("FinalidadeNFe_nfe")
			Else
				FinalidadeNFe_nfe = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Tipo do débito quando a NF for de serviço de comunicação e estiver emitindo a modelo 62.
	'</summary>
	Public Overridable Property s_TipoDebito_nfe() As String
		Get
			' A null debit type reads as String.Empty.
			If MyBase.IsColumnNull("TipoDebito_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoDebito_nfe, "TipoDebito_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" or Nothing makes TipoDebito_nfe null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoDebito_nfe")
			Else
				TipoDebito_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	'<summary>
	'Tipo de nota fiscal de crédito, quando a empresa emitir uma NF de crédito em função de solicitação de ressarcimento de ICMS na modalidade de substituição tributária.
	'</summary>
	Public Overridable Property s_TipoNFCredito_nfe() As String
		Get
			' A null credit-note type reads as String.Empty.
			If MyBase.IsColumnNull("TipoNFCredito_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoNFCredito_nfe, "TipoNFCredito_nfe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Setting "" or Nothing nulls the column, which the Info copies treat as absent.
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoNFCredito_nfe")
			Else
				TipoNFCredito_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public ReadOnly Property [Where]() As WhereClause
		Get
			' One WhereClause is kept per entity. It holds a reference back to this entity, so
			' every parameter it creates is added to this entity's Query under this QuerySource.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Public ReadOnly Property [Aggregate]() As AggregateClause
		Get
			' One AggregateClause is kept per entity, bound to this entity so its parameters go to
			' this entity's Query.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim strValues As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' All 18 parameters are appended in CreateParameters order. That single collection drives
		' both the column list and the placeholders below.
		CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters
			' Each name loses its @ and is wrapped in brackets, and a ? is added for it. After the
			' first two parameters, the two builders hold "[Empresa_nfe],[NumNf_nfe]," and "?,?,".
			strSQL.Append("[" & param.Name.Replace("@", "") & "]" & ",")
			strValues.Append("?" & ",")
		Next

		' ToString(0, Length - 1) drops the final comma of each builder, which needs at least one
		' parameter, and CreateParameters always supplies 18. The result is INSERT INTO
		' [NotaFiscalElet] with 18 bracketed columns and 18 ? placeholders in the same order.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), strValues.ToString(0, strValues.Length - 1))

		Return (cmd)

	End Function

	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' The update uses the same 18 parameters in the same order as the insert. The base
		' GetSQLUpdate builds the text from that collection.
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the two key parameters are needed, with Empresa_nfe first, matching
		' GetPrimaryKeyFields.
		cmd.Parameters.Append(_NotaFiscalElet.Parameters.Empresa_nfe)
		cmd.Parameters.Append(_NotaFiscalElet.Parameters.NumNf_nfe)

		' The declaration built from the two parameters is assigned first, and the DELETE is then
		' appended with &=. Doing these in the opposite order would leave only the declaration
		' text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return (cmd)

	End Function

	''' <summary>
	''' Appends one new Parameter per column, in table order. The insert command derives both its
	''' column list and its placeholders from this collection, so a column added here appears in
	''' both, and the update gets it too.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		' The key columns come first. Their order here does not affect the delete command, which
		' appends its own two key parameters.
		cmd.Parameters.Append(_NotaFiscalElet.Parameters.Empresa_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.NumNf_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.ChaveNFe_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.ObsCancelamentoNFe_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.NaturezaOperacaoNFe_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.ObsNFe_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.Situacao_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.Protocolo_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.CRT_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.ArquivoXML_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.ProtocoloCancelamento_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.ArquivoCanceladoXML_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.ExigibilidadeISS_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.IncentivoFiscalISS_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.NumSeqCancelamentoNFe_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.FinalidadeNFe_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.TipoDebito_nfe)

		cmd.Parameters.Append(_NotaFiscalElet.Parameters.TipoNFCredito_nfe)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The key column names are returned in the same order as the key parameters in
		' LoadByPrimaryKey and GetDeleteCommand.
		Return New String() {_NotaFiscalElet.ColumnNames.Empresa_nfe, _NotaFiscalElet.ColumnNames.NumNf_nfe}

	End Function

	Public Sub Item(ByVal Index As Integer)

		' This moves the cursor to the row at zero-based Index by rewinding and stepping
		' forward one row at a time, so the cost grows with Index. An Index at or past
		' RowCount steps RowCount - 1 times and leaves the cursor on the last row. With 5
		' rows, Item(2) stops on the third row and Item(9) ends on the fifth. With 0 rows the
		' loop does not run and the cursor stays rewound.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else
			' A negative Index is treated like 0 and leaves the cursor on the first row after the
			' rewind.
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				' The loop runs Index times from the first row. Item(1) calls MoveNext once and
				' stops on the second row.
				For i As Integer = 0 To Index - 1
					Me.MoveNext()
				Next
			End If

		End If

	End Sub

	''' <summary>
	''' Hidden from COM. This class adds alias-based access to the join list the base
	''' ListJoinsParameter keeps.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Every lookup wraps the stored join parameter in a new JoinClause, so cached
				' column conditions are not carried between lookups. Conditions already added are
				' still found, because the TearOff properties look them up by column name. An
				' unknown alias returns Nothing.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property

	End Class

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is passed to Query.SetJoins only on the first read. Later reads return the
			' same proxy, so joins added through it stay attached to the query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Every property here builds a new Parameter on each read, and none are cached. Two commands
	''' that append the same property therefore never share a Parameter object.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_nfe() As Parameter
			Get
				' Size 0 is passed for fixed-width numeric types such as smallint. Only the
				' varchar and NText parameters carry a size.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfe", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumNf_nfe() As Parameter
			Get
				' The int key parameter also uses size 0. Its name with the @ removed must equal
				' the column name, because the insert command derives column names from parameter
				' names.
				Return UAUADODBUtil.CriaADODBAParameter("@NumNf_nfe", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ChaveNFe_nfe() As Parameter
			Get
				' The size is the varchar length. Values sent through this parameter are bound as
				' varchar(44).
				Return UAUADODBUtil.CriaADODBAParameter("@ChaveNFe_nfe", SqlDbType.VarChar, 44)
			End Get
		End Property

		Public Shared ReadOnly Property ObsCancelamentoNFe_nfe() As Parameter
			Get
				' A varchar(255) parameter for the cancellation reason.
				Return UAUADODBUtil.CriaADODBAParameter("@ObsCancelamentoNFe_nfe", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property NaturezaOperacaoNFe_nfe() As Parameter
			Get
				' A varchar(60) parameter, used by every command and by where, aggregate and join
				' conditions on this column.
				Return UAUADODBUtil.CriaADODBAParameter("@NaturezaOperacaoNFe_nfe", SqlDbType.VarChar, 60)
			End Get
		End Property

		Public Shared ReadOnly Property ObsNFe_nfe() As Parameter
			Get
				' 1073741823 is 2^30 − 1, the NText size limit, so the parameter itself places no
				' smaller bound on the observation text.
				Return UAUADODBUtil.CriaADODBAParameter("@ObsNFe_nfe", SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property Situacao_nfe() As Parameter
			Get
				' A tinyint parameter with size 0, which fits the Byte property.
				Return UAUADODBUtil.CriaADODBAParameter("@Situacao_nfe", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Protocolo_nfe() As Parameter
			Get
				' A varchar(20) parameter, shared in shape with ProtocoloCancelamento_nfe.
				Return UAUADODBUtil.CriaADODBAParameter("@Protocolo_nfe", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property CRT_nfe() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CRT_nfe", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ArquivoXML_nfe() As Parameter
			Get
				' An NText parameter at the same maximum size as the other two XML and text
				' columns.
				Return UAUADODBUtil.CriaADODBAParameter("@ArquivoXML_nfe", SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property ProtocoloCancelamento_nfe() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProtocoloCancelamento_nfe", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property ArquivoCanceladoXML_nfe() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ArquivoCanceladoXML_nfe", SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property ExigibilidadeISS_nfe() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ExigibilidadeISS_nfe", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IncentivoFiscalISS_nfe() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IncentivoFiscalISS_nfe", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSeqCancelamentoNFe_nfe() As Parameter
			Get
				' A tinyint parameter, so the counter is limited to 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@NumSeqCancelamentoNFe_nfe", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property FinalidadeNFe_nfe() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FinalidadeNFe_nfe", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoDebito_nfe() As Parameter
			Get
				' A varchar(2) parameter, the shortest string parameter in the class, shared in
				' size with TipoNFCredito_nfe.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoDebito_nfe", SqlDbType.VarChar, 2)
			End Get
		End Property

		Public Shared ReadOnly Property TipoNFCredito_nfe() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoNFCredito_nfe", SqlDbType.VarChar, 2)
			End Get
		End Property
	End Class

	''' <summary>
	''' ComClass exposes this instance-based copy of the names to COM callers. Its values must match
	''' the ColumnNames constants, since both name the same columns.
	''' </summary>
	<ComClass()>
	Public Class NotaFiscalEletColumnNames

		'<summary>
		'Empresa da Nota (Indica que a Nota Física é de uma empresa
		'</summary>
		Public ReadOnly Property Empresa_nfe() As String
			Get
				' The returned text is the exact column name the base class and the SQL use. A
				' misspelling here would only affect COM callers.
				Return "Empresa_nfe"
			End Get
		End Property

		'<summary>
		'Número da nota
		'</summary>
		Public ReadOnly Property NumNf_nfe() As String
			Get
				Return "NumNf_nfe"
			End Get
		End Property

		'<summary>
		'Chave da Nota fiscal eletrônica
		'</summary>
		Public ReadOnly Property ChaveNFe_nfe() As String
			Get
				Return "ChaveNFe_nfe"
			End Get
		End Property

		'<summary>
		'Razão do Cancelamento (Máx. 255 Carac.)
		'</summary>
		Public ReadOnly Property ObsCancelamentoNFe_nfe() As String
			Get
				Return "ObsCancelamentoNFe_nfe"
			End Get
		End Property

		'<summary>
		'Natureza da Operação (PS: deve ser enviada conforme descreve o CFOP ex: Venda de mercadoria)
		'</summary>
		Public ReadOnly Property NaturezaOperacaoNFe_nfe() As String
			Get
				Return "NaturezaOperacaoNFe_nfe"
			End Get
		End Property

		'<summary>
		'Observações da Nota (Máx. 5000 Carac.)
		'</summary>
		Public ReadOnly Property ObsNFe_nfe() As String
			Get
				Return "ObsNFe_nfe"
			End Get
		End Property

		'<summary>
		'Situação da Nota:
		'1 - Documento emitido (pré-faturamento),
		'2 - Documento exportado,
		'3 - Documento cancelado,
		'4 - Documento excluído,
		'5 - Inutilizado,
		'6 - Nota enviada à Sefaz,
		'7 - Nota contingente,
		'8 - Numero de nota inutilizado
		'9 - Nota autorizada sefaz rural
		'</summary>
		Public ReadOnly Property Situacao_nfe() As String
			Get
				Return "Situacao_nfe"
			End Get
		End Property

		'<summary>
		'Número do Protocolo Informado pela Sefaz após enviar a Nota Fiscal Eletrônica
		'</summary>
		Public ReadOnly Property Protocolo_nfe() As String
			Get
				Return "Protocolo_nfe"
			End Get
		End Property

		'<summary>
		'Código de Regime Tributário
		'1 - Simples Nacional
		'2 - Simples Nacional com sublímite de receita bruta
		'3 - Regime Normal
		'</summary>
		Public ReadOnly Property CRT_nfe() As String
			Get
				Return "CRT_nfe"
			End Get
		End Property

		'<summary>
		'XML da Nota Transmitida para Sefaz
		'</summary>
		Public ReadOnly Property ArquivoXML_nfe() As String
			Get
				Return "ArquivoXML_nfe"
			End Get
		End Property

		'<summary>
		'Número do Protocolo de Cancelamento de Nota de Serviço Emitida
		'</summary>
		Public ReadOnly Property ProtocoloCancelamento_nfe() As String
			Get
				Return "ProtocoloCancelamento_nfe"
			End Get
		End Property

		'<summary>
		'XML da Nota Cancelada que Foi Transmitido Para Sefaz
		'</summary>
		Public ReadOnly Property ArquivoCanceladoXML_nfe() As String
			Get
				Return "ArquivoCanceladoXML_nfe"
			End Get
		End Property

		'<summary>
		'Número representando a possibilidade de enviar valores relativos ao ISS para as prefeituras através da Nota Fiscal Eletrônica, Exigibilidade do ISS da Nota: 1 - Exigível 2 - Não incidência 3 - Isenção 4 - Exportação 5 - Imunidade 6 - Exigibilidade Suspensa por Decisão Judicial 7 - Exigibilidade Suspensa por Procedimento Administrativo
		'</summary>
		Public ReadOnly Property ExigibilidadeISS_nfe() As String
			Get
				Return "ExigibilidadeISS_nfe"
			End Get
		End Property

		'<summary>
		'Campo Incentivo Fiscal do ISS, pode ser preenchido com 1 para Sim e 2 para Não
		'</summary>
		Public ReadOnly Property IncentivoFiscalISS_nfe() As String
			Get
				Return "IncentivoFiscalISS_nfe"
			End Get
		End Property

		'<summary>
		'Número da sequência da transmissão para o Cancelamento
		'</summary>
		Public ReadOnly Property NumSeqCancelamentoNFe_nfe() As String
			Get
				Return "NumSeqCancelamentoNFe_nfe"
			End Get
		End Property

		'<summary>
		'Campo de Finalidade da NFe
		'1 - NFe normal
		'2 - NFe complementar
		'3 - NFe de ajuste
		'</summary>
		Public ReadOnly Property FinalidadeNFe_nfe() As String
			Get
				Return "FinalidadeNFe_nfe"
			End Get
		End Property

		'<summary>
		'Tipo do débito quando a NF for de serviço de comunicação e estiver emitindo a modelo 62.
		'</summary>
		Public ReadOnly Property TipoDebito_nfe() As String
			Get
				Return "TipoDebito_nfe"
			End Get
		End Property

		'<summary>
		'Tipo de nota fiscal de crédito, quando a empresa emitir uma NF de crédito em função de solicitação de ressarcimento de ICMS na modalidade de substituição tributária.
		'</summary>
		Public ReadOnly Property TipoNFCredito_nfe() As String
			Get
				Return "TipoNFCredito_nfe"
			End Get
		End Property
	End Class

	''' <summary>
	''' Compile-time constants used by the TearOff helpers and GetPrimaryKeyFields. The class is
	''' hidden from COM, and COM callers use NotaFiscalEletColumnNames instead.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		'<summary>
		'Empresa da Nota (Indica que a Nota Física é de uma empresa
		'</summary>
		Public Const Empresa_nfe As String = "Empresa_nfe"
		'<summary>
		'Número da nota
		'</summary>
		Public Const NumNf_nfe As String = "NumNf_nfe"
		'<summary>
		'Chave da Nota fiscal eletrônica
		'</summary>
		Public Const ChaveNFe_nfe As String = "ChaveNFe_nfe"
		'<summary>
		'Razão do Cancelamento (Máx. 255 Carac.)
		'</summary>
		Public Const ObsCancelamentoNFe_nfe As String = "ObsCancelamentoNFe_nfe"
		'<summary>
		'Natureza da Operação (PS: deve ser enviada conforme descreve o CFOP ex: Venda de mercadoria)
		'</summary>
		Public Const NaturezaOperacaoNFe_nfe As String = "NaturezaOperacaoNFe_nfe"
		'<summary>
		'Observações da Nota (Máx. 5000 Carac.)
		'</summary>
		Public Const ObsNFe_nfe As String = "ObsNFe_nfe"
		'<summary>
		'Situação da Nota:
		'1 - Documento emitido (pré-faturamento),
		'2 - Documento exportado,
		'3 - Documento cancelado,
		'4 - Documento excluído,
		'5 - Inutilizado,
		'6 - Nota enviada à Sefaz,
		'7 - Nota contingente,
		'8 - Numero de nota inutilizado
		'9 - Nota autorizada sefaz rural
		'</summary>
		Public Const Situacao_nfe As String = "Situacao_nfe"
		'<summary>
		'Número do Protocolo Informado pela Sefaz após enviar a Nota Fiscal Eletrônica
		'</summary>
		Public Const Protocolo_nfe As String = "Protocolo_nfe"
		'<summary>
		'Código de Regime Tributário
		'1 - Simples Nacional
		'2 - Simples Nacional com sublímite de receita bruta
		'3 - Regime Normal
		'</summary>
		Public Const CRT_nfe As String = "CRT_nfe"
		'<summary>
		'XML da Nota Transmitida para Sefaz
		'</summary>
		Public Const ArquivoXML_nfe As String = "ArquivoXML_nfe"
		'<summary>
		'Número do Protocolo de Cancelamento de Nota de Serviço Emitida
		'</summary>
		Public Const ProtocoloCancelamento_nfe As String = "ProtocoloCancelamento_nfe"
		'<summary>
		'XML da Nota Cancelada que Foi Transmitido Para Sefaz
		'</summary>
		Public Const ArquivoCanceladoXML_nfe As String = "ArquivoCanceladoXML_nfe"
		'<summary>
		'Número representando a possibilidade de enviar valores relativos ao ISS para as prefeituras através da Nota Fiscal Eletrônica, Exigibilidade do ISS da Nota: 1 - Exigível 2 - Não incidência 3 - Isenção 4 - Exportação 5 - Imunidade 6 - Exigibilidade Suspensa por Decisão Judicial 7 - Exigibilidade Suspensa por Procedimento Administrativo
		'</summary>
		Public Const ExigibilidadeISS_nfe As String = "ExigibilidadeISS_nfe"
		'<summary>
		'Campo Incentivo Fiscal do ISS, pode ser preenchido com 1 para Sim e 2 para Não
		'</summary>
		Public Const IncentivoFiscalISS_nfe As String = "IncentivoFiscalISS_nfe"
		'<summary>
		'Número da sequência da transmissão para o Cancelamento
		'</summary>
		Public Const NumSeqCancelamentoNFe_nfe As String = "NumSeqCancelamentoNFe_nfe"
		'<summary>
		'Campo de Finalidade da NFe
		'1 - NFe normal
		'2 - NFe complementar
		'3 - NFe de ajuste
		'</summary>
		Public Const FinalidadeNFe_nfe As String = "FinalidadeNFe_nfe"
		'<summary>
		'Tipo do débito quando a NF for de serviço de comunicação e estiver emitindo a modelo 62.
		'</summary>
		Public Const TipoDebito_nfe As String = "TipoDebito_nfe"
		'<summary>
		'Tipo de nota fiscal de crédito, quando a empresa emitir uma NF de crédito em função de solicitação de ressarcimento de ICMS na modalidade de substituição tributária.
		'</summary>
		Public Const TipoNFCredito_nfe As String = "TipoNFCredito_nfe"
	End Class

	''' <summary>
	''' Private holder of one Field per column, reached only through the fields member. Each
	''' property is a plain get and set of its backing slot.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Each slot starts as Nothing. The typed properties always pass a slot together with its
		''' column name to GetField.
		''' </summary>
		Private _Empresa_nfe As Field
		Private _NumNf_nfe As Field
		Private _ChaveNFe_nfe As Field
		Private _ObsCancelamentoNFe_nfe As Field
		Private _NaturezaOperacaoNFe_nfe As Field
		Private _ObsNFe_nfe As Field
		Private _Situacao_nfe As Field
		Private _Protocolo_nfe As Field
		Private _CRT_nfe As Field
		Private _ArquivoXML_nfe As Field
		Private _ProtocoloCancelamento_nfe As Field
		Private _ArquivoCanceladoXML_nfe As Field
		Private _ExigibilidadeISS_nfe As Field
		Private _IncentivoFiscalISS_nfe As Field
		Private _NumSeqCancelamentoNFe_nfe As Field
		Private _FinalidadeNFe_nfe As Field
		Private _TipoDebito_nfe As Field
		Private _TipoNFCredito_nfe As Field

		Public Property Empresa_nfe() As Field
			Get
				Return _Empresa_nfe
			End Get
			Set(ByVal Value As Field)
				_Empresa_nfe = Value
			End Set
		End Property

		Public Property NumNf_nfe() As Field
			Get
				Return _NumNf_nfe
			End Get
			Set(ByVal Value As Field)
				_NumNf_nfe = Value
			End Set
		End Property

		Public Property ChaveNFe_nfe() As Field
			Get
				Return _ChaveNFe_nfe
			End Get
			Set(ByVal Value As Field)
				_ChaveNFe_nfe = Value
			End Set
		End Property

		Public Property ObsCancelamentoNFe_nfe() As Field
			Get
				Return _ObsCancelamentoNFe_nfe
			End Get
			Set(ByVal Value As Field)
				_ObsCancelamentoNFe_nfe = Value
			End Set
		End Property

		Public Property NaturezaOperacaoNFe_nfe() As Field
			Get
				Return _NaturezaOperacaoNFe_nfe
			End Get
			Set(ByVal Value As Field)
				_NaturezaOperacaoNFe_nfe = Value
			End Set
		End Property

		Public Property ObsNFe_nfe() As Field
			Get
				Return _ObsNFe_nfe
			End Get
			Set(ByVal Value As Field)
				_ObsNFe_nfe = Value
			End Set
		End Property

		Public Property Situacao_nfe() As Field
			Get
				Return _Situacao_nfe
			End Get
			Set(ByVal Value As Field)
				_Situacao_nfe = Value
			End Set
		End Property

		Public Property Protocolo_nfe() As Field
			Get
				Return _Protocolo_nfe
			End Get
			Set(ByVal Value As Field)
				_Protocolo_nfe = Value
			End Set
		End Property

		Public Property CRT_nfe() As Field
			Get
				Return _CRT_nfe
			End Get
			Set(ByVal Value As Field)
				_CRT_nfe = Value
			End Set
		End Property

		Public Property ArquivoXML_nfe() As Field
			Get
				Return _ArquivoXML_nfe
			End Get
			Set(ByVal Value As Field)
				_ArquivoXML_nfe = Value
			End Set
		End Property

		Public Property ProtocoloCancelamento_nfe() As Field
			Get
				Return _ProtocoloCancelamento_nfe
			End Get
			Set(ByVal Value As Field)
				_ProtocoloCancelamento_nfe = Value
			End Set
		End Property

		Public Property ArquivoCanceladoXML_nfe() As Field
			Get
				Return _ArquivoCanceladoXML_nfe
			End Get
			Set(ByVal Value As Field)
				_ArquivoCanceladoXML_nfe = Value
			End Set
		End Property

		Public Property ExigibilidadeISS_nfe() As Field
			Get
				Return _ExigibilidadeISS_nfe
			End Get
			Set(ByVal Value As Field)
				_ExigibilidadeISS_nfe = Value
			End Set
		End Property

		Public Property IncentivoFiscalISS_nfe() As Field
			Get
				Return _IncentivoFiscalISS_nfe
			End Get
			Set(ByVal Value As Field)
				_IncentivoFiscalISS_nfe = Value
			End Set
		End Property

		Public Property NumSeqCancelamentoNFe_nfe() As Field
			Get
				Return _NumSeqCancelamentoNFe_nfe
			End Get
			Set(ByVal Value As Field)
				_NumSeqCancelamentoNFe_nfe = Value
			End Set
		End Property

		Public Property FinalidadeNFe_nfe() As Field
			Get
				Return _FinalidadeNFe_nfe
			End Get
			Set(ByVal Value As Field)
				_FinalidadeNFe_nfe = Value
			End Set
		End Property

		Public Property TipoDebito_nfe() As Field
			Get
				Return _TipoDebito_nfe
			End Get
			Set(ByVal Value As Field)
				_TipoDebito_nfe = Value
			End Set
		End Property

		Public Property TipoNFCredito_nfe() As Field
			Get
				Return _TipoNFCredito_nfe
			End Get
			Set(ByVal Value As Field)
				_TipoNFCredito_nfe = Value
			End Set
		End Property

	End Class

#Region "WhereClause"
	''' <summary>
	''' Hidden from COM. Each column property returns a cached WhereParameter. The first read
	''' creates it through TearOff, which adds it to the Query, and later reads return the same
	''' object, so setting a value twice changes one condition instead of adding two.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)

			' The entity reference gives the TearOff helpers access to this entity's Query and
			' QuerySource.
			Me._entity = entity

		End Sub

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' To put two conditions on one column, such as both ends of a range, read TearOff twice.
		''' Each read of a TearOff property creates and registers a new parameter.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Empresa_nfe() As WhereParameter
			Get
				' The first read registers an Equal condition on Empresa_nfe. Later reads reuse it
				' until WhereClauseReset clears the cache.
				If _Empresa_nfe_W Is Nothing Then
					_Empresa_nfe_W = TearOff.Empresa_nfe
				End If
				Return _Empresa_nfe_W
			End Get
		End Property

		Private _Empresa_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property NumNf_nfe() As WhereParameter
			Get
				' The same one-time pattern for the int key column. A second read does not add a
				' second condition.
				If _NumNf_nfe_W Is Nothing Then
					_NumNf_nfe_W = TearOff.NumNf_nfe
				End If
				Return _NumNf_nfe_W
			End Get
		End Property

		Private _NumNf_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property ChaveNFe_nfe() As WhereParameter
			Get
				If _ChaveNFe_nfe_W Is Nothing Then
					_ChaveNFe_nfe_W = TearOff.ChaveNFe_nfe
				End If
				Return _ChaveNFe_nfe_W
			End Get
		End Property

		Private _ChaveNFe_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property ObsCancelamentoNFe_nfe() As WhereParameter
			Get
				If _ObsCancelamentoNFe_nfe_W Is Nothing Then
					_ObsCancelamentoNFe_nfe_W = TearOff.ObsCancelamentoNFe_nfe
				End If
				Return _ObsCancelamentoNFe_nfe_W
			End Get
		End Property

		Private _ObsCancelamentoNFe_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property NaturezaOperacaoNFe_nfe() As WhereParameter
			Get
				If _NaturezaOperacaoNFe_nfe_W Is Nothing Then
					_NaturezaOperacaoNFe_nfe_W = TearOff.NaturezaOperacaoNFe_nfe
				End If
				Return _NaturezaOperacaoNFe_nfe_W
			End Get
		End Property

		Private _NaturezaOperacaoNFe_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property ObsNFe_nfe() As WhereParameter
			Get
				' The NText observation column can be filtered like any other. Its parameter
				' carries the NText size from Parameters.
				If _ObsNFe_nfe_W Is Nothing Then
					_ObsNFe_nfe_W = TearOff.ObsNFe_nfe
				End If
				Return _ObsNFe_nfe_W
			End Get
		End Property

		Private _ObsNFe_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property Situacao_nfe() As WhereParameter
			Get
				' Reading Situacao_nfe twice, for example to set 3 and then 6, leaves one
				' condition holding 6.
				If _Situacao_nfe_W Is Nothing Then
					_Situacao_nfe_W = TearOff.Situacao_nfe
				End If
				Return _Situacao_nfe_W
			End Get
		End Property

		Private _Situacao_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property Protocolo_nfe() As WhereParameter
			Get
				If _Protocolo_nfe_W Is Nothing Then
					_Protocolo_nfe_W = TearOff.Protocolo_nfe
				End If
				Return _Protocolo_nfe_W
			End Get
		End Property

		Private _Protocolo_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property CRT_nfe() As WhereParameter
			Get
				If _CRT_nfe_W Is Nothing Then
					_CRT_nfe_W = TearOff.CRT_nfe
				End If
				Return _CRT_nfe_W
			End Get
		End Property

		Private _CRT_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property ArquivoXML_nfe() As WhereParameter
			Get
				If _ArquivoXML_nfe_W Is Nothing Then
					_ArquivoXML_nfe_W = TearOff.ArquivoXML_nfe
				End If
				Return _ArquivoXML_nfe_W
			End Get
		End Property

		Private _ArquivoXML_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property ProtocoloCancelamento_nfe() As WhereParameter
			Get
				If _ProtocoloCancelamento_nfe_W Is Nothing Then
					_ProtocoloCancelamento_nfe_W = TearOff.ProtocoloCancelamento_nfe
				End If
				Return _ProtocoloCancelamento_nfe_W
			End Get
		End Property

		Private _ProtocoloCancelamento_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property ArquivoCanceladoXML_nfe() As WhereParameter
			Get
				If _ArquivoCanceladoXML_nfe_W Is Nothing Then
					_ArquivoCanceladoXML_nfe_W = TearOff.ArquivoCanceladoXML_nfe
				End If
				Return _ArquivoCanceladoXML_nfe_W
			End Get
		End Property

		Private _ArquivoCanceladoXML_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property ExigibilidadeISS_nfe() As WhereParameter
			Get
				If _ExigibilidadeISS_nfe_W Is Nothing Then
					_ExigibilidadeISS_nfe_W = TearOff.ExigibilidadeISS_nfe
				End If
				Return _ExigibilidadeISS_nfe_W
			End Get
		End Property

		Private _ExigibilidadeISS_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property IncentivoFiscalISS_nfe() As WhereParameter
			Get
				If _IncentivoFiscalISS_nfe_W Is Nothing Then
					_IncentivoFiscalISS_nfe_W = TearOff.IncentivoFiscalISS_nfe
				End If
				Return _IncentivoFiscalISS_nfe_W
			End Get
		End Property

		Private _IncentivoFiscalISS_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property NumSeqCancelamentoNFe_nfe() As WhereParameter
			Get
				If _NumSeqCancelamentoNFe_nfe_W Is Nothing Then
					_NumSeqCancelamentoNFe_nfe_W = TearOff.NumSeqCancelamentoNFe_nfe
				End If
				Return _NumSeqCancelamentoNFe_nfe_W
			End Get
		End Property

		Private _NumSeqCancelamentoNFe_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property FinalidadeNFe_nfe() As WhereParameter
			Get
				If _FinalidadeNFe_nfe_W Is Nothing Then
					_FinalidadeNFe_nfe_W = TearOff.FinalidadeNFe_nfe
				End If
				Return _FinalidadeNFe_nfe_W
			End Get
		End Property

		Private _FinalidadeNFe_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property TipoDebito_nfe() As WhereParameter
			Get
				If _TipoDebito_nfe_W Is Nothing Then
					_TipoDebito_nfe_W = TearOff.TipoDebito_nfe
				End If
				Return _TipoDebito_nfe_W
			End Get
		End Property

		Private _TipoDebito_nfe_W As WhereParameter = Nothing

		Public ReadOnly Property TipoNFCredito_nfe() As WhereParameter
			Get
				If _TipoNFCredito_nfe_W Is Nothing Then
					_TipoNFCredito_nfe_W = TearOff.TipoNFCredito_nfe
				End If
				Return _TipoNFCredito_nfe_W
			End Get
		End Property

		Private _TipoNFCredito_nfe_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. FlushWhereParameters empties the query, and clearing the caches
		''' makes the next column read create and register a new parameter. With only the flush, a
		''' cached parameter would be returned without being added again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_nfe_W = Nothing
			_NumNf_nfe_W = Nothing
			_ChaveNFe_nfe_W = Nothing
			_ObsCancelamentoNFe_nfe_W = Nothing
			_NaturezaOperacaoNFe_nfe_W = Nothing
			_ObsNFe_nfe_W = Nothing
			_Situacao_nfe_W = Nothing
			_Protocolo_nfe_W = Nothing
			_CRT_nfe_W = Nothing
			_ArquivoXML_nfe_W = Nothing
			_ProtocoloCancelamento_nfe_W = Nothing
			_ArquivoCanceladoXML_nfe_W = Nothing
			_ExigibilidadeISS_nfe_W = Nothing
			_IncentivoFiscalISS_nfe_W = Nothing
			_NumSeqCancelamentoNFe_nfe_W = Nothing
			_FinalidadeNFe_nfe_W = Nothing
			_TipoDebito_nfe_W = Nothing
			_TipoNFCredito_nfe_W = Nothing
			' This runs last, after every cache field is cleared, so no cached object still points
			' at a flushed condition.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		<ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' Holds the owning WhereClause so each property can reach the entity's Query and
			''' QuerySource.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_nfe() As WhereParameter
				Get
					' The operand defaults to Equal, and the parameter comes from a new Parameters
					' instance. It is added to the query under QuerySource as soon as the property
					' is read, before the caller sets any value.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_nfe, Parameters.Empresa_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumNf_nfe() As WhereParameter
				Get
					' Every read of this property adds a new condition on NumNf_nfe. The cached
					' wrapper in WhereClause is what prevents duplicates.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumNf_nfe, Parameters.NumNf_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ChaveNFe_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ChaveNFe_nfe, Parameters.ChaveNFe_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ObsCancelamentoNFe_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ObsCancelamentoNFe_nfe, Parameters.ObsCancelamentoNFe_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NaturezaOperacaoNFe_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NaturezaOperacaoNFe_nfe, Parameters.NaturezaOperacaoNFe_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ObsNFe_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ObsNFe_nfe, Parameters.ObsNFe_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Situacao_nfe() As WhereParameter
				Get
					' Same pattern for the tinyint status. The operand can be changed on the
					' returned object after registration.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Situacao_nfe, Parameters.Situacao_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Protocolo_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Protocolo_nfe, Parameters.Protocolo_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CRT_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CRT_nfe, Parameters.CRT_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ArquivoXML_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ArquivoXML_nfe, Parameters.ArquivoXML_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ProtocoloCancelamento_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ProtocoloCancelamento_nfe, Parameters.ProtocoloCancelamento_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ArquivoCanceladoXML_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ArquivoCanceladoXML_nfe, Parameters.ArquivoCanceladoXML_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ExigibilidadeISS_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ExigibilidadeISS_nfe, Parameters.ExigibilidadeISS_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property IncentivoFiscalISS_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IncentivoFiscalISS_nfe, Parameters.IncentivoFiscalISS_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumSeqCancelamentoNFe_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumSeqCancelamentoNFe_nfe, Parameters.NumSeqCancelamentoNFe_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property FinalidadeNFe_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.FinalidadeNFe_nfe, Parameters.FinalidadeNFe_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property TipoDebito_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoDebito_nfe, Parameters.TipoDebito_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property TipoNFCredito_nfe() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoNFCredito_nfe, Parameters.TipoNFCredito_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Private _clause As WhereClause
		End Class
	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Hidden from COM. Mirrors WhereClause for aggregates: each column property caches the
	''' AggregateParameter created by its first TearOff read until AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
			' Keeps the entity so the TearOff can add parameters to its Query.
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Reading TearOff directly adds a new aggregate parameter on each property read, which
		''' allows two aggregates over the same column.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Empresa_nfe() As AggregateParameter
			Get
				' The first read creates and registers the aggregate on Empresa_nfe. Later reads
				' return the same object.
				If _Empresa_nfe_W Is Nothing Then
					_Empresa_nfe_W = TearOff.Empresa_nfe
				End If
				Return _Empresa_nfe_W
			End Get
		End Property

		Private _Empresa_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property NumNf_nfe() As AggregateParameter
			Get
				' The cached field keeps a second read of NumNf_nfe from adding another aggregate
				' parameter.
				If _NumNf_nfe_W Is Nothing Then
					_NumNf_nfe_W = TearOff.NumNf_nfe
				End If
				Return _NumNf_nfe_W
			End Get
		End Property

		Private _NumNf_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property ChaveNFe_nfe() As AggregateParameter
			Get
				If _ChaveNFe_nfe_W Is Nothing Then
					_ChaveNFe_nfe_W = TearOff.ChaveNFe_nfe
				End If
				Return _ChaveNFe_nfe_W
			End Get
		End Property

		Private _ChaveNFe_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property ObsCancelamentoNFe_nfe() As AggregateParameter
			Get
				If _ObsCancelamentoNFe_nfe_W Is Nothing Then
					_ObsCancelamentoNFe_nfe_W = TearOff.ObsCancelamentoNFe_nfe
				End If
				Return _ObsCancelamentoNFe_nfe_W
			End Get
		End Property

		Private _ObsCancelamentoNFe_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property NaturezaOperacaoNFe_nfe() As AggregateParameter
			Get
				If _NaturezaOperacaoNFe_nfe_W Is Nothing Then
					_NaturezaOperacaoNFe_nfe_W = TearOff.NaturezaOperacaoNFe_nfe
				End If
				Return _NaturezaOperacaoNFe_nfe_W
			End Get
		End Property

		Private _NaturezaOperacaoNFe_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property ObsNFe_nfe() As AggregateParameter
			Get
				If _ObsNFe_nfe_W Is Nothing Then
					_ObsNFe_nfe_W = TearOff.ObsNFe_nfe
				End If
				Return _ObsNFe_nfe_W
			End Get
		End Property

		Private _ObsNFe_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property Situacao_nfe() As AggregateParameter
			Get
				If _Situacao_nfe_W Is Nothing Then
					_Situacao_nfe_W = TearOff.Situacao_nfe
				End If
				Return _Situacao_nfe_W
			End Get
		End Property

		Private _Situacao_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property Protocolo_nfe() As AggregateParameter
			Get
				If _Protocolo_nfe_W Is Nothing Then
					_Protocolo_nfe_W = TearOff.Protocolo_nfe
				End If
				Return _Protocolo_nfe_W
			End Get
		End Property

		Private _Protocolo_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property CRT_nfe() As AggregateParameter
			Get
				If _CRT_nfe_W Is Nothing Then
					_CRT_nfe_W = TearOff.CRT_nfe
				End If
				Return _CRT_nfe_W
			End Get
		End Property

		Private _CRT_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property ArquivoXML_nfe() As AggregateParameter
			Get
				If _ArquivoXML_nfe_W Is Nothing Then
					_ArquivoXML_nfe_W = TearOff.ArquivoXML_nfe
				End If
				Return _ArquivoXML_nfe_W
			End Get
		End Property

		Private _ArquivoXML_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property ProtocoloCancelamento_nfe() As AggregateParameter
			Get
				If _ProtocoloCancelamento_nfe_W Is Nothing Then
					_ProtocoloCancelamento_nfe_W = TearOff.ProtocoloCancelamento_nfe
				End If
				Return _ProtocoloCancelamento_nfe_W
			End Get
		End Property

		Private _ProtocoloCancelamento_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property ArquivoCanceladoXML_nfe() As AggregateParameter
			Get
				If _ArquivoCanceladoXML_nfe_W Is Nothing Then
					_ArquivoCanceladoXML_nfe_W = TearOff.ArquivoCanceladoXML_nfe
				End If
				Return _ArquivoCanceladoXML_nfe_W
			End Get
		End Property

		Private _ArquivoCanceladoXML_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property ExigibilidadeISS_nfe() As AggregateParameter
			Get
				If _ExigibilidadeISS_nfe_W Is Nothing Then
					_ExigibilidadeISS_nfe_W = TearOff.ExigibilidadeISS_nfe
				End If
				Return _ExigibilidadeISS_nfe_W
			End Get
		End Property

		Private _ExigibilidadeISS_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property IncentivoFiscalISS_nfe() As AggregateParameter
			Get
				If _IncentivoFiscalISS_nfe_W Is Nothing Then
					_IncentivoFiscalISS_nfe_W = TearOff.IncentivoFiscalISS_nfe
				End If
				Return _IncentivoFiscalISS_nfe_W
			End Get
		End Property

		Private _IncentivoFiscalISS_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property NumSeqCancelamentoNFe_nfe() As AggregateParameter
			Get
				If _NumSeqCancelamentoNFe_nfe_W Is Nothing Then
					_NumSeqCancelamentoNFe_nfe_W = TearOff.NumSeqCancelamentoNFe_nfe
				End If
				Return _NumSeqCancelamentoNFe_nfe_W
			End Get
		End Property

		Private _NumSeqCancelamentoNFe_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property FinalidadeNFe_nfe() As AggregateParameter
			Get
				If _FinalidadeNFe_nfe_W Is Nothing Then
					_FinalidadeNFe_nfe_W = TearOff.FinalidadeNFe_nfe
				End If
				Return _FinalidadeNFe_nfe_W
			End Get
		End Property

		Private _FinalidadeNFe_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property TipoDebito_nfe() As AggregateParameter
			Get
				If _TipoDebito_nfe_W Is Nothing Then
					_TipoDebito_nfe_W = TearOff.TipoDebito_nfe
				End If
				Return _TipoDebito_nfe_W
			End Get
		End Property

		Private _TipoDebito_nfe_W As AggregateParameter = Nothing

		Public ReadOnly Property TipoNFCredito_nfe() As AggregateParameter
			Get
				If _TipoNFCredito_nfe_W Is Nothing Then
					_TipoNFCredito_nfe_W = TearOff.TipoNFCredito_nfe
				End If
				Return _TipoNFCredito_nfe_W
			End Get
		End Property

		Private _TipoNFCredito_nfe_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate and flushes the query's aggregate list. The next column
		''' read then registers a new parameter instead of returning one the query no longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_nfe_W = Nothing
			_NumNf_nfe_W = Nothing
			_ChaveNFe_nfe_W = Nothing
			_ObsCancelamentoNFe_nfe_W = Nothing
			_NaturezaOperacaoNFe_nfe_W = Nothing
			_ObsNFe_nfe_W = Nothing
			_Situacao_nfe_W = Nothing
			_Protocolo_nfe_W = Nothing
			_CRT_nfe_W = Nothing
			_ArquivoXML_nfe_W = Nothing
			_ProtocoloCancelamento_nfe_W = Nothing
			_ArquivoCanceladoXML_nfe_W = Nothing
			_ExigibilidadeISS_nfe_W = Nothing
			_IncentivoFiscalISS_nfe_W = Nothing
			_NumSeqCancelamentoNFe_nfe_W = Nothing
			_FinalidadeNFe_nfe_W = Nothing
			_TipoDebito_nfe_W = Nothing
			_TipoNFCredito_nfe_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_nfe() As AggregateParameter
				Get
					' Unlike the where helpers, no table name is passed. The parameter is added to
					' the Query as soon as the property is read.
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_nfe, Parameters.Empresa_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property NumNf_nfe() As AggregateParameter
				Get
					' A new aggregate parameter on NumNf_nfe is created and registered on every
					' read. Only the cache in AggregateClause makes reads reuse one.
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumNf_nfe, Parameters.NumNf_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ChaveNFe_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ChaveNFe_nfe, Parameters.ChaveNFe_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ObsCancelamentoNFe_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ObsCancelamentoNFe_nfe, Parameters.ObsCancelamentoNFe_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property NaturezaOperacaoNFe_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NaturezaOperacaoNFe_nfe, Parameters.NaturezaOperacaoNFe_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ObsNFe_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ObsNFe_nfe, Parameters.ObsNFe_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Situacao_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Situacao_nfe, Parameters.Situacao_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Protocolo_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Protocolo_nfe, Parameters.Protocolo_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CRT_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CRT_nfe, Parameters.CRT_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ArquivoXML_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ArquivoXML_nfe, Parameters.ArquivoXML_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ProtocoloCancelamento_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ProtocoloCancelamento_nfe, Parameters.ProtocoloCancelamento_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ArquivoCanceladoXML_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ArquivoCanceladoXML_nfe, Parameters.ArquivoCanceladoXML_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ExigibilidadeISS_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ExigibilidadeISS_nfe, Parameters.ExigibilidadeISS_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property IncentivoFiscalISS_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.IncentivoFiscalISS_nfe, Parameters.IncentivoFiscalISS_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property NumSeqCancelamentoNFe_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumSeqCancelamentoNFe_nfe, Parameters.NumSeqCancelamentoNFe_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property FinalidadeNFe_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.FinalidadeNFe_nfe, Parameters.FinalidadeNFe_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property TipoDebito_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoDebito_nfe, Parameters.TipoDebito_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property TipoNFCredito_nfe() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoNFCredito_nfe, Parameters.TipoNFCredito_nfe)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
	End Class
#End Region

#Region "Fluent JOIN"
	''' <summary>
	''' Hidden from COM. This class wraps one JoinParameter from the Joins proxy and exposes its
	''' conditions per column, with result columns from the joined table added through
	''' AddResultColumn.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			' The wrapped JoinParameter owns the conditions. Several JoinClause objects made for
			' the same alias all edit the same collection.
			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off shares the JoinParameter, so conditions it creates land in the
					' same JoinConditions collection that AddJoinCondition and ClearJoinConditions
					' use.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Passes the name straight to the join parameter, with no check against this table's
			' columns.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Removes all result columns taken from the joined table. The join conditions are left
			' as they are.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The join's condition collection is cleared and the cached _J fields are set back to
		''' Nothing, so reading them afterwards adds new conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The collection is cleared first, then the caches, so no cached condition refers to
			' an entry that is still in the collection.
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_nfe_J = Nothing
			Me._NumNf_nfe_J = Nothing
			Me._ChaveNFe_nfe_J = Nothing
			Me._ObsCancelamentoNFe_nfe_J = Nothing
			Me._NaturezaOperacaoNFe_nfe_J = Nothing
			Me._ObsNFe_nfe_J = Nothing
			Me._Situacao_nfe_J = Nothing
			Me._Protocolo_nfe_J = Nothing
			Me._CRT_nfe_J = Nothing
			Me._ArquivoXML_nfe_J = Nothing
			Me._ProtocoloCancelamento_nfe_J = Nothing
			Me._ArquivoCanceladoXML_nfe_J = Nothing
			Me._ExigibilidadeISS_nfe_J = Nothing
			Me._IncentivoFiscalISS_nfe_J = Nothing
			Me._NumSeqCancelamentoNFe_nfe_J = Nothing
			Me._FinalidadeNFe_nfe_J = Nothing
			Me._TipoDebito_nfe_J = Nothing
			Me._TipoNFCredito_nfe_J = Nothing
		End Sub

		' AddJoinCondition é usado quando um elemento do join faz um join com uma coluna de um Join criado com FromJoinClause
		'	Esta situação é utilizada quando um JOIN faz relação com uma tabela que já está incluida na coleção de Joins
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String
			' With no FromJoinClause, the key is the bare column name, the same key the
			' TearOffJoinParameter properties use. AddJoinCondition(Nothing, Parameters.NumNf_nfe)
			' and the NumNf_nfe property therefore return one shared condition.
			If (FromJoinClause Is Nothing) Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a FromJoinClause, the column is qualified by that join's alias. For alias
				' N2 and @NumNf_nfe the key becomes [N2].[NumNf_nfe].
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim j As JoinCondition
			' An existing condition under the same key is returned unchanged, so a different
			' Operand passed on a repeat call is ignored.
			If (Me._joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
				j = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' A new condition gets the requested operand and Nothing as its last argument,
				' while the TearOff properties pass "NotaFiscalElet" in that position.
				j = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(j)
			End If

			Return j
		End Function

		Public ReadOnly Property Empresa_nfe() As JoinCondition
			Get
				' The first read finds or creates the Empresa_nfe condition through TearOff. Later
				' reads on this JoinClause return the cached object until ClearJoinConditions.
				If _Empresa_nfe_J Is Nothing Then
					_Empresa_nfe_J = TearOff.Empresa_nfe
				End If
				Return _Empresa_nfe_J
			End Get
		End Property

		Private _Empresa_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property NumNf_nfe() As JoinCondition
			Get
				' Because the tear-off looks the key up first, reading NumNf_nfe on a new
				' JoinClause for the same alias returns the condition added earlier.
				If _NumNf_nfe_J Is Nothing Then
					_NumNf_nfe_J = TearOff.NumNf_nfe
				End If
				Return _NumNf_nfe_J
			End Get
		End Property

		Private _NumNf_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property ChaveNFe_nfe() As JoinCondition
			Get
				If _ChaveNFe_nfe_J Is Nothing Then
					_ChaveNFe_nfe_J = TearOff.ChaveNFe_nfe
				End If
				Return _ChaveNFe_nfe_J
			End Get
		End Property

		Private _ChaveNFe_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property ObsCancelamentoNFe_nfe() As JoinCondition
			Get
				If _ObsCancelamentoNFe_nfe_J Is Nothing Then
					_ObsCancelamentoNFe_nfe_J = TearOff.ObsCancelamentoNFe_nfe
				End If
				Return _ObsCancelamentoNFe_nfe_J
			End Get
		End Property

		Private _ObsCancelamentoNFe_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property NaturezaOperacaoNFe_nfe() As JoinCondition
			Get
				If _NaturezaOperacaoNFe_nfe_J Is Nothing Then
					_NaturezaOperacaoNFe_nfe_J = TearOff.NaturezaOperacaoNFe_nfe
				End If
				Return _NaturezaOperacaoNFe_nfe_J
			End Get
		End Property

		Private _NaturezaOperacaoNFe_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property ObsNFe_nfe() As JoinCondition
			Get
				If _ObsNFe_nfe_J Is Nothing Then
					_ObsNFe_nfe_J = TearOff.ObsNFe_nfe
				End If
				Return _ObsNFe_nfe_J
			End Get
		End Property

		Private _ObsNFe_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property Situacao_nfe() As JoinCondition
			Get
				' Same find-or-create pattern for the status column. The cached reference is
				' dropped by ClearJoinConditions.
				If _Situacao_nfe_J Is Nothing Then
					_Situacao_nfe_J = TearOff.Situacao_nfe
				End If
				Return _Situacao_nfe_J
			End Get
		End Property

		Private _Situacao_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property Protocolo_nfe() As JoinCondition
			Get
				If _Protocolo_nfe_J Is Nothing Then
					_Protocolo_nfe_J = TearOff.Protocolo_nfe
				End If
				Return _Protocolo_nfe_J
			End Get
		End Property

		Private _Protocolo_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property CRT_nfe() As JoinCondition
			Get
				If _CRT_nfe_J Is Nothing Then
					_CRT_nfe_J = TearOff.CRT_nfe
				End If
				Return _CRT_nfe_J
			End Get
		End Property

		Private _CRT_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property ArquivoXML_nfe() As JoinCondition
			Get
				If _ArquivoXML_nfe_J Is Nothing Then
					_ArquivoXML_nfe_J = TearOff.ArquivoXML_nfe
				End If
				Return _ArquivoXML_nfe_J
			End Get
		End Property

		Private _ArquivoXML_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property ProtocoloCancelamento_nfe() As JoinCondition
			Get
				If _ProtocoloCancelamento_nfe_J Is Nothing Then
					_ProtocoloCancelamento_nfe_J = TearOff.ProtocoloCancelamento_nfe
				End If
				Return _ProtocoloCancelamento_nfe_J
			End Get
		End Property

		Private _ProtocoloCancelamento_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property ArquivoCanceladoXML_nfe() As JoinCondition
			Get
				If _ArquivoCanceladoXML_nfe_J Is Nothing Then
					_ArquivoCanceladoXML_nfe_J = TearOff.ArquivoCanceladoXML_nfe
				End If
				Return _ArquivoCanceladoXML_nfe_J
			End Get
		End Property

		Private _ArquivoCanceladoXML_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property ExigibilidadeISS_nfe() As JoinCondition
			Get
				If _ExigibilidadeISS_nfe_J Is Nothing Then
					_ExigibilidadeISS_nfe_J = TearOff.ExigibilidadeISS_nfe
				End If
				Return _ExigibilidadeISS_nfe_J
			End Get
		End Property

		Private _ExigibilidadeISS_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property IncentivoFiscalISS_nfe() As JoinCondition
			Get
				If _IncentivoFiscalISS_nfe_J Is Nothing Then
					_IncentivoFiscalISS_nfe_J = TearOff.IncentivoFiscalISS_nfe
				End If
				Return _IncentivoFiscalISS_nfe_J
			End Get
		End Property

		Private _IncentivoFiscalISS_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property NumSeqCancelamentoNFe_nfe() As JoinCondition
			Get
				If _NumSeqCancelamentoNFe_nfe_J Is Nothing Then
					_NumSeqCancelamentoNFe_nfe_J = TearOff.NumSeqCancelamentoNFe_nfe
				End If
				Return _NumSeqCancelamentoNFe_nfe_J
			End Get
		End Property

		Private _NumSeqCancelamentoNFe_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property FinalidadeNFe_nfe() As JoinCondition
			Get
				If _FinalidadeNFe_nfe_J Is Nothing Then
					_FinalidadeNFe_nfe_J = TearOff.FinalidadeNFe_nfe
				End If
				Return _FinalidadeNFe_nfe_J
			End Get
		End Property

		Private _FinalidadeNFe_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property TipoDebito_nfe() As JoinCondition
			Get
				If _TipoDebito_nfe_J Is Nothing Then
					_TipoDebito_nfe_J = TearOff.TipoDebito_nfe
				End If
				Return _TipoDebito_nfe_J
			End Get
		End Property

		Private _TipoDebito_nfe_J As JoinCondition = Nothing
		Public ReadOnly Property TipoNFCredito_nfe() As JoinCondition
			Get
				If _TipoNFCredito_nfe_J Is Nothing Then
					_TipoNFCredito_nfe_J = TearOff.TipoNFCredito_nfe
				End If
				Return _TipoNFCredito_nfe_J
			End Get
		End Property

		Private _TipoNFCredito_nfe_J As JoinCondition = Nothing

		''' <summary>
		''' The join parameter shared by the tear-off and by AddJoinCondition.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			''' <summary>
			''' Holds the JoinParameter directly, not the JoinClause, so it has no access to the _J
			''' caches.
			''' </summary>
			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					' Looks up an existing condition by the plain column name before creating one.
					' This keeps a single condition per column per join, even across new
					' JoinClause wrappers.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.Empresa_nfe)
					Else
						' A new condition uses Operand.Equal, a new Parameter and "NotaFiscalElet"
						' as its last argument, and is then added to the join's collection.
						condition = New JoinCondition(ColumnNames.Empresa_nfe, Parameters.Empresa_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property NumNf_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					' The same lookup for the int key. Combined with the Empresa_nfe condition, it
					' gives a two-column join on the primary key.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumNf_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.NumNf_nfe)
					Else
						condition = New JoinCondition(ColumnNames.NumNf_nfe, Parameters.NumNf_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property ChaveNFe_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ChaveNFe_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.ChaveNFe_nfe)
					Else
						condition = New JoinCondition(ColumnNames.ChaveNFe_nfe, Parameters.ChaveNFe_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property ObsCancelamentoNFe_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ObsCancelamentoNFe_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.ObsCancelamentoNFe_nfe)
					Else
						condition = New JoinCondition(ColumnNames.ObsCancelamentoNFe_nfe, Parameters.ObsCancelamentoNFe_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property NaturezaOperacaoNFe_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NaturezaOperacaoNFe_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.NaturezaOperacaoNFe_nfe)
					Else
						condition = New JoinCondition(ColumnNames.NaturezaOperacaoNFe_nfe, Parameters.NaturezaOperacaoNFe_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property ObsNFe_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ObsNFe_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.ObsNFe_nfe)
					Else
						condition = New JoinCondition(ColumnNames.ObsNFe_nfe, Parameters.ObsNFe_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property Situacao_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					' The same find-or-create for Situacao_nfe, keyed by the constant from
					' ColumnNames.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Situacao_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.Situacao_nfe)
					Else
						condition = New JoinCondition(ColumnNames.Situacao_nfe, Parameters.Situacao_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property Protocolo_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Protocolo_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.Protocolo_nfe)
					Else
						condition = New JoinCondition(ColumnNames.Protocolo_nfe, Parameters.Protocolo_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property CRT_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CRT_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.CRT_nfe)
					Else
						condition = New JoinCondition(ColumnNames.CRT_nfe, Parameters.CRT_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property ArquivoXML_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ArquivoXML_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.ArquivoXML_nfe)
					Else
						condition = New JoinCondition(ColumnNames.ArquivoXML_nfe, Parameters.ArquivoXML_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property ProtocoloCancelamento_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ProtocoloCancelamento_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.ProtocoloCancelamento_nfe)
					Else
						condition = New JoinCondition(ColumnNames.ProtocoloCancelamento_nfe, Parameters.ProtocoloCancelamento_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property ArquivoCanceladoXML_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ArquivoCanceladoXML_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.ArquivoCanceladoXML_nfe)
					Else
						condition = New JoinCondition(ColumnNames.ArquivoCanceladoXML_nfe, Parameters.ArquivoCanceladoXML_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property ExigibilidadeISS_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ExigibilidadeISS_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.ExigibilidadeISS_nfe)
					Else
						condition = New JoinCondition(ColumnNames.ExigibilidadeISS_nfe, Parameters.ExigibilidadeISS_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property IncentivoFiscalISS_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IncentivoFiscalISS_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.IncentivoFiscalISS_nfe)
					Else
						condition = New JoinCondition(ColumnNames.IncentivoFiscalISS_nfe, Parameters.IncentivoFiscalISS_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property NumSeqCancelamentoNFe_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumSeqCancelamentoNFe_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.NumSeqCancelamentoNFe_nfe)
					Else
						condition = New JoinCondition(ColumnNames.NumSeqCancelamentoNFe_nfe, Parameters.NumSeqCancelamentoNFe_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property FinalidadeNFe_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.FinalidadeNFe_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.FinalidadeNFe_nfe)
					Else
						condition = New JoinCondition(ColumnNames.FinalidadeNFe_nfe, Parameters.FinalidadeNFe_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property TipoDebito_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoDebito_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.TipoDebito_nfe)
					Else
						condition = New JoinCondition(ColumnNames.TipoDebito_nfe, Parameters.TipoDebito_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property TipoNFCredito_nfe() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoNFCredito_nfe) Then
						condition = _clause.JoinConditions(ColumnNames.TipoNFCredito_nfe)
					Else
						condition = New JoinCondition(ColumnNames.TipoNFCredito_nfe, Parameters.TipoNFCredito_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalElet")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class
	End Class
#End Region

	''' <summary>
	''' Runs the shared pre-write check used by AddNew, Insert and Alter.
	''' </summary>
	Private Sub ValidaDados(ByVal objNotaFiscalEletInfo As NotaFiscalEletInfo)
		Try
			'Validacao
			ValidaDadosNotNull(objNotaFiscalEletInfo)

		Catch ex As Exception
			' Throw with no argument rethrows the caught exception with its original stack trace,
			' so callers see the failure from ValidaDadosNotNull unchanged.
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_nfe As Short, ByVal NumNf_nfe As Integer)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objNotaFiscalEletInfo As NotaFiscalEletInfo)
		' Collects the names of required columns whose Info value is Nothing, each followed by a
		' comma.
		Dim varStrMensagemTabInfoMSG As String = ""
		Try
			' Only these two string columns are checked, and only for Nothing. An empty string
			' passes. When both are missing, the message becomes
			' ChaveNFe_nfe,NaturezaOperacaoNFe_nfe, with the trailing comma.
			If objNotaFiscalEletInfo.ChaveNFe_nfe Is Nothing Then varStrMensagemTabInfoMSG += "ChaveNFe_nfe" & ","
			If objNotaFiscalEletInfo.NaturezaOperacaoNFe_nfe Is Nothing Then varStrMensagemTabInfoMSG += "NaturezaOperacaoNFe_nfe" & ","

			If varStrMensagemTabInfoMSG <> "" Then
				' One exception lists every missing column at once, so the caller does not learn
				' about them one at a time.
				Throw New ExceptionValoresInvalidos("", varStrMensagemTabInfoMSG)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the Info, then either updates the loaded row with the same key or adds a new row,
	''' and copies all 18 columns into it. The Info's null state decides which of the 11 nullable
	''' columns become null.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objNotaFiscalEletInfo As NotaFiscalEletInfo)
		Try
			'Validacao
			ValidaDados(objNotaFiscalEletInfo)

			' With no rows loaded there is nothing to search, so a row is added directly.
			If (Not Me.RowCount = 0) Then

				' FindByPrimaryKey moves the cursor to the row with the Info's Empresa_nfe and
				' NumNf_nfe, if one exists.
				Me.FindByPrimaryKey(objNotaFiscalEletInfo)

				' At EOF no matching row was found, so a new row is added. Otherwise the found row
				' is overwritten in place and no duplicate key is created.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else

				MyBase.AddNew()

			End If

			' The key and the other columns without a null test are copied directly: Empresa_nfe,
			' NumNf_nfe, ChaveNFe_nfe, NaturezaOperacaoNFe_nfe, Situacao_nfe, CRT_nfe and
			' FinalidadeNFe_nfe.
			Me.Empresa_nfe = objNotaFiscalEletInfo.Empresa_nfe
			Me.NumNf_nfe = objNotaFiscalEletInfo.NumNf_nfe
			Me.ChaveNFe_nfe = objNotaFiscalEletInfo.ChaveNFe_nfe
			' For each nullable column, a null in the Info becomes a null here instead of being
			' copied through the typed getter.
			If objNotaFiscalEletInfo.IsColumnNull(objNotaFiscalEletInfo.ColumnNames().ObsCancelamentoNFe_nfe) Then
				Me.SetColumnNull(objNotaFiscalEletInfo.ColumnNames().ObsCancelamentoNFe_nfe)
			Else
				Me.ObsCancelamentoNFe_nfe = objNotaFiscalEletInfo.ObsCancelamentoNFe_nfe
			End If
			Me.NaturezaOperacaoNFe_nfe = objNotaFiscalEletInfo.NaturezaOperacaoNFe_nfe
			If objNotaFiscalEletInfo.IsColumnNull(objNotaFiscalEletInfo.ColumnNames().ObsNFe_nfe) Then
				Me.SetColumnNull(objNotaFiscalEletInfo.ColumnNames().ObsNFe_nfe)
			Else
				Me.ObsNFe_nfe = objNotaFiscalEletInfo.ObsNFe_nfe
			End If
			' The status is copied as a Byte with no null test, the same as in GetInfoData.
			Me.Situacao_nfe = objNotaFiscalEletInfo.Situacao_nfe
			If objNotaFiscalEletInfo.IsColumnNull(objNotaFiscalEletInfo.ColumnNames().Protocolo_nfe) Then
				Me.SetColumnNull(objNotaFiscalEletInfo.ColumnNames().Protocolo_nfe)
			Else
				Me.Protocolo_nfe = objNotaFiscalEletInfo.Protocolo_nfe
			End If
			Me.CRT_nfe = objNotaFiscalEletInfo.CRT_nfe
			If objNotaFiscalEletInfo.IsColumnNull(objNotaFiscalEletInfo.ColumnNames().ArquivoXML_nfe) Then
				Me.SetColumnNull(objNotaFiscalEletInfo.ColumnNames().ArquivoXML_nfe)
			Else
				Me.ArquivoXML_nfe = objNotaFiscalEletInfo.ArquivoXML_nfe
			End If
			If objNotaFiscalEletInfo.IsColumnNull(objNotaFiscalEletInfo.ColumnNames().ProtocoloCancelamento_nfe) Then
				Me.SetColumnNull(objNotaFiscalEletInfo.ColumnNames().ProtocoloCancelamento_nfe)
			Else
				Me.ProtocoloCancelamento_nfe = objNotaFiscalEletInfo.ProtocoloCancelamento_nfe
			End If
			If objNotaFiscalEletInfo.IsColumnNull(objNotaFiscalEletInfo.ColumnNames().ArquivoCanceladoXML_nfe) Then
				Me.SetColumnNull(objNotaFiscalEletInfo.ColumnNames().ArquivoCanceladoXML_nfe)
			Else
				Me.ArquivoCanceladoXML_nfe = objNotaFiscalEletInfo.ArquivoCanceladoXML_nfe
			End If
			' The tinyint nullable columns follow the same rule as the strings. A null Info column
			' makes this column null, so 0 is not stored in place of a null.
			If objNotaFiscalEletInfo.IsColumnNull(objNotaFiscalEletInfo.ColumnNames().ExigibilidadeISS_nfe) Then
				Me.SetColumnNull(objNotaFiscalEletInfo.ColumnNames().ExigibilidadeISS_nfe)
			Else
				Me.ExigibilidadeISS_nfe = objNotaFiscalEletInfo.ExigibilidadeISS_nfe
			End If
			If objNotaFiscalEletInfo.IsColumnNull(objNotaFiscalEletInfo.ColumnNames().IncentivoFiscalISS_nfe) Then
				Me.SetColumnNull(objNotaFiscalEletInfo.ColumnNames().IncentivoFiscalISS_nfe)
			Else
				Me.IncentivoFiscalISS_nfe = objNotaFiscalEletInfo.IncentivoFiscalISS_nfe
			End If
			If objNotaFiscalEletInfo.IsColumnNull(objNotaFiscalEletInfo.ColumnNames().NumSeqCancelamentoNFe_nfe) Then
				Me.SetColumnNull(objNotaFiscalEletInfo.ColumnNames().NumSeqCancelamentoNFe_nfe)
			Else
				Me.NumSeqCancelamentoNFe_nfe = objNotaFiscalEletInfo.NumSeqCancelamentoNFe_nfe
			End If
			' FinalidadeNFe_nfe is copied directly, as GetInfoData also reads it without a null
			' test.
			Me.FinalidadeNFe_nfe = objNotaFiscalEletInfo.FinalidadeNFe_nfe
			If objNotaFiscalEletInfo.IsColumnNull(objNotaFiscalEletInfo.ColumnNames().TipoDebito_nfe) Then
				Me.SetColumnNull(objNotaFiscalEletInfo.ColumnNames().TipoDebito_nfe)
			Else
				Me.TipoDebito_nfe = objNotaFiscalEletInfo.TipoDebito_nfe
			End If
			If objNotaFiscalEletInfo.IsColumnNull(objNotaFiscalEletInfo.ColumnNames().TipoNFCredito_nfe) Then
				Me.SetColumnNull(objNotaFiscalEletInfo.ColumnNames().TipoNFCredito_nfe)
			Else
				Me.TipoNFCredito_nfe = objNotaFiscalEletInfo.TipoNFCredito_nfe
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Insert(ByVal objNotaFiscalEletInfo As NotaFiscalEletInfo)

		Try
			'Validacao
			ValidaDados(objNotaFiscalEletInfo)

			' Validation runs first, so an Info with ChaveNFe_nfe or NaturezaOperacaoNFe_nfe set
			' to Nothing never reaches the base Insert.
			MyBase.Insert(objNotaFiscalEletInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Alter(ByVal objNotaFiscalEletInfo As NotaFiscalEletInfo)
		Try
			'Validacao
			ValidaDados(objNotaFiscalEletInfo)

			' The same validation runs before the base Alter.
			MyBase.Alter(objNotaFiscalEletInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal Empresa_nfe As Short, ByVal NumNf_nfe As Integer)
		Try
			' The key pair is passed to ValidaDELETE before the Info is built.
			ValidaDELETE(Empresa_nfe, NumNf_nfe)

			' Only the two key columns are filled, which is all the other Delete overload reads
			' from the Info.
			Dim objNotaFiscalEletInfo As NotaFiscalEletInfo = New NotaFiscalEletInfo()
			objNotaFiscalEletInfo.Empresa_nfe = Empresa_nfe
			objNotaFiscalEletInfo.NumNf_nfe = NumNf_nfe
			Me.Delete(objNotaFiscalEletInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal objNotaFiscalEletInfo As NotaFiscalEletInfo)
		Dim GuardaEntidade As NotaFiscalElet = New NotaFiscalElet()
		Try
			'Validacao
			ValidaDELETE(objNotaFiscalEletInfo.Empresa_nfe, objNotaFiscalEletInfo.NumNf_nfe)

			' The base Delete runs first. The code after it only brings the rows already loaded
			' into line with that deletion.
			MyBase.Delete(objNotaFiscalEletInfo)
			' With no rows loaded there is nothing to remove locally, and the position is neither
			' stored nor restored.
			If Not (Me.RowCount = 0) Then
				' Saves the current position and filter, because FindByPrimaryKey moves the
				' cursor. RestaurarPosicaoFiltro puts them back afterwards.
				ArmazenarPosicaoEFiltro()

				Dim objNotaFiscalEletInfoKey As NotaFiscalEletInfo = New NotaFiscalEletInfo()
				objNotaFiscalEletInfoKey.Empresa_nfe = objNotaFiscalEletInfo.Empresa_nfe
				objNotaFiscalEletInfoKey.NumNf_nfe = objNotaFiscalEletInfo.NumNf_nfe

				' A key-only Info is used so the search relies on Empresa_nfe and NumNf_nfe alone.
				Me.FindByPrimaryKey(objNotaFiscalEletInfoKey)

				If Not Me.DefaultView.EOF Then
					' Removes the matching row from the loaded view. The base Delete above already
					' handled the database, and AcceptChanges is then called for this row alone.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a matching row was found, so the caller's cursor and filter
				' are back as before.
				RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As NotaFiscalEletInfo

		' Starts as a blank Info. It is filled only when there is a current row, so the caller
		' always gets an object back.
		Dim varNotaFiscalEletInfo As NotaFiscalEletInfo = New NotaFiscalEletInfo()
		' The test is false when the cursor is at BOF or EOF, that is, when there is no
		' current row. In that case a blank info is returned.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			' The key and the other non-null-tested columns are read through the typed getters.
			' The same seven columns are copied without a test in AddNew.
			varNotaFiscalEletInfo.Empresa_nfe = Me.Empresa_nfe
			varNotaFiscalEletInfo.NumNf_nfe = Me.NumNf_nfe
			varNotaFiscalEletInfo.ChaveNFe_nfe = Me.ChaveNFe_nfe
			' Nullable columns are copied only when not null, so a null leaves the Info's own
			' value. This makes a round trip through AddNew keep the column null.
			If Not Me.IsColumnNull("ObsCancelamentoNFe_nfe") Then
				varNotaFiscalEletInfo.ObsCancelamentoNFe_nfe = Me.ObsCancelamentoNFe_nfe
			End If
			varNotaFiscalEletInfo.NaturezaOperacaoNFe_nfe = Me.NaturezaOperacaoNFe_nfe
			If Not Me.IsColumnNull("ObsNFe_nfe") Then
				varNotaFiscalEletInfo.ObsNFe_nfe = Me.ObsNFe_nfe
			End If
			varNotaFiscalEletInfo.Situacao_nfe = Me.Situacao_nfe
			If Not Me.IsColumnNull("Protocolo_nfe") Then
				varNotaFiscalEletInfo.Protocolo_nfe = Me.Protocolo_nfe
			End If
			varNotaFiscalEletInfo.CRT_nfe = Me.CRT_nfe
			If Not Me.IsColumnNull("ArquivoXML_nfe") Then
				varNotaFiscalEletInfo.ArquivoXML_nfe = Me.ArquivoXML_nfe
			End If
			If Not Me.IsColumnNull("ProtocoloCancelamento_nfe") Then
				varNotaFiscalEletInfo.ProtocoloCancelamento_nfe = Me.ProtocoloCancelamento_nfe
			End If
			If Not Me.IsColumnNull("ArquivoCanceladoXML_nfe") Then
				varNotaFiscalEletInfo.ArquivoCanceladoXML_nfe = Me.ArquivoCanceladoXML_nfe
			End If
			' The Byte columns with a null test skip the typed getter when the column is null, so
			' the Info keeps its own value.
			If Not Me.IsColumnNull("ExigibilidadeISS_nfe") Then
				varNotaFiscalEletInfo.ExigibilidadeISS_nfe = Me.ExigibilidadeISS_nfe
			End If
			If Not Me.IsColumnNull("IncentivoFiscalISS_nfe") Then
				varNotaFiscalEletInfo.IncentivoFiscalISS_nfe = Me.IncentivoFiscalISS_nfe
			End If
			If Not Me.IsColumnNull("NumSeqCancelamentoNFe_nfe") Then
				varNotaFiscalEletInfo.NumSeqCancelamentoNFe_nfe = Me.NumSeqCancelamentoNFe_nfe
			End If
			varNotaFiscalEletInfo.FinalidadeNFe_nfe = Me.FinalidadeNFe_nfe
			If Not Me.IsColumnNull("TipoDebito_nfe") Then
				varNotaFiscalEletInfo.TipoDebito_nfe = Me.TipoDebito_nfe
			End If
			If Not Me.IsColumnNull("TipoNFCredito_nfe") Then
				varNotaFiscalEletInfo.TipoNFCredito_nfe = Me.TipoNFCredito_nfe
			End If
		End If
		' Returns either the filled Info or the blank one from when the cursor had no current row.
		Return varNotaFiscalEletInfo

	End Function
End Class
