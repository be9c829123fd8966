' Maps rows of the ExtratoAuditoria table onto typed properties of an entity built on
' SqlClientEntity. The constructor sets QuerySource, and both load methods splice it into SELECT
' text that goes to the base LoadFromSql as an ADO text command. LoadByPrimaryKey puts its two
' arguments into a parameter dictionary, turns that into a declaration prefix, and appends the
' base class's primary-key filter. After a load, each property reads and writes its column through
' the base GetX/SetX helper for its type, passing both an entry from a per-instance MyFields
' holder and the column name. Two s_ properties expose DataAud_exa and Num_exa as text, with an
' empty string standing for null.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' The generated superclass for the <see cref="ExtratoAuditoria"></see> class.
''' </summary>
''' <remarks>
''' This class is not intended to be instantiated directly.
''' </remarks>
''' <seealso cref="ExtratoAuditoria"></seealso>

Partial Public MustInherit Class _ExtratoAuditoria
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Per-instance holder whose members every typed property passes to GetField, together with the
	''' matching column name string; it is created with the entity, so it exists before any property
	''' is read.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New()
		' QuerySource is the table name that LoadAll and LoadByPrimaryKey splice into their SELECT
		' text, so it must be set before either runs; changing it here changes the table both
		' loads read.
		Me.QuerySource = "ExtratoAuditoria"
	End Sub
	
	#Region "Where Clause"
	Private _whereClause As WhereClause = Nothing
	#End Region	' Where Clause

	#Region "Aggregate Clause"
	Private _aggregateClause As AggregateClause = Nothing
	#End Region	' Aggregate Clause	

	#Region "JoinsProxy"
	Private _joins As JoinsProxy = Nothing
	#End Region

	#Region "Save Overrides"
	''' <summary>
	''' Calls the base AddNew and adds no steps of its own; because it is still overridable, the
	''' derived ExtratoAuditoria can add its own behaviour on top.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	#End Region	

	#Region "Convenience Methods"
	''' <summary>
	''' Loads every row of the table with no filter and no parameters; the Boolean result is
	''' whatever LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean

		' Left as Nothing rather than an empty dictionary, since the statement has no placeholders
		' to bind.
		Dim parameters As ListDictionary = Nothing

		

		' Unlike LoadByPrimaryKey, this does not wrap the table name in brackets; with QuerySource
		' set to ExtratoAuditoria, the text is SELECT * FROM ExtratoAuditoria.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds one text command from three parts: a declaration prefix made from the two arguments,
	''' a bracketed SELECT, and the base class's primary-key filter.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(DataAud_exa As DateTime, Num_exa As Integer) As Boolean

		' ListDictionary keeps insertion order, so DataAud_exa is always entered before Num_exa;
		' the same dictionary goes both to CriaDeclaracaoParametros and to LoadFromSql.
		Dim parameters As ListDictionary = New ListDictionary()
		parameters.Add(_ExtratoAuditoria.Parameters.DataAud_exa, DataAud_exa)
		parameters.Add(_ExtratoAuditoria.Parameters.Num_exa, Num_exa)

			
		' Still empty when it is concatenated into p two lines below; the real filter only enters
		' the statement through the concatenation in the return.
		Dim sqlFilter As String = String.Empty

		' p starts with the text produced from the parameter dictionary, and the SELECT is
		' appended after it, so the declarations come first in the statement.
		Dim p As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' Because sqlFilter is empty at this point, p ends with the keyword WHERE and a space; for
		' QuerySource ExtratoAuditoria, this part reads SELECT * FROM [ExtratoAuditoria] WHERE
		' followed by nothing.
		p += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlFilter

		' The primary-key condition from the base class is fetched only after p has been built,
		' which is why the return appends it separately rather than relying on the earlier
		' concatenation.
		sqlFilter = MyBase.GetWherePrimaryKey()

		' Final text is the declaration prefix, then the SELECT ending in WHERE, then the key
		' condition; the dictionary used to build the prefix is passed along with it.
		Return MyBase.LoadFromSql(p + sqlFilter, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	#End Region	
	
	#Region "Columns Struct"
	''' <summary>
	''' Returns one column-names object per entity instance, created on the first call and reused on
	''' every later call through the sm field.
	''' </summary>
	Public Function ColumnNamesCOM() As ExtratoAuditoriaColumnNames
		If sm Is Nothing Then
			sm = New ExtratoAuditoriaColumnNames()
		End If
	
		Return sm
	End Function
	''' <summary>
	''' Cache behind ColumnNamesCOM; it stays Nothing until that method is first called.
	''' </summary>
	Private sm As ExtratoAuditoriaColumnNames	
	#End Region	
	
	#Region "Properties" 
		''' <summary>
		''' Each typed property finds its column by passing both its MyFields entry and the literal
		''' column name to GetField, so renaming a column means changing both arguments together.
		''' </summary>
		Public Overridable Property DataAud_exa As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataAud_exa, "DataAud_exa"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataAud_exa, "DataAud_exa"), Value)
			End Set
		End Property

		''' <summary>
		''' Second of the two values LoadByPrimaryKey binds; it is an Integer read through
		''' GetInteger, and s_Num_exa below gives its text form.
		''' </summary>
		Public Overridable Property Num_exa As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_exa, "Num_exa"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Num_exa, "Num_exa"), Value)
			End Set
		End Property

		''' <summary>
		''' Short columns use GetShort/SetShort, so a caller cannot assign a value outside the Short
		''' range through this property without converting it first.
		''' </summary>
		Public Overridable Property Empresa_exa As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_exa, "Empresa_exa"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_exa, "Empresa_exa"), Value)
			End Set
		End Property

		Public Overridable Property NumeroBanco_exa As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.NumeroBanco_exa, "NumeroBanco_exa"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.NumeroBanco_exa, "NumeroBanco_exa"), Value)
			End Set
		End Property

		''' <summary>
		''' String columns pass the value straight to SetString; this class does no length or
		''' content check.
		''' </summary>
		Public Overridable Property ContaBanco_exa As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ContaBanco_exa, "ContaBanco_exa"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ContaBanco_exa, "ContaBanco_exa"), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_exa As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_exa, "UsrCad_exa"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_exa, "UsrCad_exa"), Value)
			End Set
		End Property

		Public Overridable Property DataCad_exa As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_exa, "DataCad_exa"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_exa, "DataCad_exa"), Value)
			End Set
		End Property

		''' <summary>
		''' Byte-typed, so only 0 to 255 can be stored through this property; this class gives no
		''' meaning to the individual values.
		''' </summary>
		Public Overridable Property Status_exa As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Status_exa, "Status_exa"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Status_exa, "Status_exa"), Value)
			End Set
		End Property

		''' <summary>
		''' This column and the other Val columns are typed Double and go through
		''' GetDouble/SetDouble; this class applies no rounding.
		''' </summary>
		Public Overridable Property ValCredUAU_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValCredUAU_exa, "ValCredUAU_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValCredUAU_exa, "ValCredUAU_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValCredExtrato_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValCredExtrato_exa, "ValCredExtrato_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValCredExtrato_exa, "ValCredExtrato_exa"), Value)
			End Set
		End Property

		''' <summary>
		''' Stored as its own column; nothing in this class computes it from ValCredUAU_exa and
		''' ValCredExtrato_exa, so callers must set it themselves if it should match them.
		''' </summary>
		Public Overridable Property ValDifCred_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDifCred_exa, "ValDifCred_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDifCred_exa, "ValDifCred_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValDebUAU_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDebUAU_exa, "ValDebUAU_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDebUAU_exa, "ValDebUAU_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValDebExtrato_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDebExtrato_exa, "ValDebExtrato_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDebExtrato_exa, "ValDebExtrato_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValDifDeb_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDifDeb_exa, "ValDifDeb_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDifDeb_exa, "ValDifDeb_exa"), Value)
			End Set
		End Property

		Public Overridable Property NumeroBancoExtrato_exa As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.NumeroBancoExtrato_exa, "NumeroBancoExtrato_exa"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.NumeroBancoExtrato_exa, "NumeroBancoExtrato_exa"), Value)
			End Set
		End Property

		Public Overridable Property ContaBancoExtrato_exa As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ContaBancoExtrato_exa, "ContaBancoExtrato_exa"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ContaBancoExtrato_exa, "ContaBancoExtrato_exa"), Value)
			End Set
		End Property

		Public Overridable Property CNPJCPFExtrato_exa As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CNPJCPFExtrato_exa, "CNPJCPFExtrato_exa"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CNPJCPFExtrato_exa, "CNPJCPFExtrato_exa"), Value)
			End Set
		End Property

		''' <summary>
		''' Boolean columns go through GetBoolean/SetBoolean; no s_ property exists for them, so any
		''' null handling is left to the base helpers.
		''' </summary>
		Public Overridable Property StatusConciliacao_exa As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.StatusConciliacao_exa, "StatusConciliacao_exa"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.StatusConciliacao_exa, "StatusConciliacao_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValSaldoIniUau_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValSaldoIniUau_exa, "ValSaldoIniUau_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValSaldoIniUau_exa, "ValSaldoIniUau_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValCredEletUAU_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValCredEletUAU_exa, "ValCredEletUAU_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValCredEletUAU_exa, "ValCredEletUAU_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValDebEletUAU_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDebEletUAU_exa, "ValDebEletUAU_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDebEletUAU_exa, "ValDebEletUAU_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValSaldoFimUau_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValSaldoFimUau_exa, "ValSaldoFimUau_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValSaldoFimUau_exa, "ValSaldoFimUau_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValSaldoIniExtrato_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValSaldoIniExtrato_exa, "ValSaldoIniExtrato_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValSaldoIniExtrato_exa, "ValSaldoIniExtrato_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValCredEletExtrato_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValCredEletExtrato_exa, "ValCredEletExtrato_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValCredEletExtrato_exa, "ValCredEletExtrato_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValDebEletExtrato_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDebEletExtrato_exa, "ValDebEletExtrato_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDebEletExtrato_exa, "ValDebEletExtrato_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValSaldoFimExtrato_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValSaldoFimExtrato_exa, "ValSaldoFimExtrato_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValSaldoFimExtrato_exa, "ValSaldoFimExtrato_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValDifSaldoIni_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDifSaldoIni_exa, "ValDifSaldoIni_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDifSaldoIni_exa, "ValDifSaldoIni_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValDifCredElet_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDifCredElet_exa, "ValDifCredElet_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDifCredElet_exa, "ValDifCredElet_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValDifDebElet_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDifDebElet_exa, "ValDifDebElet_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDifDebElet_exa, "ValDifDebElet_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValDifSaldoFim_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDifSaldoFim_exa, "ValDifSaldoFim_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDifSaldoFim_exa, "ValDifSaldoFim_exa"), Value)
			End Set
		End Property

		Public Overridable Property StatusControleFin_exa As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.StatusControleFin_exa, "StatusControleFin_exa"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.StatusControleFin_exa, "StatusControleFin_exa"), Value)
			End Set
		End Property

		Public Overridable Property CodigoCmf_exa As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodigoCmf_exa, "CodigoCmf_exa"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodigoCmf_exa, "CodigoCmf_exa"), Value)
			End Set
		End Property

		Public Overridable Property ObsValidacao_exa As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ObsValidacao_exa, "ObsValidacao_exa"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ObsValidacao_exa, "ObsValidacao_exa"), Value)
			End Set
		End Property

		''' <summary>
		''' DateTime column with no string counterpart here, so it cannot be set to null through
		''' this class's properties the way DataAud_exa can through s_DataAud_exa.
		''' </summary>
		Public Overridable Property DataValidacao_exa As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataValidacao_exa, "DataValidacao_exa"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataValidacao_exa, "DataValidacao_exa"), Value)
			End Set
		End Property

		Public Overridable Property UsrValidou_exa As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrValidou_exa, "UsrValidou_exa"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrValidou_exa, "UsrValidou_exa"), Value)
			End Set
		End Property

		Public Overridable Property PossuiRetroativo_exa As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.PossuiRetroativo_exa, "PossuiRetroativo_exa"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.PossuiRetroativo_exa, "PossuiRetroativo_exa"), Value)
			End Set
		End Property

		Public Overridable Property DataExtrato_exa As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataExtrato_exa, "DataExtrato_exa"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataExtrato_exa, "DataExtrato_exa"), Value)
			End Set
		End Property

		Public Overridable Property ArquivoExtrato_exa As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ArquivoExtrato_exa, "ArquivoExtrato_exa"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ArquivoExtrato_exa, "ArquivoExtrato_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValSaldoBloqueado24h_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValSaldoBloqueado24h_exa, "ValSaldoBloqueado24h_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValSaldoBloqueado24h_exa, "ValSaldoBloqueado24h_exa"), Value)
			End Set
		End Property

		Public Overridable Property ValSaldoBloqueadoAcima24h_exa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValSaldoBloqueadoAcima24h_exa, "ValSaldoBloqueadoAcima24h_exa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValSaldoBloqueadoAcima24h_exa, "ValSaldoBloqueadoAcima24h_exa"), Value)
			End Set
		End Property

		Public Overridable Property NomeArquivo_exa As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.NomeArquivo_exa, "NomeArquivo_exa"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.NomeArquivo_exa, "NomeArquivo_exa"), Value)
			End Set
		End Property

		Public Overridable Property LocalArquivo_exa As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.LocalArquivo_exa, "LocalArquivo_exa"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.LocalArquivo_exa, "LocalArquivo_exa"), Value)
			End Set
		End Property


	#End Region 
	
	#Region "String Properties" 

		''' <summary>
		''' Text view of DataAud_exa: an empty string stands for a null column, and any other text
		''' is converted by the base class and stored through the typed DataAud_exa property, so an
		''' override of that property also sees writes made here.
		''' </summary>
		Public Overridable Property s_DataAud_exa As String
			Get
				' IsColumnNull is checked first, so GetDateTimeAsString is never asked to format a
				' null; for example, a row whose DataAud_exa is null reads back as an empty
				' string.
				Return If(MyBase.IsColumnNull("DataAud_exa"), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAud_exa, "DataAud_exa")))
			End Get
			Set(ByVal Value As String)
				' VB string equality treats Nothing as equal to String.Empty, so assigning either
				' Nothing or "" marks the column null instead of trying to convert the text.
				If String.Empty = value Then
					MyBase.SetColumnNull("DataAud_exa")
				Else
					' SetDateTimeAsString turns the text into a DateTime; what happens to text it
					' cannot convert depends on that base method.
					Me.DataAud_exa = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same empty-means-null rule as s_DataAud_exa, applied to the Integer column Num_exa.
		''' </summary>
		Public Overridable Property s_Num_exa As String
			Get
				' A null Num_exa reads as an empty string rather than zero, so callers can tell a
				' missing number from a stored 0.
				Return If(MyBase.IsColumnNull("Num_exa"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_exa, "Num_exa")))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("Num_exa")
				Else
					' Non-empty text such as 42 is converted by SetIntegerAsString and then
					' written through Num_exa, whose setter calls SetInteger.
					Me.Num_exa = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property



	#End Region  	

End Class
