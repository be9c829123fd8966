' Maps one row of the VwContab_RescisaoLiquido view onto typed and text properties, builds the ADO
' commands that insert, update and delete that row, and offers per-column filter and aggregate
' builders. Values are read and written column by column through GetField and the Get and Set
' helpers of SqlClientEntity. GetInsertCommand, GetUpdateCommand and GetDeleteCommand send them
' out, and the first two share one parameter order from CreateParameters. AddNew, Insert and Alter
' validate an info object before they use it, while GetInfoData and Delete carry row data back
' into one. Where and Aggregate hold lazily created clauses that register conditions on the
' entity's Query until they are reset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' This entity sits over the VwContab_RescisaoLiquido view. It offers typed and text column
''' properties, the insert, update and delete commands, and the where and aggregate builders. It is
''' MustInherit, so a concrete subclass is required.
''' </summary>
Public MustInherit Class _VwContab_RescisaoLiquido
Inherits SqlClientEntity

	''' <summary>
	''' Each column has a Field slot in MyFields, which every typed property passes to GetField
	''' together with the column name.
	''' </summary>
	Private fields As New MyFields
	''' <summary>
	''' Stays Nothing until Where is first read. The same clause object then serves every later
	''' read, so its cached conditions last as long as this entity, or until WhereClauseReset clears
	''' them.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Stays Nothing until Aggregate is first read. After that, the same AggregateClause and its
	''' cached aggregate parameters are reused for the entity's lifetime, or until
	''' AggregateClauseReset clears them.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' The base constructor runs before this body. A subclass constructor runs after it, so a
	''' subclass can still replace QuerySource, and every later command and condition would then use
	''' the replacement.
	''' </summary>
	Public Sub New() 
		' QuerySource names the view for LoadAll, the insert and delete text, and every where
		' condition.
		Me.QuerySource = "VwContab_RescisaoLiquido"
	End Sub

	''' <summary>
	''' Only forwards to the base. The AddNew overload that takes an info object calls MyBase.AddNew
	''' directly, so code added to this override does not run on that path, even in a subclass.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Returns the Boolean that LoadFromSql reports. The SELECT is built by plain concatenation
	''' with QuerySource, so the text names the view exactly as the constructor or a subclass set
	''' it.
	''' </summary>
	Public Function LoadAll() As Boolean
		' Declared only to pass a typed Nothing to LoadFromSql. The SELECT text has no
		' placeholders, so there is nothing to bind.
		Dim parameters As ListDictionary = Nothing
		' Reads every row and column of the view with no filter and no parameters.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' A Static local in an instance method gives one column-names object per entity instance. It
	''' is created on the first call and returned on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As VwContab_RescisaoLiquidoColumnNames
		Static axd As VwContab_RescisaoLiquidoColumnNames
		If axd Is Nothing Then
			axd = New VwContab_RescisaoLiquidoColumnNames()
		End If
		Return axd
	End Function

#Region "Propriedades do VwContab_RescisaoLiquido"

	''' <summary>
	''' The typed properties read and write the current row. The s_ properties below wrap them for
	''' text input and output.
	''' </summary>
	Public Overridable Property Liquido As Integer
		Get
			' GetField receives both this column's slot in MyFields and its name. The name must
			' match the view's column exactly, the same text as ColumnNames.Liquido and as the
			' @Liquido parameter without its @.
			Return MyBase.GetInteger(MyBase.GetField(fields.Liquido, "Liquido"))
		End Get
		Set(ByVal value As Integer)
			' The Integer written here is the value that the @Liquido parameter later carries as
			' SqlDbType.Int in the insert and update commands, so the property type and the
			' parameter type agree.
			MyBase.SetInteger(MyBase.GetField(fields.Liquido, "Liquido"), value)
		End Set
	End Property

	''' <summary>
	''' Int16 pairs with the SmallInt parameter built by Parameters.EmpresaLot. The property cannot
	''' hold a value outside -32768 to 32767, so a larger number fails at conversion before it ever
	''' reaches the row.
	''' </summary>
	Public Overridable Property EmpresaLot As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaLot, "EmpresaLot"))
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaLot, "EmpresaLot"), value)
		End Set
	End Property

	''' <summary>
	''' A nullable Int16 column. AddNew(info) copies it only when the info object's column is not
	''' null, and GetInfoData copies it only when this row's column is not null.
	''' </summary>
	Public Overridable Property EmpresaContab As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaContab, "EmpresaContab"))
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaContab, "EmpresaContab"), value)
		End Set
	End Property

	''' <summary>
	''' One of four Empresa columns, all Int16 and SmallInt. CreateParameters lists them together,
	''' so in the INSERT column list they appear in the order EmpresaLot, EmpresaContab,
	''' EmpresaPagamento, EmpresaProc.
	''' </summary>
	Public Overridable Property EmpresaPagamento As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaPagamento, "EmpresaPagamento"))
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaPagamento, "EmpresaPagamento"), value)
		End Set
	End Property

	''' <summary>
	''' EmpresaProc is Overridable like every typed property here. The s_EmpresaProc setter and
	''' AddNew(info) both assign through Me.EmpresaProc, so a subclass override also sees those
	''' writes.
	''' </summary>
	Public Overridable Property EmpresaProc As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc, "EmpresaProc"))
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaProc, "EmpresaProc"), value)
		End Set
	End Property

	''' <summary>
	''' A string column sent as VarChar with size 5. All four Obra columns share that size in
	''' Parameters, so a longer value has more characters than the parameter declares.
	''' </summary>
	Public Overridable Property ObraLot As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraLot, "ObraLot"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraLot, "ObraLot"), value)
		End Set
	End Property

	''' <summary>
	''' Same pattern as ObraLot. A null column here reads back as "" through s_ObraContab, but
	''' GetInfoData leaves the info object's ObraContab at its default value.
	''' </summary>
	Public Overridable Property ObraContab As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraContab, "ObraContab"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraContab, "ObraContab"), value)
		End Set
	End Property

	''' <summary>
	''' In AddNew(info), ObraPagamento is set null in the row when the info object reports it null.
	''' Otherwise the typed value is copied through this setter.
	''' </summary>
	Public Overridable Property ObraPagamento As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraPagamento, "ObraPagamento"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraPagamento, "ObraPagamento"), value)
		End Set
	End Property

	''' <summary>
	''' ObraProc is the last of the Obra columns and the ninth parameter in CreateParameters. That
	''' makes it the ninth ? in the insert text.
	''' </summary>
	Public Overridable Property ObraProc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProc, "ObraProc"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraProc, "ObraProc"), value)
		End Set
	End Property

	''' <summary>
	''' DataFolha is one of the three fields ValidaDadosNotNull requires. It is the only required
	''' one that is a value type, so its check compares it against a date literal instead of
	''' Nothing.
	''' </summary>
	Public Overridable Property DataFolha As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha, "DataFolha"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataFolha, "DataFolha"), value)
		End Set
	End Property

	''' <summary>
	''' Required by ValidaDadosNotNull: an info object whose TipoFolha is Nothing is rejected before
	''' AddNew, Insert or Alter touches the rows. The value is sent as VarChar with size 8.
	''' </summary>
	Public Overridable Property TipoFolha As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoFolha, "TipoFolha"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.TipoFolha, "TipoFolha"), value)
		End Set
	End Property

	''' <summary>
	''' A Double column. The bracketed [Double] names the same System.Double type, and its parameter
	''' is built from DataTypeEnum.adDouble instead of a SqlDbType.
	''' </summary>
	Public Overridable Property Valor As [Double]
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor, "Valor"))
		End Get
		Set(ByVal value As [Double])
			MyBase.SetDouble(MyBase.GetField(fields.Valor, "Valor"), value)
		End Set
	End Property

	''' <summary>
	''' Valor_Pag is one of the columns that AddNew(info) and GetInfoData copy without an
	''' IsColumnNull test, so whatever the source's typed getter returns is what gets written.
	''' </summary>
	Public Overridable Property Valor_Pag As [Double]
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Pag, "Valor_Pag"))
		End Get
		Set(ByVal value As [Double])
			MyBase.SetDouble(MyBase.GetField(fields.Valor_Pag, "Valor_Pag"), value)
		End Set
	End Property

	''' <summary>
	''' A string column sent as VarChar with size 30, the same size as Tipo_PD. CAP is not a Char
	''' parameter, however.
	''' </summary>
	Public Overridable Property CAP As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CAP, "CAP"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CAP, "CAP"), value)
		End Set
	End Property

	''' <summary>
	''' Tipo_PD is the only text column whose parameter is built as SqlDbType.Char. The typed
	''' property itself is an ordinary String, with no padding or trimming applied here.
	''' </summary>
	Public Overridable Property Tipo_PD As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_PD, "Tipo_PD"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_PD, "Tipo_PD"), value)
		End Set
	End Property

	''' <summary>
	''' A Boolean column sent as SqlDbType.Bit. A null column is distinguished from False only
	''' through IsColumnNull, which s_Retencao_PD and GetInfoData both test first.
	''' </summary>
	Public Overridable Property Retencao_PD As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PD, "Retencao_PD"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PD, "Retencao_PD"), value)
		End Set
	End Property

	''' <summary>
	''' CodProvDesc is the fifth Int16 column, beside the four Empresa columns. It uses GetShort and
	''' SetShort and a SmallInt parameter.
	''' </summary>
	Public Overridable Property CodProvDesc As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc, "CodProvDesc"))
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.CodProvDesc, "CodProvDesc"), value)
		End Set
	End Property

	''' <summary>
	''' NumProc is an Integer column that AddNew(info) copies only when the info object reports it
	''' not null.
	''' </summary>
	Public Overridable Property NumProc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc, "NumProc"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc, "NumProc"), value)
		End Set
	End Property

	''' <summary>
	''' Cod_pes is copied by AddNew(info) and GetInfoData with no null test, unlike Nome_pes next to
	''' it, which is checked in both.
	''' </summary>
	Public Overridable Property Cod_pes As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pes, "Cod_pes"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Cod_pes, "Cod_pes"), value)
		End Set
	End Property

	''' <summary>
	''' Nome_pes is the widest text column, sent as VarChar with size 150.
	''' </summary>
	Public Overridable Property Nome_pes As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Nome_pes, "Nome_pes"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Nome_pes, "Nome_pes"), value)
		End Set
	End Property

	''' <summary>
	''' Reintegrado is held as Integer and sent as SqlDbType.Int. It is a nullable column in
	''' AddNew(info) and GetInfoData.
	''' </summary>
	Public Overridable Property Reintegrado As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Reintegrado, "Reintegrado"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Reintegrado, "Reintegrado"), value)
		End Set
	End Property

	''' <summary>
	''' Tipo is the third field ValidaDadosNotNull requires, and only Nothing fails that check. The
	''' value is sent as VarChar with size 23.
	''' </summary>
	Public Overridable Property Tipo As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo, "Tipo"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo, "Tipo"), value)
		End Set
	End Property

	''' <summary>
	''' Ord is an Integer column copied without a null test in AddNew(info) and GetInfoData.
	''' </summary>
	Public Overridable Property Ord As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Ord, "Ord"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Ord, "Ord"), value)
		End Set
	End Property

	''' <summary>
	''' DescCap is sent as VarChar with size 50. A null DescCap in the info object is carried into
	''' the row as null by AddNew(info).
	''' </summary>
	Public Overridable Property DescCap As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescCap, "DescCap"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.DescCap, "DescCap"), value)
		End Set
	End Property

	''' <summary>
	''' DataPgto is one of five DateTime columns. Unlike DataFolha, it is optional: it is checked
	''' with IsColumnNull in AddNew(info) and GetInfoData and is not validated.
	''' </summary>
	Public Overridable Property DataPgto As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto, "DataPgto"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPgto, "DataPgto"), value)
		End Set
	End Property

	''' <summary>
	''' NumCapRH is an Integer column copied without a null test in AddNew(info) and GetInfoData.
	''' </summary>
	Public Overridable Property NumCapRH As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH, "NumCapRH"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH, "NumCapRH"), value)
		End Set
	End Property

	''' <summary>
	''' Byte pairs with the TinyInt parameter, so the property holds only 0 to 255. NumResFer is
	''' copied without a null test in AddNew(info) and GetInfoData.
	''' </summary>
	Public Overridable Property NumResFer As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NumResFer, "NumResFer"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.NumResFer, "NumResFer"), value)
		End Set
	End Property

	''' <summary>
	''' An optional DateTime column. AddNew(info) writes null into the row when the info object
	''' reports DataAnoAqFerias null.
	''' </summary>
	Public Overridable Property DataAnoAqFerias As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAqFerias, "DataAnoAqFerias"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAqFerias, "DataAnoAqFerias"), value)
		End Set
	End Property

	''' <summary>
	''' DataRetorno is an optional DateTime column, handled like DataAnoAqFerias in AddNew(info) and
	''' GetInfoData.
	''' </summary>
	Public Overridable Property DataRetorno As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRetorno, "DataRetorno"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataRetorno, "DataRetorno"), value)
		End Set
	End Property

	''' <summary>
	''' NumReintegracao is an optional Integer column. Its null state is carried between row and
	''' info object by the IsColumnNull tests in AddNew(info) and GetInfoData.
	''' </summary>
	Public Overridable Property NumReintegracao As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumReintegracao, "NumReintegracao"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumReintegracao, "NumReintegracao"), value)
		End Set
	End Property

	''' <summary>
	''' DataRescisao is an optional DateTime column, sent as SqlDbType.DateTime.
	''' </summary>
	Public Overridable Property DataRescisao As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRescisao, "DataRescisao"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataRescisao, "DataRescisao"), value)
		End Set
	End Property

	''' <summary>
	''' A Boolean column copied with no null test in AddNew(info) and GetInfoData. It is the only
	''' one of the three Boolean columns handled that way.
	''' </summary>
	Public Overridable Property ContabilizaPagadora_CapEmp As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"), value)
		End Set
	End Property

	''' <summary>
	''' Tipo_RatRes is the second Byte column, beside NumResFer. Unlike NumResFer, it is checked
	''' with IsColumnNull when copied.
	''' </summary>
	Public Overridable Property Tipo_RatRes As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_RatRes, "Tipo_RatRes"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_RatRes, "Tipo_RatRes"), value)
		End Set
	End Property

	''' <summary>
	''' Complementar_Res is the last column in every list in this class: properties, parameters,
	''' column names, field slots, where and aggregate builders.
	''' </summary>
	Public Overridable Property Complementar_Res As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Complementar_Res, "Complementar_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Complementar_Res, "Complementar_Res"), value)
		End Set
	End Property

#End Region

#Region "Propriedades string do VwContab_RescisaoLiquido"

	Public Overridable Property s_Liquido As String
		Get
			' Null is checked before any conversion, so a null column reads as an empty string and
			' never as a converted default value.
			If MyBase.IsColumnNull("Liquido") Then
				Return String.Empty
			Else
				' The field slot and name passed here are the same pair the typed Liquido getter
				' uses. If they differed, the text would come from a different column than the one
				' tested for null.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Liquido, "Liquido"))
			End If
		End Get
		Set(ByVal value As String)
			' In VB string comparison Nothing equals String.Empty, so writing Nothing also sets
			' the column null. An empty string cannot be stored through these properties: writing
			' "" to s_ObraLot stores null, and reading it back returns "".
			If String.Empty = value Then
				MyBase.SetColumnNull("Liquido")
			Else
				' Non-empty text is parsed by SetIntegerAsString and then goes through the typed
				' property, so it lands in the same column as a direct write.
				Me.Liquido = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaLot As String
		Get
			' The null test uses the literal "EmpresaLot", separate from the field slot. Renaming
			' the column means changing this literal, the GetField name and the SetColumnNull name
			' together.
			If MyBase.IsColumnNull("EmpresaLot") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaLot, "EmpresaLot"))
			End If
		End Get
		Set(ByVal value As String)
			' Only the exact empty string or Nothing clears the column. A value such as " " with a
			' space is not equal to String.Empty, so it goes on to SetShortAsString for parsing.
			If String.Empty = value Then
				MyBase.SetColumnNull("EmpresaLot")
			Else
				' The parsed Int16 is written through the Overridable EmpresaLot property, not
				' straight to the field, so a subclass override of EmpresaLot also sees text
				' writes.
				Me.EmpresaLot = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaContab As String
		Get
			If MyBase.IsColumnNull("EmpresaContab") Then
				Return String.Empty
			Else
				' The text helpers are chosen by column type: the Short pair here, the Integer
				' pair for Liquido and the Byte pair for NumResFer. Each must match its typed
				' property.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaContab, "EmpresaContab"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("EmpresaContab")
			Else
				Me.EmpresaContab = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaPagamento As String
		Get
			' The name given to IsColumnNull is the same one the SetColumnNull call below uses, so
			' a value cleared through this setter reads back as "".
			If MyBase.IsColumnNull("EmpresaPagamento") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaPagamento, "EmpresaPagamento"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("EmpresaPagamento")
			Else
				Me.EmpresaPagamento = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaProc As String
		Get
			If MyBase.IsColumnNull("EmpresaProc") Then
				Return String.Empty
			Else
				' Formatting of the Int16 is left to GetShortAsString, and no padding or culture
				' handling is added here.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc, "EmpresaProc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("EmpresaProc")
			Else
				Me.EmpresaProc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraLot As String
		Get
			If MyBase.IsColumnNull("ObraLot") Then
				Return String.Empty
			Else
				' For text columns, GetStringAsString formats a value that is already a string.
				' The null test still comes first, so a null ObraLot never reaches it.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraLot, "ObraLot"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ObraLot")
			Else
				' Even for a string column, the value goes through SetStringAsString and then the
				' ObraLot setter, the same two-step route the numeric columns take.
				Me.ObraLot = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraContab As String
		Get
			If MyBase.IsColumnNull("ObraContab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraContab, "ObraContab"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ObraContab")
			Else
				' Any non-empty text, including whitespace, is kept as ObraContab. Only "" and
				' Nothing are turned into null.
				Me.ObraContab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraPagamento As String
		Get
			If MyBase.IsColumnNull("ObraPagamento") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraPagamento, "ObraPagamento"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ObraPagamento")
			Else
				' SetStringAsString's result goes through the ObraPagamento property, so the write
				' lands in the same field slot as a typed assignment.
				Me.ObraPagamento = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraProc As String
		Get
			If MyBase.IsColumnNull("ObraProc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc, "ObraProc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ObraProc")
			Else
				' The empty-string case is handled before SetStringAsString is ever called, so
				' that helper never sees "" from this property.
				Me.ObraProc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFolha As String
		Get
			If MyBase.IsColumnNull("DataFolha") Then
				Return String.Empty
			Else
				' The date text is whatever GetDateTimeAsString produces. A read followed by a
				' write keeps the value only if SetDateTimeAsString accepts that same form.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha, "DataFolha"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				' Setting s_DataFolha to "" makes DataFolha null in the row. The required-field
				' check in ValidaDadosNotNull applies only to info objects passed to AddNew,
				' Insert and Alter, not to this setter.
				MyBase.SetColumnNull("DataFolha")
			Else
				Me.DataFolha = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoFolha As String
		Get
			If MyBase.IsColumnNull("TipoFolha") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoFolha, "TipoFolha"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoFolha")
			Else
				' TipoFolha cleared here becomes null in the row. GetInfoData then reads it
				' through the typed getter without an IsColumnNull test.
				Me.TipoFolha = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor As String
		Get
			If MyBase.IsColumnNull("Valor") Then
				Return String.Empty
			Else
				' GetDoubleAsString formats the Double. A null Valor never reaches it and reads as
				' "" instead of a number.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor, "Valor"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Valor")
			Else
				' Parsing the text into a Double is left to SetDoubleAsString, and no rounding is
				' applied here before the value reaches Valor.
				Me.Valor = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_Pag As String
		Get
			If MyBase.IsColumnNull("Valor_Pag") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_Pag, "Valor_Pag"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Valor_Pag")
			Else
				' Valor_Pag follows the same text route as Valor, with "" standing for null
				' instead of zero.
				Me.Valor_Pag = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CAP As String
		Get
			If MyBase.IsColumnNull("CAP") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP, "CAP"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CAP")
			Else
				' A non-empty CAP text is stored as it is, through SetStringAsString and the CAP
				' property.
				Me.CAP = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_PD As String
		Get
			If MyBase.IsColumnNull("Tipo_PD") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_PD, "Tipo_PD"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Tipo_PD")
			Else
				' The s_Tipo_PD setter adds no padding or trimming of its own, whatever the Char
				' parameter later does with the text.
				Me.Tipo_PD = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Retencao_PD As String
		Get
			If MyBase.IsColumnNull("Retencao_PD") Then
				Return String.Empty
			Else
				' Booleans take the same route, GetBooleanAsString out and SetBooleanAsString in,
				' with "" standing for null rather than False.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Retencao_PD, "Retencao_PD"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Retencao_PD")
			Else
				Me.Retencao_PD = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodProvDesc As String
		Get
			If MyBase.IsColumnNull("CodProvDesc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc, "CodProvDesc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodProvDesc")
			Else
				' CodProvDesc and the four Empresa columns are the five Int16 columns, and all
				' five use the Short helpers.
				Me.CodProvDesc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc As String
		Get
			If MyBase.IsColumnNull("NumProc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc, "NumProc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumProc")
			Else
				' NumProc text goes through SetIntegerAsString, like Liquido. A value too large
				' for Integer cannot be stored in the NumProc property.
				Me.NumProc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cod_pes As String
		Get
			If MyBase.IsColumnNull("Cod_pes") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pes, "Cod_pes"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Cod_pes")
			Else
				' Clearing s_Cod_pes sets the row's column null. GetInfoData still reads Cod_pes
				' through the typed getter without a null test, so the info object gets that
				' getter's result.
				Me.Cod_pes = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Nome_pes As String
		Get
			If MyBase.IsColumnNull("Nome_pes") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_pes, "Nome_pes"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Nome_pes")
			Else
				' Nome_pes may hold up to 150 characters as far as its parameter is declared. The
				' text setter itself does not check the length.
				Me.Nome_pes = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Reintegrado As String
		Get
			If MyBase.IsColumnNull("Reintegrado") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Reintegrado, "Reintegrado"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Reintegrado")
			Else
				' Reintegrado is an Integer column, so this setter uses the Integer helper pair
				' like Liquido and NumProc.
				Me.Reintegrado = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo As String
		Get
			If MyBase.IsColumnNull("Tipo") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo, "Tipo"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Tipo")
			Else
				' Writing "" here clears Tipo in the row. For an info object, though, only Nothing
				' fails the Tipo check in ValidaDadosNotNull.
				Me.Tipo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ord As String
		Get
			If MyBase.IsColumnNull("Ord") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Ord, "Ord"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Ord")
			Else
				' Ord text goes through SetIntegerAsString and then the Ord property.
				Me.Ord = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescCap As String
		Get
			If MyBase.IsColumnNull("DescCap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescCap, "DescCap"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DescCap")
			Else
				' DescCap behaves like the other optional text columns: "" clears it, and any
				' other text is stored.
				Me.DescCap = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataPgto As String
		Get
			If MyBase.IsColumnNull("DataPgto") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto, "DataPgto"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataPgto")
			Else
				' DataPgto text is parsed by SetDateTimeAsString, the same helper used for the
				' other four date columns.
				Me.DataPgto = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRH As String
		Get
			If MyBase.IsColumnNull("NumCapRH") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH, "NumCapRH"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumCapRH")
			Else
				' NumCapRH text is parsed with the Integer helper and written through NumCapRH.
				Me.NumCapRH = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumResFer As String
		Get
			If MyBase.IsColumnNull("NumResFer") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.NumResFer, "NumResFer"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumResFer")
			Else
				' The Byte helpers serve NumResFer and Tipo_RatRes, the two TinyInt columns.
				Me.NumResFer = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAnoAqFerias As String
		Get
			If MyBase.IsColumnNull("DataAnoAqFerias") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAqFerias, "DataAnoAqFerias"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataAnoAqFerias")
			Else
				' DataAnoAqFerias is an optional date column. Clearing it here matches the null
				' the AddNew(info) overload writes when the info object's column is null.
				Me.DataAnoAqFerias = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataRetorno As String
		Get
			If MyBase.IsColumnNull("DataRetorno") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRetorno, "DataRetorno"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataRetorno")
			Else
				' DataRetorno text uses the DateTime helper pair, so its format rules are the same
				' as DataFolha's.
				Me.DataRetorno = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumReintegracao As String
		Get
			If MyBase.IsColumnNull("NumReintegracao") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReintegracao, "NumReintegracao"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumReintegracao")
			Else
				' NumReintegracao text goes through the Integer helpers and then the
				' NumReintegracao property.
				Me.NumReintegracao = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataRescisao As String
		Get
			If MyBase.IsColumnNull("DataRescisao") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRescisao, "DataRescisao"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataRescisao")
			Else
				' DataRescisao text is parsed by SetDateTimeAsString before it reaches the
				' DataRescisao property.
				Me.DataRescisao = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ContabilizaPagadora_CapEmp As String
		Get
			If MyBase.IsColumnNull("ContabilizaPagadora_CapEmp") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ContabilizaPagadora_CapEmp")
			Else
				' The text is parsed by SetBooleanAsString. Only "" or Nothing sets
				' ContabilizaPagadora_CapEmp null.
				Me.ContabilizaPagadora_CapEmp = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_RatRes As String
		Get
			If MyBase.IsColumnNull("Tipo_RatRes") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_RatRes, "Tipo_RatRes"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Tipo_RatRes")
			Else
				' Tipo_RatRes text must parse to a Byte, because the typed property holds only 0
				' to 255.
				Me.Tipo_RatRes = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Complementar_Res As String
		Get
			If MyBase.IsColumnNull("Complementar_Res") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Complementar_Res, "Complementar_Res"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Complementar_Res")
			Else
				' Complementar_Res text is parsed by SetBooleanAsString, as for the other two
				' Boolean columns.
				Me.Complementar_Res = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

#End Region

	''' <summary>
	''' Created on first read and kept for the entity's lifetime, so conditions set through it
	''' accumulate until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' The clause receives Me, so the conditions it registers go on this entity's Query
				' and use this entity's QuerySource at the moment each one is added.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created on first read and kept, so aggregates accumulate until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' Bound to Me like the where clause, so aggregates added through it go on this
				' entity's Query.
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As Command
		' A new CommandClass on each call, so every insert gets its own command and its own fresh
		' set of 34 parameters.
		Dim cmd As Command = New CommandClass()
		Dim columns As New StringBuilder()
		Dim values As New StringBuilder()
		' adCmdText because the text is a plain INSERT with ? markers, not a stored procedure
		' name.
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The parameters must be appended before the loop, because the loop reads cmd.Parameters
		' to build both the column list and the placeholder list.
		CreateParameters(cmd)
		' The placeholders are positional "?" marks. The column list and the placeholder list are
		' built in the same loop, so they always have the same count and order. Reordering
		' CreateParameters reorders both together.
		For Each param As Parameter In cmd.Parameters
			' The square brackets quote each column name as a SQL Server identifier, in the same
			' way the view name is quoted in the INSERT text.
			columns.Append("[")
			' The column name is the parameter name with every "@" removed. A parameter name must
			' therefore be exactly "@" followed by the view's column name.
			columns.Append(param.Name.Replace("@", ""))
			columns.Append("],")
			' One ? per parameter. ADO binds positional markers in order, so the nth ? takes the
			' value of the nth appended parameter.
			values.Append("?,")
		Next
		' The Length - 1 in both ToString calls drops the comma that each loop pass leaves at the
		' end. With two parameters the builders hold "[Liquido],[EmpresaLot]," and "?,?,", which
		' become "[Liquido],[EmpresaLot]" and "?,?". CreateParameters always appends 34
		' parameters, so neither builder is empty here. An empty one would give a length of -1,
		' and ToString would throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		' Each update gets its own command, so no parameter values carry over from an earlier
		' insert or update.
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The update uses the same 34 parameters in the same order as the insert. A column added
		' to CreateParameters appears in both commands at once.
		CreateParameters(cmd)
		' The update text is built from the same full parameter list as the insert, so every
		' column of the view takes part in the update.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		' The delete command gets no column parameters from CreateParameters. Its text depends
		' only on CriaDeclaracaoParametros and the primary key condition.
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' CriaDeclaracaoParametros receives the command and its returned text becomes the start of
		' CommandText, so whatever it produces runs ahead of the DELETE in the same command text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The DELETE is appended after the text from CriaDeclaracaoParametros, and its WHERE comes
		' from the primary key. No column parameters are appended to this command.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' This order sets the insert column list, the "?" placeholders and the parameter collection
	''' that GetSQLUpdate turns into the update text. Every column of the view is appended, nullable
	''' ones included. Each Parameters property creates a new Parameter on every read, so commands
	''' never share parameter objects.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		' Liquido comes first, so it is the first column in the INSERT list and the first ? bound.
		' A new column needs a line here, a Parameters property, both column-name classes, a
		' MyFields slot, the properties, and the copies in AddNew(info) and GetInfoData.
		cmd.Parameters.Append(Parameters.Liquido)
		cmd.Parameters.Append(Parameters.EmpresaLot)
		cmd.Parameters.Append(Parameters.EmpresaContab)
		cmd.Parameters.Append(Parameters.EmpresaPagamento)
		cmd.Parameters.Append(Parameters.EmpresaProc)
		cmd.Parameters.Append(Parameters.ObraLot)
		cmd.Parameters.Append(Parameters.ObraContab)
		cmd.Parameters.Append(Parameters.ObraPagamento)
		cmd.Parameters.Append(Parameters.ObraProc)
		cmd.Parameters.Append(Parameters.DataFolha)
		cmd.Parameters.Append(Parameters.TipoFolha)
		' Valor and Valor_Pag are the twelfth and thirteenth parameters, the only two created from
		' DataTypeEnum instead of SqlDbType.
		cmd.Parameters.Append(Parameters.Valor)
		cmd.Parameters.Append(Parameters.Valor_Pag)
		cmd.Parameters.Append(Parameters.CAP)
		cmd.Parameters.Append(Parameters.Tipo_PD)
		cmd.Parameters.Append(Parameters.Retencao_PD)
		cmd.Parameters.Append(Parameters.CodProvDesc)
		cmd.Parameters.Append(Parameters.NumProc)
		cmd.Parameters.Append(Parameters.Cod_pes)
		cmd.Parameters.Append(Parameters.Nome_pes)
		cmd.Parameters.Append(Parameters.Reintegrado)
		cmd.Parameters.Append(Parameters.Tipo)
		cmd.Parameters.Append(Parameters.Ord)
		cmd.Parameters.Append(Parameters.DescCap)
		cmd.Parameters.Append(Parameters.DataPgto)
		cmd.Parameters.Append(Parameters.NumCapRH)
		cmd.Parameters.Append(Parameters.NumResFer)
		cmd.Parameters.Append(Parameters.DataAnoAqFerias)
		cmd.Parameters.Append(Parameters.DataRetorno)
		cmd.Parameters.Append(Parameters.NumReintegracao)
		cmd.Parameters.Append(Parameters.DataRescisao)
		cmd.Parameters.Append(Parameters.ContabilizaPagadora_CapEmp)
		cmd.Parameters.Append(Parameters.Tipo_RatRes)
		' Complementar_Res is the thirty-fourth and last parameter, so it is the final column and
		' the final ? of the insert.
		cmd.Parameters.Append(Parameters.Complementar_Res)
	End Sub

	''' <summary>
	''' This positions the cursor by rewinding and then stepping forward Index times, so the cost
	''' grows with Index. With 5 rows, Item(2) makes two MoveNext calls and leaves the third row
	''' current.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)
		Dim i As Int32
		' An Index at or above RowCount steps RowCount - 1 times, which ends on the last row. With
		' 5 rows, Item(9) makes four MoveNext calls.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' The upper bound RowCount - 2 gives RowCount - 1 steps. With RowCount 1 the loop runs
			' zero times and the only row stays current. With RowCount 0, any Index of zero or
			' more reaches this branch and the loop also runs zero times.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next i
			Exit Sub
		End If

		' Zero or a negative Index lands on the first row and never steps backwards.
		If Index <= 0 Then
			' A negative Index is treated like zero: rewind only.
			MyBase.Rewind()
			Exit Sub
		End If

		' Rewinding first makes the steps count from the first row, not from wherever the cursor
		' was before the call.
		MyBase.Rewind()

		' Index - 1 as the upper bound gives exactly Index steps. Item(1) makes one MoveNext and
		' leaves the second row current.
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next i
	End Sub

	Private Sub ValidaDados(ByVal objVwContab_RescisaoLiquidoInfo As VwContab_RescisaoLiquidoInfo)
		Try
			' Not-null validation is the only check run. Its exception reaches AddNew, Insert or
			' Alter, each of which rethrows it to its own caller.
			ValidaDadosNotNull(objVwContab_RescisaoLiquidoInfo)
		Catch ex As Exception
			' A bare Throw rethrows the same exception with its stack trace intact. The Try adds
			' no handling of its own.
			Throw
		End Try
	End Sub

	''<summary>
	''Validação de atributos not null
	''</summary>
	Private Sub ValidaDadosNotNull(ByVal objVwContab_RescisaoLiquidoInfo As VwContab_RescisaoLiquidoInfo)

		' Missing required columns are collected into one comma-separated list, so a single
		' exception names all of them. With TipoFolha and Tipo both Nothing, the list is
		' "TipoFolha,Tipo,", trailing comma included.
		Dim strColumnsNull As String
		' Starts empty, and each failed check appends the column name and a comma. The empty
		' string is the test for "all present" further down.
		strColumnsNull = ""

		' As in ValidaDados, the Catch only rethrows, so the exception built below reaches the
		' caller unchanged.
		Try

			' A DateTime can never be Nothing, so DataFolha is compared with a time literal
			' written as a string. That comparison relies on VB converting between the string and
			' the date, which Option Strict Off allows.
			If objVwContab_RescisaoLiquidoInfo.DataFolha = "#12:00:00 AM#" Then strColumnsNull += "DataFolha,"
			' TipoFolha and Tipo are checked only against Nothing. An empty string passes this
			' check.
			If objVwContab_RescisaoLiquidoInfo.TipoFolha Is Nothing Then strColumnsNull += "TipoFolha,"
			' Tipo is checked after TipoFolha, so when both are missing the list names TipoFolha
			' first, in the order the checks run.
			If objVwContab_RescisaoLiquidoInfo.Tipo Is Nothing Then strColumnsNull += "Tipo,"

			' With an empty list nothing is thrown, and a valid object returns silently.
			If Not strColumnsNull = "" Then 
				' The first argument is an empty string and the second carries the list, for
				' example "DataFolha,Tipo," when only TipoFolha is present.
				Throw New ExceptionValoresInvalidos("", strColumnsNull)
			End If

		Catch ex As Exception
			' Rethrows both the exception built above and any error from reading the info object's
			' properties. A Nothing info object fails at the first property read and ends up here.
			Throw
		End Try

	End Sub

	''<summary>
	''Adiciona um novo VwContab_RescisaoLiquido
	''<param name="objVwContab_RescisaoLiquidoInfo">Objeto _VwContab_RescisaoLiquidoInfo contendo as propriedades preenchidas para serem adicionadas.</param>
	''</summary>
	Public Overloads Sub AddNew(ByVal objVwContab_RescisaoLiquidoInfo As VwContab_RescisaoLiquidoInfo)
		' The steps run in order: validate, find or add a row, then copy every column. An
		' exception at any step goes to the rethrow at the end.
		Try
			' Validation runs before any row is searched or added, so a failure leaves the loaded
			' rows unchanged.
			ValidaDados(objVwContab_RescisaoLiquidoInfo)

			' With rows loaded, a row with a matching primary key is searched for first. If one is
			' found, it stays current and is overwritten below instead of a second row being
			' added. With no rows loaded, a new row is always added.
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey receives the info object itself, not the current row, so the
				' search is driven by what the caller passed in.
				MyBase.FindByPrimaryKey(objVwContab_RescisaoLiquidoInfo)
				' The not-found case is read from DefaultView.EOF. A search that lands on a row
				' leaves EOF false and skips the AddNew.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Liquido, DataFolha, TipoFolha, Valor, Valor_Pag, Cod_pes, Tipo, Ord, NumCapRH,
			' NumResFer and ContabilizaPagadora_CapEmp are copied without a null check. Every
			' other column is set to null here when it is null in the source object.
			Me.Liquido = objVwContab_RescisaoLiquidoInfo.Liquido
			' Null tests ask the info object using the name its own ColumnNames() returns, and the
			' same name is given to SetColumnNull here. The info object's column names must
			' therefore match this entity's.
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().EmpresaLot) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().EmpresaLot)
			Else
				' Every copy writes through the typed property, so the value lands in the same
				' field slot as a direct assignment by the caller.
				Me.EmpresaLot = objVwContab_RescisaoLiquidoInfo.EmpresaLot
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().EmpresaContab) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().EmpresaContab)
			Else
				Me.EmpresaContab = objVwContab_RescisaoLiquidoInfo.EmpresaContab
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().EmpresaPagamento) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().EmpresaPagamento)
			Else
				Me.EmpresaPagamento = objVwContab_RescisaoLiquidoInfo.EmpresaPagamento
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().EmpresaProc) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().EmpresaProc)
			Else
				Me.EmpresaProc = objVwContab_RescisaoLiquidoInfo.EmpresaProc
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().ObraLot) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().ObraLot)
			Else
				Me.ObraLot = objVwContab_RescisaoLiquidoInfo.ObraLot
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().ObraContab) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().ObraContab)
			Else
				Me.ObraContab = objVwContab_RescisaoLiquidoInfo.ObraContab
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().ObraPagamento) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().ObraPagamento)
			Else
				Me.ObraPagamento = objVwContab_RescisaoLiquidoInfo.ObraPagamento
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().ObraProc) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().ObraProc)
			Else
				Me.ObraProc = objVwContab_RescisaoLiquidoInfo.ObraProc
			End If
			' ValidaDados has already thrown for the midnight value, so only dates that passed
			' that check are copied here.
			Me.DataFolha = objVwContab_RescisaoLiquidoInfo.DataFolha
			' Copied without a null test. ValidaDados has already thrown if TipoFolha was Nothing,
			' but an empty string gets through and is written as it is.
			Me.TipoFolha = objVwContab_RescisaoLiquidoInfo.TipoFolha
			' Valor and Valor_Pag have no null test, so a null in the info object is not carried
			' over. Whatever the info's typed getter returns is written instead.
			Me.Valor = objVwContab_RescisaoLiquidoInfo.Valor
			Me.Valor_Pag = objVwContab_RescisaoLiquidoInfo.Valor_Pag
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().CAP) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().CAP)
			Else
				Me.CAP = objVwContab_RescisaoLiquidoInfo.CAP
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Tipo_PD) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Tipo_PD)
			Else
				Me.Tipo_PD = objVwContab_RescisaoLiquidoInfo.Tipo_PD
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Retencao_PD) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Retencao_PD)
			Else
				Me.Retencao_PD = objVwContab_RescisaoLiquidoInfo.Retencao_PD
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().CodProvDesc) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().CodProvDesc)
			Else
				Me.CodProvDesc = objVwContab_RescisaoLiquidoInfo.CodProvDesc
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().NumProc) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().NumProc)
			Else
				Me.NumProc = objVwContab_RescisaoLiquidoInfo.NumProc
			End If
			' Cod_pes is copied without a null test, so its value in the row is always the info
			' object's typed value.
			Me.Cod_pes = objVwContab_RescisaoLiquidoInfo.Cod_pes
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Nome_pes) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Nome_pes)
			Else
				Me.Nome_pes = objVwContab_RescisaoLiquidoInfo.Nome_pes
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Reintegrado) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Reintegrado)
			Else
				Me.Reintegrado = objVwContab_RescisaoLiquidoInfo.Reintegrado
			End If
			' Tipo has passed the Nothing check in ValidaDados, so the value copied here is never
			' Nothing.
			Me.Tipo = objVwContab_RescisaoLiquidoInfo.Tipo
			' Ord is copied unconditionally, like Liquido and Cod_pes.
			Me.Ord = objVwContab_RescisaoLiquidoInfo.Ord
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().DescCap) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().DescCap)
			Else
				Me.DescCap = objVwContab_RescisaoLiquidoInfo.DescCap
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().DataPgto) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().DataPgto)
			Else
				Me.DataPgto = objVwContab_RescisaoLiquidoInfo.DataPgto
			End If
			' NumCapRH and NumResFer on the next line are copied without null tests, in the same
			' way GetInfoData reads them.
			Me.NumCapRH = objVwContab_RescisaoLiquidoInfo.NumCapRH
			Me.NumResFer = objVwContab_RescisaoLiquidoInfo.NumResFer
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().DataAnoAqFerias) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().DataAnoAqFerias)
			Else
				Me.DataAnoAqFerias = objVwContab_RescisaoLiquidoInfo.DataAnoAqFerias
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().DataRetorno) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().DataRetorno)
			Else
				Me.DataRetorno = objVwContab_RescisaoLiquidoInfo.DataRetorno
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().NumReintegracao) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().NumReintegracao)
			Else
				Me.NumReintegracao = objVwContab_RescisaoLiquidoInfo.NumReintegracao
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().DataRescisao) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().DataRescisao)
			Else
				Me.DataRescisao = objVwContab_RescisaoLiquidoInfo.DataRescisao
			End If
			' ContabilizaPagadora_CapEmp is the only Boolean copied without a null test.
			' Retencao_PD and Complementar_Res are both checked.
			Me.ContabilizaPagadora_CapEmp = objVwContab_RescisaoLiquidoInfo.ContabilizaPagadora_CapEmp
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Tipo_RatRes) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Tipo_RatRes)
			Else
				Me.Tipo_RatRes = objVwContab_RescisaoLiquidoInfo.Tipo_RatRes
			End If
			If objVwContab_RescisaoLiquidoInfo.IsColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Complementar_Res) Then
				MyBase.SetColumnNull(objVwContab_RescisaoLiquidoInfo.ColumnNames().Complementar_Res)
			Else
				Me.Complementar_Res = objVwContab_RescisaoLiquidoInfo.Complementar_Res
			End If
		Catch ex As Exception
			' The rethrow undoes nothing. A row that was found or added stays current, and the
			' columns copied before the failure keep their new values.
			Throw
		End Try
	End Sub

	''<summary>
	''Insere um novo VwContab_RescisaoLiquido
	''<param name="objVwContab_RescisaoLiquidoInfo">Objeto _VwContab_RescisaoLiquidoInfo contendo as propriedades preenchidas para serem inseridas.</param>
	''</summary>
	Public Overloads Sub Insert(ByVal objVwContab_RescisaoLiquidoInfo As VwContab_RescisaoLiquidoInfo)
		' As in AddNew, validation failures and base errors both reach the Catch and are rethrown
		' unchanged.
		Try
			' Validation runs first, and when it throws, the base insert is never called.
			ValidaDados(objVwContab_RescisaoLiquidoInfo)
			' The info object goes straight to the base insert. This overload adds only the
			' validation step in front of it.
			MyBase.Insert(objVwContab_RescisaoLiquidoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''<summary>
	''Modifica um VwContab_RescisaoLiquido
	''<param name="objVwContab_RescisaoLiquidoInfo">Objeto _VwContab_RescisaoLiquidoInfo contendo as propriedades preenchidas para serem modificadas.</param>
	''</summary>
	Public Overloads Sub Alter(ByVal objVwContab_RescisaoLiquidoInfo As VwContab_RescisaoLiquidoInfo)
		' The same validation as Insert runs here, so an info object missing DataFolha, TipoFolha
		' or Tipo cannot be altered either.
		Try
			' Validation runs first, and when it throws, the base alter is never called.
			ValidaDados(objVwContab_RescisaoLiquidoInfo)
			' The base alter gets the validated info object as it is, with no copy made here.
			MyBase.Alter(objVwContab_RescisaoLiquidoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''<summary>
	''Apaga um VwContab_RescisaoLiquido
	''</summary>
	Public Overloads Sub Delete()
		Try
			' The parameterless overload passes a snapshot of the current row to the overload
			' below.
			Dim objVwContab_RescisaoLiquidoInfo As VwContab_RescisaoLiquidoInfo = GetInfoData()
			' When the cursor is at BOF or EOF, the object passed on is the default one
			' GetInfoData returns.
			Call Delete(objVwContab_RescisaoLiquidoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''<summary>
	''Apaga um VwContab_RescisaoLiquido
	''<param name="objVwContab_RescisaoLiquidoInfo">Objeto _VwContab_RescisaoLiquidoInfo contendo as propriedades preenchidas para serem apagadas.</param>
	''</summary>
	Public Overloads Sub Delete(ByVal objVwContab_RescisaoLiquidoInfo As VwContab_RescisaoLiquidoInfo)
		Try
			' The base delete runs first, and the loaded row is removed only after it returns. If
			' the base delete throws, the loaded rows stay untouched.
			MyBase.Delete(objVwContab_RescisaoLiquidoInfo)
			' The loaded rows are touched only when some are present; with none loaded, only the
			' base delete runs.
			If MyBase.RowCount <> 0 Then
				' The position and filter are saved before the search and restored after it, so
				' the caller's cursor and filter survive the removal of the loaded row.
				MyBase.ArmazenarPosicaoEFiltro()
				' _info is the same object under another name. The search below receives exactly
				' what the caller passed.
				Dim _info As VwContab_RescisaoLiquidoInfo = objVwContab_RescisaoLiquidoInfo
				MyBase.FindByPrimaryKey(_info)
				If Not Me.DefaultView.EOF Then
					' Only the current row, the one the search landed on, is deleted and then
					' accepted.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Only the current row is accepted, so this deletion is committed while any
					' other pending edits in the loaded rows stay as they were.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' This restore runs only on the normal path through the block. If the search or
				' the view delete throws, the rethrow skips it and the saved position and filter
				' are not put back.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''<summary>
	''Pega o VwContab_RescisaoLiquidoInfo com os dados
	''Obs: usar quando o VwContab_RescisaoLiquido estiver posicionado
	''</summary>
	Public Function GetInfoData() As VwContab_RescisaoLiquidoInfo

		' A fresh object on each call, so changes to the returned info never reach the loaded row.
		Dim objInfo As New VwContab_RescisaoLiquidoInfo
		' BOF or EOF means no row is current. In that case the new info object is returned
		' with its default values.
		If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
			' In this case no column is read, so no typed getter runs against a missing row.
			Return objInfo
		End If

		' As in AddNew, the same eleven columns are copied here without a null check. The rest are
		' copied only when they hold data.
		objInfo.Liquido = Me.Liquido
		' A null column leaves the matching objInfo property at its default value.
		If Not MyBase.IsColumnNull("EmpresaLot") Then
			objInfo.EmpresaLot = Me.EmpresaLot
		End If
		If Not MyBase.IsColumnNull("EmpresaContab") Then
			objInfo.EmpresaContab = Me.EmpresaContab
		End If
		If Not MyBase.IsColumnNull("EmpresaPagamento") Then
			objInfo.EmpresaPagamento = Me.EmpresaPagamento
		End If
		If Not MyBase.IsColumnNull("EmpresaProc") Then
			objInfo.EmpresaProc = Me.EmpresaProc
		End If
		If Not MyBase.IsColumnNull("ObraLot") Then
			objInfo.ObraLot = Me.ObraLot
		End If
		If Not MyBase.IsColumnNull("ObraContab") Then
			objInfo.ObraContab = Me.ObraContab
		End If
		If Not MyBase.IsColumnNull("ObraPagamento") Then
			objInfo.ObraPagamento = Me.ObraPagamento
		End If
		If Not MyBase.IsColumnNull("ObraProc") Then
			objInfo.ObraProc = Me.ObraProc
		End If
		' DataFolha, TipoFolha, Valor and Valor_Pag are read through the typed getters with no
		' IsColumnNull test, so a null in the row becomes whatever those getters return.
		objInfo.DataFolha = Me.DataFolha
		objInfo.TipoFolha = Me.TipoFolha
		objInfo.Valor = Me.Valor
		objInfo.Valor_Pag = Me.Valor_Pag
		If Not MyBase.IsColumnNull("CAP") Then
			objInfo.CAP = Me.CAP
		End If
		If Not MyBase.IsColumnNull("Tipo_PD") Then
			objInfo.Tipo_PD = Me.Tipo_PD
		End If
		If Not MyBase.IsColumnNull("Retencao_PD") Then
			objInfo.Retencao_PD = Me.Retencao_PD
		End If
		If Not MyBase.IsColumnNull("CodProvDesc") Then
			objInfo.CodProvDesc = Me.CodProvDesc
		End If
		If Not MyBase.IsColumnNull("NumProc") Then
			objInfo.NumProc = Me.NumProc
		End If
		' Cod_pes is read without a null test, matching the unconditional copy in AddNew(info).
		objInfo.Cod_pes = Me.Cod_pes
		If Not MyBase.IsColumnNull("Nome_pes") Then
			objInfo.Nome_pes = Me.Nome_pes
		End If
		If Not MyBase.IsColumnNull("Reintegrado") Then
			objInfo.Reintegrado = Me.Reintegrado
		End If
		' Tipo and Ord are read without null tests. A null Tipo in the row then comes through as
		' the getter's result, which ValidaDadosNotNull would reject only if it is Nothing.
		objInfo.Tipo = Me.Tipo
		objInfo.Ord = Me.Ord
		If Not MyBase.IsColumnNull("DescCap") Then
			objInfo.DescCap = Me.DescCap
		End If
		If Not MyBase.IsColumnNull("DataPgto") Then
			objInfo.DataPgto = Me.DataPgto
		End If
		' NumCapRH and NumResFer are read unconditionally, the same pair AddNew(info) copies
		' without a test.
		objInfo.NumCapRH = Me.NumCapRH
		objInfo.NumResFer = Me.NumResFer
		If Not MyBase.IsColumnNull("DataAnoAqFerias") Then
			objInfo.DataAnoAqFerias = Me.DataAnoAqFerias
		End If
		If Not MyBase.IsColumnNull("DataRetorno") Then
			objInfo.DataRetorno = Me.DataRetorno
		End If
		If Not MyBase.IsColumnNull("NumReintegracao") Then
			objInfo.NumReintegracao = Me.NumReintegracao
		End If
		If Not MyBase.IsColumnNull("DataRescisao") Then
			objInfo.DataRescisao = Me.DataRescisao
		End If
		' The one Boolean read without a null test, matching AddNew(info).
		objInfo.ContabilizaPagadora_CapEmp = Me.ContabilizaPagadora_CapEmp
		If Not MyBase.IsColumnNull("Tipo_RatRes") Then
			objInfo.Tipo_RatRes = Me.Tipo_RatRes
		End If
		If Not MyBase.IsColumnNull("Complementar_Res") Then
			objInfo.Complementar_Res = Me.Complementar_Res
		End If

		' Columns that were null in the row keep the info object's defaults, so the object cannot
		' tell those nulls apart from default values it was built with.
		Return objInfo
	End Function

	''' <summary>
	''' Every property builds a new Parameter on each read. The sizes are the text lengths: 5 for
	''' the Obra columns, 8 for TipoFolha, 23 for Tipo, 30 for CAP and Tipo_PD, 50 for DescCap and
	''' 150 for Nome_pes. Numeric, date and bit types pass 0.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Liquido As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Liquido", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaLot As Parameter
			Get
				' SmallInt for an Int16 column. The same kind of parameter is created for the
				' other three Empresa columns and for CodProvDesc.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaLot", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaContab As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaContab", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaPagamento As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPagamento", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaProc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraLot As Parameter
			Get
				' VarChar with size 5, the size all four Obra parameters share.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraLot", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ObraContab As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraContab", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ObraPagamento As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraPagamento", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ObraProc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DataFolha As Parameter
			Get
				' DateTime with size 0, the same as the other four date parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@DataFolha", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoFolha As Parameter
			Get
				' VarChar with size 8 for TipoFolha, one of the required columns.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoFolha", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Valor As Parameter
			Get
				' Valor and Valor_Pag are the only parameters built from an ADO DataTypeEnum
				' instead of SqlDbType. Each takes two extra arguments, 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_Pag As Parameter
			Get
				' The same type and the same 18 and 6 as Valor, so the two money columns are sent
				' the same way.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_Pag", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property CAP As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CAP", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_PD As Parameter
			Get
				' Tipo_PD is a fixed-length Char, unlike the other text columns. SQL Server pads a
				' char(30) value with trailing spaces to 30 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PD", SqlDbType.Char, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Retencao_PD As Parameter
			Get
				' Bit for a Boolean column, as for ContabilizaPagadora_CapEmp and
				' Complementar_Res.
				Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PD", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodProvDesc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cod_pes As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_pes", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Nome_pes As Parameter
			Get
				' VarChar with size 150, the largest size declared in this class.
				Return UAUADODBUtil.CriaADODBAParameter("@Nome_pes", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Reintegrado As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Reintegrado", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo As Parameter
			Get
				' VarChar with size 23 for Tipo, a required column.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo", SqlDbType.VarChar, 23)
			End Get
		End Property

		Public Shared ReadOnly Property Ord As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ord", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DescCap As Parameter
			Get
				' VarChar with size 50 for DescCap.
				Return UAUADODBUtil.CriaADODBAParameter("@DescCap", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property DataPgto As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumResFer As Parameter
			Get
				' TinyInt pairs with the Byte property NumResFer, so values run from 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@NumResFer", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAnoAqFerias As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAqFerias", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataRetorno As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumReintegracao As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumReintegracao", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataRescisao As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRescisao", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContabilizaPagadora_CapEmp As Parameter
			Get
				' Bit for ContabilizaPagadora_CapEmp, the Boolean copied without a null test
				' elsewhere.
				Return UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapEmp", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_RatRes As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_RatRes", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Complementar_Res As Parameter
			Get
				' The last parameter property, matching the last line of CreateParameters.
				Return UAUADODBUtil.CriaADODBAParameter("@Complementar_Res", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class

#Region "Class VwContab_RescisaoLiquidoColumnNames"
	''' <summary>
	''' This is the COM-visible instance form of the column names. ColumnNames below holds the same
	''' strings as constants. A renamed column must change in both, in the property literals and in
	''' the Parameters names.
	''' </summary>
	<ComClass()> _
	Public Class VwContab_RescisaoLiquidoColumnNames

		Public ReadOnly Property Liquido() As String
			Get
				Return "Liquido"
			End Get
		End Property

		Public ReadOnly Property EmpresaLot() As String
			Get
				Return "EmpresaLot"
			End Get
		End Property

		Public ReadOnly Property EmpresaContab() As String
			Get
				Return "EmpresaContab"
			End Get
		End Property

		Public ReadOnly Property EmpresaPagamento() As String
			Get
				Return "EmpresaPagamento"
			End Get
		End Property

		Public ReadOnly Property EmpresaProc() As String
			Get
				Return "EmpresaProc"
			End Get
		End Property

		Public ReadOnly Property ObraLot() As String
			Get
				Return "ObraLot"
			End Get
		End Property

		Public ReadOnly Property ObraContab() As String
			Get
				Return "ObraContab"
			End Get
		End Property

		Public ReadOnly Property ObraPagamento() As String
			Get
				Return "ObraPagamento"
			End Get
		End Property

		Public ReadOnly Property ObraProc() As String
			Get
				Return "ObraProc"
			End Get
		End Property

		Public ReadOnly Property DataFolha() As String
			Get
				Return "DataFolha"
			End Get
		End Property

		Public ReadOnly Property TipoFolha() As String
			Get
				Return "TipoFolha"
			End Get
		End Property

		Public ReadOnly Property Valor() As String
			Get
				Return "Valor"
			End Get
		End Property

		Public ReadOnly Property Valor_Pag() As String
			Get
				Return "Valor_Pag"
			End Get
		End Property

		Public ReadOnly Property CAP() As String
			Get
				Return "CAP"
			End Get
		End Property

		Public ReadOnly Property Tipo_PD() As String
			Get
				Return "Tipo_PD"
			End Get
		End Property

		Public ReadOnly Property Retencao_PD() As String
			Get
				Return "Retencao_PD"
			End Get
		End Property

		Public ReadOnly Property CodProvDesc() As String
			Get
				Return "CodProvDesc"
			End Get
		End Property

		Public ReadOnly Property NumProc() As String
			Get
				Return "NumProc"
			End Get
		End Property

		Public ReadOnly Property Cod_pes() As String
			Get
				Return "Cod_pes"
			End Get
		End Property

		Public ReadOnly Property Nome_pes() As String
			Get
				Return "Nome_pes"
			End Get
		End Property

		Public ReadOnly Property Reintegrado() As String
			Get
				Return "Reintegrado"
			End Get
		End Property

		Public ReadOnly Property Tipo() As String
			Get
				Return "Tipo"
			End Get
		End Property

		Public ReadOnly Property Ord() As String
			Get
				Return "Ord"
			End Get
		End Property

		Public ReadOnly Property DescCap() As String
			Get
				Return "DescCap"
			End Get
		End Property

		Public ReadOnly Property DataPgto() As String
			Get
				Return "DataPgto"
			End Get
		End Property

		Public ReadOnly Property NumCapRH() As String
			Get
				Return "NumCapRH"
			End Get
		End Property

		Public ReadOnly Property NumResFer() As String
			Get
				Return "NumResFer"
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFerias() As String
			Get
				Return "DataAnoAqFerias"
			End Get
		End Property

		Public ReadOnly Property DataRetorno() As String
			Get
				Return "DataRetorno"
			End Get
		End Property

		Public ReadOnly Property NumReintegracao() As String
			Get
				Return "NumReintegracao"
			End Get
		End Property

		Public ReadOnly Property DataRescisao() As String
			Get
				Return "DataRescisao"
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As String
			Get
				Return "ContabilizaPagadora_CapEmp"
			End Get
		End Property

		Public ReadOnly Property Tipo_RatRes() As String
			Get
				Return "Tipo_RatRes"
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As String
			Get
				Return "Complementar_Res"
			End Get
		End Property

	End Class
#End Region

#Region "Class ColumnNames"
	''' <summary>
	''' These constants name the columns for the where and aggregate builders and must match the
	''' view's column names exactly.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' Const values are copied into calling code at compile time, so a change here reaches
		''' other assemblies only when they are rebuilt.
		''' </summary>
		Public Const Liquido As String = "Liquido"
		Public Const EmpresaLot As String = "EmpresaLot"
		Public Const EmpresaContab As String = "EmpresaContab"
		Public Const EmpresaPagamento As String = "EmpresaPagamento"
		Public Const EmpresaProc As String = "EmpresaProc"
		Public Const ObraLot As String = "ObraLot"
		Public Const ObraContab As String = "ObraContab"
		Public Const ObraPagamento As String = "ObraPagamento"
		Public Const ObraProc As String = "ObraProc"
		Public Const DataFolha As String = "DataFolha"
		Public Const TipoFolha As String = "TipoFolha"
		Public Const Valor As String = "Valor"
		Public Const Valor_Pag As String = "Valor_Pag"
		Public Const CAP As String = "CAP"
		Public Const Tipo_PD As String = "Tipo_PD"
		Public Const Retencao_PD As String = "Retencao_PD"
		Public Const CodProvDesc As String = "CodProvDesc"
		Public Const NumProc As String = "NumProc"
		Public Const Cod_pes As String = "Cod_pes"
		Public Const Nome_pes As String = "Nome_pes"
		Public Const Reintegrado As String = "Reintegrado"
		Public Const Tipo As String = "Tipo"
		Public Const Ord As String = "Ord"
		Public Const DescCap As String = "DescCap"
		Public Const DataPgto As String = "DataPgto"
		Public Const NumCapRH As String = "NumCapRH"
		Public Const NumResFer As String = "NumResFer"
		Public Const DataAnoAqFerias As String = "DataAnoAqFerias"
		Public Const DataRetorno As String = "DataRetorno"
		Public Const NumReintegracao As String = "NumReintegracao"
		Public Const DataRescisao As String = "DataRescisao"
		Public Const ContabilizaPagadora_CapEmp As String = "ContabilizaPagadora_CapEmp"
		Public Const Tipo_RatRes As String = "Tipo_RatRes"
		''' <summary>
		''' The where and aggregate tear-offs pass these constants as column names. A mismatch with
		''' the view would name a column that does not exist.
		''' </summary>
		Public Const Complementar_Res As String = "Complementar_Res"
	End Class
#End Region

	''' <summary>
	''' Holds one Field slot per column. The slots start as Nothing and are only ever handed to
	''' GetField.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Each property only stores and returns its backing field. No Field is created in this
		''' class.
		''' </summary>
		Public Property Liquido() As Field
			Get
				Return Me._Liquido
			End Get
			Set(ByVal value As Field)
				Me._Liquido = value
			End Set
		End Property

		Public Property EmpresaLot() As Field
			Get
				Return Me._EmpresaLot
			End Get
			Set(ByVal value As Field)
				Me._EmpresaLot = value
			End Set
		End Property

		Public Property EmpresaContab() As Field
			Get
				Return Me._EmpresaContab
			End Get
			Set(ByVal value As Field)
				Me._EmpresaContab = value
			End Set
		End Property

		Public Property EmpresaPagamento() As Field
			Get
				Return Me._EmpresaPagamento
			End Get
			Set(ByVal value As Field)
				Me._EmpresaPagamento = value
			End Set
		End Property

		Public Property EmpresaProc() As Field
			Get
				Return Me._EmpresaProc
			End Get
			Set(ByVal value As Field)
				Me._EmpresaProc = value
			End Set
		End Property

		Public Property ObraLot() As Field
			Get
				Return Me._ObraLot
			End Get
			Set(ByVal value As Field)
				Me._ObraLot = value
			End Set
		End Property

		Public Property ObraContab() As Field
			Get
				Return Me._ObraContab
			End Get
			Set(ByVal value As Field)
				Me._ObraContab = value
			End Set
		End Property

		Public Property ObraPagamento() As Field
			Get
				Return Me._ObraPagamento
			End Get
			Set(ByVal value As Field)
				Me._ObraPagamento = value
			End Set
		End Property

		Public Property ObraProc() As Field
			Get
				Return Me._ObraProc
			End Get
			Set(ByVal value As Field)
				Me._ObraProc = value
			End Set
		End Property

		Public Property DataFolha() As Field
			Get
				Return Me._DataFolha
			End Get
			Set(ByVal value As Field)
				Me._DataFolha = value
			End Set
		End Property

		Public Property TipoFolha() As Field
			Get
				Return Me._TipoFolha
			End Get
			Set(ByVal value As Field)
				Me._TipoFolha = value
			End Set
		End Property

		Public Property Valor() As Field
			Get
				Return Me._Valor
			End Get
			Set(ByVal value As Field)
				Me._Valor = value
			End Set
		End Property

		Public Property Valor_Pag() As Field
			Get
				Return Me._Valor_Pag
			End Get
			Set(ByVal value As Field)
				Me._Valor_Pag = value
			End Set
		End Property

		Public Property CAP() As Field
			Get
				Return Me._CAP
			End Get
			Set(ByVal value As Field)
				Me._CAP = value
			End Set
		End Property

		Public Property Tipo_PD() As Field
			Get
				Return Me._Tipo_PD
			End Get
			Set(ByVal value As Field)
				Me._Tipo_PD = value
			End Set
		End Property

		Public Property Retencao_PD() As Field
			Get
				Return Me._Retencao_PD
			End Get
			Set(ByVal value As Field)
				Me._Retencao_PD = value
			End Set
		End Property

		Public Property CodProvDesc() As Field
			Get
				Return Me._CodProvDesc
			End Get
			Set(ByVal value As Field)
				Me._CodProvDesc = value
			End Set
		End Property

		Public Property NumProc() As Field
			Get
				Return Me._NumProc
			End Get
			Set(ByVal value As Field)
				Me._NumProc = value
			End Set
		End Property

		Public Property Cod_pes() As Field
			Get
				Return Me._Cod_pes
			End Get
			Set(ByVal value As Field)
				Me._Cod_pes = value
			End Set
		End Property

		Public Property Nome_pes() As Field
			Get
				Return Me._Nome_pes
			End Get
			Set(ByVal value As Field)
				Me._Nome_pes = value
			End Set
		End Property

		Public Property Reintegrado() As Field
			Get
				Return Me._Reintegrado
			End Get
			Set(ByVal value As Field)
				Me._Reintegrado = value
			End Set
		End Property

		Public Property Tipo() As Field
			Get
				Return Me._Tipo
			End Get
			Set(ByVal value As Field)
				Me._Tipo = value
			End Set
		End Property

		Public Property Ord() As Field
			Get
				Return Me._Ord
			End Get
			Set(ByVal value As Field)
				Me._Ord = value
			End Set
		End Property

		Public Property DescCap() As Field
			Get
				Return Me._DescCap
			End Get
			Set(ByVal value As Field)
				Me._DescCap = value
			End Set
		End Property

		Public Property DataPgto() As Field
			Get
				Return Me._DataPgto
			End Get
			Set(ByVal value As Field)
				Me._DataPgto = value
			End Set
		End Property

		Public Property NumCapRH() As Field
			Get
				Return Me._NumCapRH
			End Get
			Set(ByVal value As Field)
				Me._NumCapRH = value
			End Set
		End Property

		Public Property NumResFer() As Field
			Get
				Return Me._NumResFer
			End Get
			Set(ByVal value As Field)
				Me._NumResFer = value
			End Set
		End Property

		Public Property DataAnoAqFerias() As Field
			Get
				Return Me._DataAnoAqFerias
			End Get
			Set(ByVal value As Field)
				Me._DataAnoAqFerias = value
			End Set
		End Property

		Public Property DataRetorno() As Field
			Get
				Return Me._DataRetorno
			End Get
			Set(ByVal value As Field)
				Me._DataRetorno = value
			End Set
		End Property

		Public Property NumReintegracao() As Field
			Get
				Return Me._NumReintegracao
			End Get
			Set(ByVal value As Field)
				Me._NumReintegracao = value
			End Set
		End Property

		Public Property DataRescisao() As Field
			Get
				Return Me._DataRescisao
			End Get
			Set(ByVal value As Field)
				Me._DataRescisao = value
			End Set
		End Property

		Public Property ContabilizaPagadora_CapEmp() As Field
			Get
				Return Me._ContabilizaPagadora_CapEmp
			End Get
			Set(ByVal value As Field)
				Me._ContabilizaPagadora_CapEmp = value
			End Set
		End Property

		Public Property Tipo_RatRes() As Field
			Get
				Return Me._Tipo_RatRes
			End Get
			Set(ByVal value As Field)
				Me._Tipo_RatRes = value
			End Set
		End Property

		Public Property Complementar_Res() As Field
			Get
				Return Me._Complementar_Res
			End Get
			Set(ByVal value As Field)
				Me._Complementar_Res = value
			End Set
		End Property

		''' <summary>
		''' Default Nothing, like every backing field below. No Field exists in a slot until
		''' something assigns it.
		''' </summary>
		Private _Liquido As Field
		Private _EmpresaLot As Field
		Private _EmpresaContab As Field
		Private _EmpresaPagamento As Field
		Private _EmpresaProc As Field
		Private _ObraLot As Field
		Private _ObraContab As Field
		Private _ObraPagamento As Field
		Private _ObraProc As Field
		Private _DataFolha As Field
		Private _TipoFolha As Field
		Private _Valor As Field
		Private _Valor_Pag As Field
		Private _CAP As Field
		Private _Tipo_PD As Field
		Private _Retencao_PD As Field
		Private _CodProvDesc As Field
		Private _NumProc As Field
		Private _Cod_pes As Field
		Private _Nome_pes As Field
		Private _Reintegrado As Field
		Private _Tipo As Field
		Private _Ord As Field
		Private _DescCap As Field
		Private _DataPgto As Field
		Private _NumCapRH As Field
		Private _NumResFer As Field
		Private _DataAnoAqFerias As Field
		Private _DataRetorno As Field
		Private _NumReintegracao As Field
		Private _DataRescisao As Field
		Private _ContabilizaPagadora_CapEmp As Field
		Private _Tipo_RatRes As Field
		Private _Complementar_Res As Field

	End Class

#Region "Where Clause"
	''' <summary>
	''' Filters are built in two layers. TearOff properties create and register a new condition on
	''' every read, and the clause's own properties cache the first one per column. The conditions
	''' live on the entity's Query, and this class only keeps references for reuse and for
	''' WhereClauseReset.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' A clause is bound to one entity, and its conditions go into that entity's Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The clause keeps the entity itself and reads its Query and QuerySource each time a
			' condition is added, not once here.
			Me._entity = entity
		End Sub

		''' <summary>
		''' One tear-off object per clause, created on the first read. The tear-off is stateless
		''' apart from its link back to the clause, so sharing it adds no state between conditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Every property on this class has a side effect on read: it adds a condition to the
		''' query. A debugger watch or a repeated read therefore adds conditions too.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				' The tear-off reaches the entity through the clause's private _entity field,
				' which a nested class may read.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read creates a new WhereParameter and registers it on the entity's query at
			''' once. Reading the same TearOff property twice therefore adds two conditions on that
			''' column, for example a lower and an upper bound. Every condition starts with the
			''' Equal operand.
			''' </summary>
			Public ReadOnly Property Liquido() As WhereParameter
				Get
					' Parameters.Liquido supplies a new typed parameter, so each condition carries
					' its own value slot, separate from every other condition on this column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Liquido, Parameters.Liquido, WhereParameter.Operand.Equal)
					' The condition is registered under QuerySource, which ties it to this view's
					' name.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets the same object that was just passed to AddWhereParemeter,
					' so it can set that condition's value or operand.
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraLot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraLot, Parameters.ObraLot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraContab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraContab, Parameters.ObraContab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc, Parameters.ObraProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha() As WhereParameter
				Get
					' Two reads of TearOff.DataFolha give two date conditions, both starting as
					' Equal. A caller can then set different operands on each, since each read
					' returns its own object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha, Parameters.DataFolha, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFolha, Parameters.TipoFolha, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor, Parameters.Valor, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP, Parameters.CAP, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc, Parameters.NumProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pes, Parameters.Cod_pes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_pes, Parameters.Nome_pes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Reintegrado, Parameters.Reintegrado, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo, Parameters.Tipo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ord() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ord, Parameters.Ord, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescCap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescCap, Parameters.DescCap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto, Parameters.DataPgto, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH, Parameters.NumCapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumResFer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumResFer, Parameters.NumResFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRetorno, Parameters.DataRetorno, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRescisao, Parameters.DataRescisao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The first read registers a condition through TearOff, and later reads return the same
		''' object. Repeated use of Where.Liquido therefore sets up one condition instead of adding
		''' more.
		''' </summary>
		Public ReadOnly Property Liquido() As WhereParameter
			Get
				' Is Nothing is the only test, so once cached the object is reused as it stands,
				' with whatever operand and value the caller set on it.
				If _Liquido_W Is Nothing Then
					' The first read goes through TearOff, and that is the step that registers the
					' condition with the query.
					_Liquido_W = TearOff.Liquido
				End If
				Return _Liquido_W
			End Get
		End Property

		Public ReadOnly Property EmpresaLot() As WhereParameter
			Get
				If _EmpresaLot_W Is Nothing Then
					_EmpresaLot_W = TearOff.EmpresaLot
				End If
				Return _EmpresaLot_W
			End Get
		End Property

		Public ReadOnly Property EmpresaContab() As WhereParameter
			Get
				If _EmpresaContab_W Is Nothing Then
					_EmpresaContab_W = TearOff.EmpresaContab
				End If
				Return _EmpresaContab_W
			End Get
		End Property

		Public ReadOnly Property EmpresaPagamento() As WhereParameter
			Get
				If _EmpresaPagamento_W Is Nothing Then
					_EmpresaPagamento_W = TearOff.EmpresaPagamento
				End If
				Return _EmpresaPagamento_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc() As WhereParameter
			Get
				If _EmpresaProc_W Is Nothing Then
					_EmpresaProc_W = TearOff.EmpresaProc
				End If
				Return _EmpresaProc_W
			End Get
		End Property

		Public ReadOnly Property ObraLot() As WhereParameter
			Get
				If _ObraLot_W Is Nothing Then
					_ObraLot_W = TearOff.ObraLot
				End If
				Return _ObraLot_W
			End Get
		End Property

		Public ReadOnly Property ObraContab() As WhereParameter
			Get
				If _ObraContab_W Is Nothing Then
					_ObraContab_W = TearOff.ObraContab
				End If
				Return _ObraContab_W
			End Get
		End Property

		Public ReadOnly Property ObraPagamento() As WhereParameter
			Get
				If _ObraPagamento_W Is Nothing Then
					_ObraPagamento_W = TearOff.ObraPagamento
				End If
				Return _ObraPagamento_W
			End Get
		End Property

		Public ReadOnly Property ObraProc() As WhereParameter
			Get
				If _ObraProc_W Is Nothing Then
					_ObraProc_W = TearOff.ObraProc
				End If
				Return _ObraProc_W
			End Get
		End Property

		Public ReadOnly Property DataFolha() As WhereParameter
			Get
				If _DataFolha_W Is Nothing Then
					_DataFolha_W = TearOff.DataFolha
				End If
				Return _DataFolha_W
			End Get
		End Property

		Public ReadOnly Property TipoFolha() As WhereParameter
			Get
				If _TipoFolha_W Is Nothing Then
					_TipoFolha_W = TearOff.TipoFolha
				End If
				Return _TipoFolha_W
			End Get
		End Property

		Public ReadOnly Property Valor() As WhereParameter
			Get
				If _Valor_W Is Nothing Then
					_Valor_W = TearOff.Valor
				End If
				Return _Valor_W
			End Get
		End Property

		Public ReadOnly Property Valor_Pag() As WhereParameter
			Get
				If _Valor_Pag_W Is Nothing Then
					_Valor_Pag_W = TearOff.Valor_Pag
				End If
				Return _Valor_Pag_W
			End Get
		End Property

		Public ReadOnly Property CAP() As WhereParameter
			Get
				If _CAP_W Is Nothing Then
					_CAP_W = TearOff.CAP
				End If
				Return _CAP_W
			End Get
		End Property

		Public ReadOnly Property Tipo_PD() As WhereParameter
			Get
				If _Tipo_PD_W Is Nothing Then
					_Tipo_PD_W = TearOff.Tipo_PD
				End If
				Return _Tipo_PD_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PD() As WhereParameter
			Get
				If _Retencao_PD_W Is Nothing Then
					_Retencao_PD_W = TearOff.Retencao_PD
				End If
				Return _Retencao_PD_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc() As WhereParameter
			Get
				If _CodProvDesc_W Is Nothing Then
					_CodProvDesc_W = TearOff.CodProvDesc
				End If
				Return _CodProvDesc_W
			End Get
		End Property

		Public ReadOnly Property NumProc() As WhereParameter
			Get
				If _NumProc_W Is Nothing Then
					_NumProc_W = TearOff.NumProc
				End If
				Return _NumProc_W
			End Get
		End Property

		Public ReadOnly Property Cod_pes() As WhereParameter
			Get
				If _Cod_pes_W Is Nothing Then
					_Cod_pes_W = TearOff.Cod_pes
				End If
				Return _Cod_pes_W
			End Get
		End Property

		Public ReadOnly Property Nome_pes() As WhereParameter
			Get
				If _Nome_pes_W Is Nothing Then
					_Nome_pes_W = TearOff.Nome_pes
				End If
				Return _Nome_pes_W
			End Get
		End Property

		Public ReadOnly Property Reintegrado() As WhereParameter
			Get
				If _Reintegrado_W Is Nothing Then
					_Reintegrado_W = TearOff.Reintegrado
				End If
				Return _Reintegrado_W
			End Get
		End Property

		Public ReadOnly Property Tipo() As WhereParameter
			Get
				If _Tipo_W Is Nothing Then
					_Tipo_W = TearOff.Tipo
				End If
				Return _Tipo_W
			End Get
		End Property

		Public ReadOnly Property Ord() As WhereParameter
			Get
				If _Ord_W Is Nothing Then
					_Ord_W = TearOff.Ord
				End If
				Return _Ord_W
			End Get
		End Property

		Public ReadOnly Property DescCap() As WhereParameter
			Get
				If _DescCap_W Is Nothing Then
					_DescCap_W = TearOff.DescCap
				End If
				Return _DescCap_W
			End Get
		End Property

		Public ReadOnly Property DataPgto() As WhereParameter
			Get
				If _DataPgto_W Is Nothing Then
					_DataPgto_W = TearOff.DataPgto
				End If
				Return _DataPgto_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH() As WhereParameter
			Get
				If _NumCapRH_W Is Nothing Then
					_NumCapRH_W = TearOff.NumCapRH
				End If
				Return _NumCapRH_W
			End Get
		End Property

		Public ReadOnly Property NumResFer() As WhereParameter
			Get
				If _NumResFer_W Is Nothing Then
					_NumResFer_W = TearOff.NumResFer
				End If
				Return _NumResFer_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFerias() As WhereParameter
			Get
				If _DataAnoAqFerias_W Is Nothing Then
					_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
				End If
				Return _DataAnoAqFerias_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno() As WhereParameter
			Get
				If _DataRetorno_W Is Nothing Then
					_DataRetorno_W = TearOff.DataRetorno
				End If
				Return _DataRetorno_W
			End Get
		End Property

		Public ReadOnly Property NumReintegracao() As WhereParameter
			Get
				If _NumReintegracao_W Is Nothing Then
					_NumReintegracao_W = TearOff.NumReintegracao
				End If
				Return _NumReintegracao_W
			End Get
		End Property

		Public ReadOnly Property DataRescisao() As WhereParameter
			Get
				If _DataRescisao_W Is Nothing Then
					_DataRescisao_W = TearOff.DataRescisao
				End If
				Return _DataRescisao_W
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
			Get
				If _ContabilizaPagadora_CapEmp_W Is Nothing Then
					_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
				End If
				Return _ContabilizaPagadora_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_RatRes() As WhereParameter
			Get
				If _Tipo_RatRes_W Is Nothing Then
					_Tipo_RatRes_W = TearOff.Tipo_RatRes
				End If
				Return _Tipo_RatRes_W
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As WhereParameter
			Get
				If _Complementar_Res_W Is Nothing Then
					_Complementar_Res_W = TearOff.Complementar_Res
				End If
				Return _Complementar_Res_W
			End Get
		End Property

		''' <summary>
		''' Nothing means no condition on Liquido has been registered through this property since
		''' the clause was created or last reset.
		''' </summary>
		Private _Liquido_W As WhereParameter = Nothing
		Private _EmpresaLot_W As WhereParameter = Nothing
		Private _EmpresaContab_W As WhereParameter = Nothing
		Private _EmpresaPagamento_W As WhereParameter = Nothing
		Private _EmpresaProc_W As WhereParameter = Nothing
		Private _ObraLot_W As WhereParameter = Nothing
		Private _ObraContab_W As WhereParameter = Nothing
		Private _ObraPagamento_W As WhereParameter = Nothing
		Private _ObraProc_W As WhereParameter = Nothing
		Private _DataFolha_W As WhereParameter = Nothing
		Private _TipoFolha_W As WhereParameter = Nothing
		Private _Valor_W As WhereParameter = Nothing
		Private _Valor_Pag_W As WhereParameter = Nothing
		Private _CAP_W As WhereParameter = Nothing
		Private _Tipo_PD_W As WhereParameter = Nothing
		Private _Retencao_PD_W As WhereParameter = Nothing
		Private _CodProvDesc_W As WhereParameter = Nothing
		Private _NumProc_W As WhereParameter = Nothing
		Private _Cod_pes_W As WhereParameter = Nothing
		Private _Nome_pes_W As WhereParameter = Nothing
		Private _Reintegrado_W As WhereParameter = Nothing
		Private _Tipo_W As WhereParameter = Nothing
		Private _Ord_W As WhereParameter = Nothing
		Private _DescCap_W As WhereParameter = Nothing
		Private _DataPgto_W As WhereParameter = Nothing
		Private _NumCapRH_W As WhereParameter = Nothing
		Private _NumResFer_W As WhereParameter = Nothing
		Private _DataAnoAqFerias_W As WhereParameter = Nothing
		Private _DataRetorno_W As WhereParameter = Nothing
		Private _NumReintegracao_W As WhereParameter = Nothing
		Private _DataRescisao_W As WhereParameter = Nothing
		Private _ContabilizaPagadora_CapEmp_W As WhereParameter = Nothing
		Private _Tipo_RatRes_W As WhereParameter = Nothing
		Private _Complementar_Res_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing the cached fields alone would leave the old conditions
		''' in the query. Flushing alone would leave cached objects that the next read returns
		''' without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

			' Clearing the caches lets the next read of each property go through TearOff again and
			' register a new condition.
			_Liquido_W = Nothing
			_EmpresaLot_W = Nothing
			_EmpresaContab_W = Nothing
			_EmpresaPagamento_W = Nothing
			_EmpresaProc_W = Nothing
			_ObraLot_W = Nothing
			_ObraContab_W = Nothing
			_ObraPagamento_W = Nothing
			_ObraProc_W = Nothing
			_DataFolha_W = Nothing
			_TipoFolha_W = Nothing
			_Valor_W = Nothing
			_Valor_Pag_W = Nothing
			_CAP_W = Nothing
			_Tipo_PD_W = Nothing
			_Retencao_PD_W = Nothing
			_CodProvDesc_W = Nothing
			_NumProc_W = Nothing
			_Cod_pes_W = Nothing
			_Nome_pes_W = Nothing
			_Reintegrado_W = Nothing
			_Tipo_W = Nothing
			_Ord_W = Nothing
			_DescCap_W = Nothing
			_DataPgto_W = Nothing
			_NumCapRH_W = Nothing
			_NumResFer_W = Nothing
			_DataAnoAqFerias_W = Nothing
			_DataRetorno_W = Nothing
			_NumReintegracao_W = Nothing
			_DataRescisao_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_Tipo_RatRes_W = Nothing
			_Complementar_Res_W = Nothing
			' Conditions added through TearOff have no cache field here, so this flush is the only
			' step of the reset that can affect them.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives every condition registered through this clause and its
		''' tear-off.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created on the first TearOff read and never cleared, not even by WhereClauseReset, which
		''' does not need to replace it.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause: tear-off properties add a new aggregate on each read, and the clause's
	''' own properties cache the first one per column, until AggregateClauseReset clears both sides.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' As with WhereClause, the entity is kept, and its Query is read each time an aggregate is
		''' added.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' Created once per clause, and AggregateClauseReset leaves it in place.
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every property here adds an aggregate to the query as a side effect of being read.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				' Stores the clause so the properties below can reach its entity's Query.
				Me._clause = clause
			End Sub

			''' <summary>
			''' This follows the same pattern as the where tear-offs: each read builds a new
			''' AggregateParameter and adds it to the query, so two reads add two aggregates.
			''' </summary>
			Public ReadOnly Property Liquido() As AggregateParameter
				Get
					' The local is named where but holds an AggregateParameter. Unlike the where
					' registration, AddAggregateParameter takes no QuerySource argument.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Liquido, Parameters.Liquido)
					Me._clause._entity.Query.AddAggregateParameter(where)
					' Returns the object just passed to AddAggregateParameter, so the caller can
					' configure that aggregate.
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraLot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraLot, Parameters.ObraLot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraContab() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraContab, Parameters.ObraContab)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc, Parameters.ObraProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha, Parameters.DataFolha)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFolha, Parameters.TipoFolha)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor() As AggregateParameter
				Get
					' Valor's aggregate gets a fresh Parameters.Valor, the same adDouble parameter
					' with 18 and 6 that the insert uses.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor, Parameters.Valor)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP, Parameters.CAP)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc, Parameters.NumProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pes, Parameters.Cod_pes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_pes, Parameters.Nome_pes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Reintegrado, Parameters.Reintegrado)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo, Parameters.Tipo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ord() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ord, Parameters.Ord)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescCap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescCap, Parameters.DescCap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto, Parameters.DataPgto)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH, Parameters.NumCapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumResFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumResFer, Parameters.NumResFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno, Parameters.DataRetorno)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRescisao, Parameters.DataRescisao)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Cached the same way as the where conditions. The first read registers the aggregate, and
		''' later reads return that object without adding another.
		''' </summary>
		Public ReadOnly Property Liquido() As AggregateParameter
			Get
				' The cache test is only Is Nothing, so the first AggregateParameter for Liquido
				' is reused until AggregateClauseReset.
				If _Liquido_W Is Nothing Then
					' Going through TearOff on the first read is what adds the aggregate to the
					' query.
					_Liquido_W = TearOff.Liquido
				End If
				Return _Liquido_W
			End Get
		End Property

		Public ReadOnly Property EmpresaLot() As AggregateParameter
			Get
				If _EmpresaLot_W Is Nothing Then
					_EmpresaLot_W = TearOff.EmpresaLot
				End If
				Return _EmpresaLot_W
			End Get
		End Property

		Public ReadOnly Property EmpresaContab() As AggregateParameter
			Get
				If _EmpresaContab_W Is Nothing Then
					_EmpresaContab_W = TearOff.EmpresaContab
				End If
				Return _EmpresaContab_W
			End Get
		End Property

		Public ReadOnly Property EmpresaPagamento() As AggregateParameter
			Get
				If _EmpresaPagamento_W Is Nothing Then
					_EmpresaPagamento_W = TearOff.EmpresaPagamento
				End If
				Return _EmpresaPagamento_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc() As AggregateParameter
			Get
				If _EmpresaProc_W Is Nothing Then
					_EmpresaProc_W = TearOff.EmpresaProc
				End If
				Return _EmpresaProc_W
			End Get
		End Property

		Public ReadOnly Property ObraLot() As AggregateParameter
			Get
				If _ObraLot_W Is Nothing Then
					_ObraLot_W = TearOff.ObraLot
				End If
				Return _ObraLot_W
			End Get
		End Property

		Public ReadOnly Property ObraContab() As AggregateParameter
			Get
				If _ObraContab_W Is Nothing Then
					_ObraContab_W = TearOff.ObraContab
				End If
				Return _ObraContab_W
			End Get
		End Property

		Public ReadOnly Property ObraPagamento() As AggregateParameter
			Get
				If _ObraPagamento_W Is Nothing Then
					_ObraPagamento_W = TearOff.ObraPagamento
				End If
				Return _ObraPagamento_W
			End Get
		End Property

		Public ReadOnly Property ObraProc() As AggregateParameter
			Get
				If _ObraProc_W Is Nothing Then
					_ObraProc_W = TearOff.ObraProc
				End If
				Return _ObraProc_W
			End Get
		End Property

		Public ReadOnly Property DataFolha() As AggregateParameter
			Get
				If _DataFolha_W Is Nothing Then
					_DataFolha_W = TearOff.DataFolha
				End If
				Return _DataFolha_W
			End Get
		End Property

		Public ReadOnly Property TipoFolha() As AggregateParameter
			Get
				If _TipoFolha_W Is Nothing Then
					_TipoFolha_W = TearOff.TipoFolha
				End If
				Return _TipoFolha_W
			End Get
		End Property

		Public ReadOnly Property Valor() As AggregateParameter
			Get
				If _Valor_W Is Nothing Then
					_Valor_W = TearOff.Valor
				End If
				Return _Valor_W
			End Get
		End Property

		Public ReadOnly Property Valor_Pag() As AggregateParameter
			Get
				If _Valor_Pag_W Is Nothing Then
					_Valor_Pag_W = TearOff.Valor_Pag
				End If
				Return _Valor_Pag_W
			End Get
		End Property

		Public ReadOnly Property CAP() As AggregateParameter
			Get
				If _CAP_W Is Nothing Then
					_CAP_W = TearOff.CAP
				End If
				Return _CAP_W
			End Get
		End Property

		Public ReadOnly Property Tipo_PD() As AggregateParameter
			Get
				If _Tipo_PD_W Is Nothing Then
					_Tipo_PD_W = TearOff.Tipo_PD
				End If
				Return _Tipo_PD_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PD() As AggregateParameter
			Get
				If _Retencao_PD_W Is Nothing Then
					_Retencao_PD_W = TearOff.Retencao_PD
				End If
				Return _Retencao_PD_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc() As AggregateParameter
			Get
				If _CodProvDesc_W Is Nothing Then
					_CodProvDesc_W = TearOff.CodProvDesc
				End If
				Return _CodProvDesc_W
			End Get
		End Property

		Public ReadOnly Property NumProc() As AggregateParameter
			Get
				If _NumProc_W Is Nothing Then
					_NumProc_W = TearOff.NumProc
				End If
				Return _NumProc_W
			End Get
		End Property

		Public ReadOnly Property Cod_pes() As AggregateParameter
			Get
				If _Cod_pes_W Is Nothing Then
					_Cod_pes_W = TearOff.Cod_pes
				End If
				Return _Cod_pes_W
			End Get
		End Property

		Public ReadOnly Property Nome_pes() As AggregateParameter
			Get
				If _Nome_pes_W Is Nothing Then
					_Nome_pes_W = TearOff.Nome_pes
				End If
				Return _Nome_pes_W
			End Get
		End Property

		Public ReadOnly Property Reintegrado() As AggregateParameter
			Get
				If _Reintegrado_W Is Nothing Then
					_Reintegrado_W = TearOff.Reintegrado
				End If
				Return _Reintegrado_W
			End Get
		End Property

		Public ReadOnly Property Tipo() As AggregateParameter
			Get
				If _Tipo_W Is Nothing Then
					_Tipo_W = TearOff.Tipo
				End If
				Return _Tipo_W
			End Get
		End Property

		Public ReadOnly Property Ord() As AggregateParameter
			Get
				If _Ord_W Is Nothing Then
					_Ord_W = TearOff.Ord
				End If
				Return _Ord_W
			End Get
		End Property

		Public ReadOnly Property DescCap() As AggregateParameter
			Get
				If _DescCap_W Is Nothing Then
					_DescCap_W = TearOff.DescCap
				End If
				Return _DescCap_W
			End Get
		End Property

		Public ReadOnly Property DataPgto() As AggregateParameter
			Get
				If _DataPgto_W Is Nothing Then
					_DataPgto_W = TearOff.DataPgto
				End If
				Return _DataPgto_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH() As AggregateParameter
			Get
				If _NumCapRH_W Is Nothing Then
					_NumCapRH_W = TearOff.NumCapRH
				End If
				Return _NumCapRH_W
			End Get
		End Property

		Public ReadOnly Property NumResFer() As AggregateParameter
			Get
				If _NumResFer_W Is Nothing Then
					_NumResFer_W = TearOff.NumResFer
				End If
				Return _NumResFer_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFerias() As AggregateParameter
			Get
				If _DataAnoAqFerias_W Is Nothing Then
					_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
				End If
				Return _DataAnoAqFerias_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno() As AggregateParameter
			Get
				If _DataRetorno_W Is Nothing Then
					_DataRetorno_W = TearOff.DataRetorno
				End If
				Return _DataRetorno_W
			End Get
		End Property

		Public ReadOnly Property NumReintegracao() As AggregateParameter
			Get
				If _NumReintegracao_W Is Nothing Then
					_NumReintegracao_W = TearOff.NumReintegracao
				End If
				Return _NumReintegracao_W
			End Get
		End Property

		Public ReadOnly Property DataRescisao() As AggregateParameter
			Get
				If _DataRescisao_W Is Nothing Then
					_DataRescisao_W = TearOff.DataRescisao
				End If
				Return _DataRescisao_W
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
			Get
				If _ContabilizaPagadora_CapEmp_W Is Nothing Then
					_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
				End If
				Return _ContabilizaPagadora_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_RatRes() As AggregateParameter
			Get
				If _Tipo_RatRes_W Is Nothing Then
					_Tipo_RatRes_W = TearOff.Tipo_RatRes
				End If
				Return _Tipo_RatRes_W
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As AggregateParameter
			Get
				If _Complementar_Res_W Is Nothing Then
					_Complementar_Res_W = TearOff.Complementar_Res
				End If
				Return _Complementar_Res_W
			End Get
		End Property

		''' <summary>
		''' Nothing means no aggregate on Liquido has been added through this property since
		''' creation or the last reset.
		''' </summary>
		Private _Liquido_W As AggregateParameter = Nothing
		Private _EmpresaLot_W As AggregateParameter = Nothing
		Private _EmpresaContab_W As AggregateParameter = Nothing
		Private _EmpresaPagamento_W As AggregateParameter = Nothing
		Private _EmpresaProc_W As AggregateParameter = Nothing
		Private _ObraLot_W As AggregateParameter = Nothing
		Private _ObraContab_W As AggregateParameter = Nothing
		Private _ObraPagamento_W As AggregateParameter = Nothing
		Private _ObraProc_W As AggregateParameter = Nothing
		Private _DataFolha_W As AggregateParameter = Nothing
		Private _TipoFolha_W As AggregateParameter = Nothing
		Private _Valor_W As AggregateParameter = Nothing
		Private _Valor_Pag_W As AggregateParameter = Nothing
		Private _CAP_W As AggregateParameter = Nothing
		Private _Tipo_PD_W As AggregateParameter = Nothing
		Private _Retencao_PD_W As AggregateParameter = Nothing
		Private _CodProvDesc_W As AggregateParameter = Nothing
		Private _NumProc_W As AggregateParameter = Nothing
		Private _Cod_pes_W As AggregateParameter = Nothing
		Private _Nome_pes_W As AggregateParameter = Nothing
		Private _Reintegrado_W As AggregateParameter = Nothing
		Private _Tipo_W As AggregateParameter = Nothing
		Private _Ord_W As AggregateParameter = Nothing
		Private _DescCap_W As AggregateParameter = Nothing
		Private _DataPgto_W As AggregateParameter = Nothing
		Private _NumCapRH_W As AggregateParameter = Nothing
		Private _NumResFer_W As AggregateParameter = Nothing
		Private _DataAnoAqFerias_W As AggregateParameter = Nothing
		Private _DataRetorno_W As AggregateParameter = Nothing
		Private _NumReintegracao_W As AggregateParameter = Nothing
		Private _DataRescisao_W As AggregateParameter = Nothing
		Private _ContabilizaPagadora_CapEmp_W As AggregateParameter = Nothing
		Private _Tipo_RatRes_W As AggregateParameter = Nothing
		Private _Complementar_Res_W As AggregateParameter = Nothing

		''' <summary>
		''' As with WhereClauseReset, the cached fields and the query's aggregate list are cleared
		''' together. Clearing only one side would leave stale aggregates in the query, or cached
		''' objects that are never registered again.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Clearing the caches makes the next read of each property add a new aggregate through
			' TearOff.
			_Liquido_W = Nothing
			_EmpresaLot_W = Nothing
			_EmpresaContab_W = Nothing
			_EmpresaPagamento_W = Nothing
			_EmpresaProc_W = Nothing
			_ObraLot_W = Nothing
			_ObraContab_W = Nothing
			_ObraPagamento_W = Nothing
			_ObraProc_W = Nothing
			_DataFolha_W = Nothing
			_TipoFolha_W = Nothing
			_Valor_W = Nothing
			_Valor_Pag_W = Nothing
			_CAP_W = Nothing
			_Tipo_PD_W = Nothing
			_Retencao_PD_W = Nothing
			_CodProvDesc_W = Nothing
			_NumProc_W = Nothing
			_Cod_pes_W = Nothing
			_Nome_pes_W = Nothing
			_Reintegrado_W = Nothing
			_Tipo_W = Nothing
			_Ord_W = Nothing
			_DescCap_W = Nothing
			_DataPgto_W = Nothing
			_NumCapRH_W = Nothing
			_NumResFer_W = Nothing
			_DataAnoAqFerias_W = Nothing
			_DataRetorno_W = Nothing
			_NumReintegracao_W = Nothing
			_DataRescisao_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_Tipo_RatRes_W = Nothing
			_Complementar_Res_W = Nothing
			' Aggregates added directly through TearOff have no cache field, so this flush is the
			' only step of the reset that reaches them.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' The entity whose Query collects the aggregates added through this clause.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created on the first TearOff read, and AggregateClauseReset leaves it in place.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

	End Class
#End Region

End Class
