' Gives callers a row-at-a-time view of the VwContab_RescisaoRubrica view on top of the base
' entity's recordset, with one typed property and one text property per column. Both kinds read
' and write the current row through GetField and a slot in the private MyFields object. Where and
' Aggregate hand out lazily built clause objects whose column properties register parameters on
' the entity's Query against QuerySource. Insert and update commands share one ordered list of 35
' parameters from CreateParameters, while the delete text takes its key filter from
' GetWherePrimaryKey. AddNew(info), Insert and Alter validate the required fields before touching
' a row or command, and GetInfoData copies the current row back into a new info object.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB


''' <summary>
''' MustInherit, so it is only used through a derived class. Maps every column of the view to a
''' typed property and a text property. It also provides per-column Where and Aggregate helpers
''' and the insert, update and delete commands the base entity runs.
''' </summary>
Public MustInherit Class _VwContab_RescisaoRubrica
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource names the view used by LoadAll, the insert and delete text, and every
	''' where-parameter registration. Changing it here changes all of those.
	''' </summary>
	Public Sub New() 
		' The assignment runs in the constructor, so QuerySource is set before any property,
		' clause or command of a new entity can use it. The tear-off properties read QuerySource
		' again at each registration, so they see the value current at that moment.
		Me.QuerySource = "VwContab_RescisaoRubrica"
	End Sub

	''' <summary>
	''' Overrides only to forward to the base. AddNew(info) is the overload that fills the new
	''' row.
	''' </summary>
	Public Overrides Sub AddNew()
		' Only the base AddNew runs on this path. Nothing is validated and no column is copied,
		' unlike AddNew(info), so the columns of the new row are left as the base creates them
		' until the caller assigns them.
		MyBase.AddNew()
	End Sub
				
	'=================================================================
	'  Loads all of the records in the database, and sets the currentRow to the first row
	'=================================================================
	Public Function LoadAll() As Boolean

		' Nothing is passed as the parameter list, so LoadFromSql has no values to bind. The text
		' built below has no "?" markers that would need any.
		Dim parametros As ListDictionary = Nothing
		
   		' No parameters and a plain text command. The text is built by concatenating
   		' QuerySource, so it must stay a bare object name.
   		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' A Static local in an instance method is kept per instance. Each entity builds one
	''' VwContab_RescisaoRubricaColumnNames on the first call and returns that same object
	''' afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As VwContab_RescisaoRubricaColumnNames
		' The declaration has no initializer, so axe starts as Nothing. The Nothing check below is
		' what creates the object.
		Static axe As VwContab_RescisaoRubricaColumnNames
		If (axe is Nothing) Then
		   ' The names object holds no state: every property of
		   ' VwContab_RescisaoRubricaColumnNames returns a fixed literal. Handing the same
		   ' instance to every caller therefore changes nothing a caller can observe.
		   axe = new VwContab_RescisaoRubricaColumnNames()
		End If
		Return axe
	End Function

	''' <summary>
	''' Typed accessors read and write the current row through GetField, using
	''' ColumnNames.Liquido as the column name.
	''' </summary>
	Public Overridable Property Liquido As Integer
		Get
			' GetField receives both the cached slot from fields and the column name, and
			' GetInteger converts what it returns. No IsColumnNull test happens on this path, so a
			' null Liquido goes to GetInteger as it stands. s_Liquido is the accessor that tests
			' for null first.
			Return MyBase.GetInteger(MyBase.GetField(fields.Liquido, ColumnNames.Liquido))
		End Get
		Set
			' The setter uses the same slot and name pair as the getter, so a read and a write of
			' Liquido always address the same column of the current row.
			MyBase.SetInteger(MyBase.GetField(fields.Liquido, ColumnNames.Liquido), Value)
		End Set
	End Property

	''' <summary>
	''' The Empresa columns are Int16 over SmallInt parameters, so values run from -32768 to
	''' 32767.
	''' </summary>
	Public Overridable Property EmpresaLot As System.Int16
		Get
			' GetShort returns an Int16, so every value read here fits -32768 to 32767.
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot))
		End Get
		Set
			' Value is already an Int16 when it arrives. A wider number assigned by a caller is
			' converted, or fails, in the caller's code before SetShort is reached.
			MyBase.SetShort(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot), Value)
		End Set
	End Property

	''' <summary>
	''' Same Int16 pattern as EmpresaLot. Only the slot and the column name differ, and both must
	''' name EmpresaContab, or reads and writes land on another column.
	''' </summary>
	Public Overridable Property EmpresaContab As System.Int16
		Get
			' Read without a null check. AddNew(info) may have written null to this column, and
			' s_EmpresaContab is the accessor that reports that case as String.Empty.
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab), Value)
		End Set
	End Property

	''' <summary>
	''' Same Int16 pattern as the other Empresa columns. AddNew(info) copies it only when the info's
	''' column is not null.
	''' </summary>
	Public Overridable Property EmpresaPagamento As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento))
		End Get
		Set
			' Writes only the current row. The database sees the value when the base entity runs
			' the insert or update command, where EmpresaPagamento is the fourth parameter.
			MyBase.SetShort(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento), Value)
		End Set
	End Property

	''' <summary>
	''' The last of the four Empresa columns. Parameters.EmpresaProc is SmallInt like the other
	''' three.
	''' </summary>
	Public Overridable Property EmpresaProc As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc))
		End Get
		Set
			' The setter takes any Int16, including zero and negative numbers. The shown code puts
			' no further range check on EmpresaProc.
			MyBase.SetShort(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc), Value)
		End Set
	End Property

	''' <summary>
	''' String columns go through GetString and SetString. The setter does no length check of its
	''' own, and the width of 5 is declared only on Parameters.ObraLot.
	''' </summary>
	Public Overridable Property ObraLot As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot))
		End Get
		Set
			' Nothing can be passed here, since the property type is String. s_ObraLot is the path
			' that turns String.Empty into a null column.
			MyBase.SetString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot), Value)
		End Set
	End Property

	''' <summary>
	''' Same string pattern as ObraLot, with the same VarChar width of 5 on the parameter side.
	''' </summary>
	Public Overridable Property ObraContab As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab), Value)
		End Set
	End Property

	''' <summary>
	''' AddNew(info) writes null here when the info's ObraPagamento column is null. GetInfoData
	''' leaves the info untouched when the row's column is null.
	''' </summary>
	Public Overridable Property ObraPagamento As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento), Value)
		End Set
	End Property

	''' <summary>
	''' The fourth Obra column. Its parameter is the ninth appended in CreateParameters, so it fills
	''' the ninth "?" marker of the insert.
	''' </summary>
	Public Overridable Property ObraProc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc), Value)
		End Set
	End Property

	''' <summary>
	''' DataFolha is required by ValidaDadosNotNull, so an unset DateTime here fails validation.
	''' </summary>
	Public Overridable Property DataFolha As DateTime
		Get
			' Read without a null check. s_DataFolha tests IsColumnNull first when a null must be
			' told apart from a real date.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha))
		End Get
		Set
			' ValidaDadosNotNull checks DataFolha only on info objects. A value assigned straight
			' to this property skips that check, including an unset DateTime.
			MyBase.SetDateTime(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha), Value)
		End Set
	End Property

	''' <summary>
	''' TipoFolha, Tipo_PD and Tipo must not be Nothing in an info passed to AddNew, Insert or
	''' Alter.
	''' </summary>
	Public Overridable Property TipoFolha As String
		Get
			' Required by ValidaDadosNotNull, together with DataFolha, Tipo_PD and Tipo. The shown
			' code never reads or writes it with a null test.
			Return MyBase.GetString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha))
		End Get
		Set
			' Nothing assigned here goes straight to SetString. The rejection of Nothing in
			' ValidaDadosNotNull covers only an info passed to AddNew, Insert or Alter.
			MyBase.SetString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha), Value)
		End Set
	End Property

	''' <summary>
	''' Valor is a Double here, and Parameters.Valor is built with adDouble, so the property and the
	''' command parameter carry the same numeric type.
	''' </summary>
	Public Overridable Property Valor As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor, ColumnNames.Valor))
		End Get
		Set
			' The value passes through SetDouble unchanged by this class. The 38 and 6 given on
			' the parameter apply only when a command sends the value.
			MyBase.SetDouble(MyBase.GetField(fields.Valor, ColumnNames.Valor), Value)
		End Set
	End Property

	''' <summary>
	''' Same Double pattern as Valor. It is the thirteenth column in the parameter order.
	''' </summary>
	Public Overridable Property Valor_Pag As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag), Value)
		End Set
	End Property

	''' <summary>
	''' AddNew and GetInfoData write Me.CAP to reach this property explicitly. The nested Parameters
	''' and ColumnNames classes each have a member named CAP as well.
	''' </summary>
	Public Overridable Property CAP As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CAP, ColumnNames.CAP))
		End Get
		Set
			' The parameter for CAP is VarChar of 30. The setter itself accepts any length.
			MyBase.SetString(MyBase.GetField(fields.CAP, ColumnNames.CAP), Value)
		End Set
	End Property

	''' <summary>
	''' Parameters.Tipo_PD is one character wide, but this property accepts a string of any length.
	''' Validation checks only that the info's value is not Nothing.
	''' </summary>
	Public Overridable Property Tipo_PD As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD), Value)
		End Set
	End Property

	''' <summary>
	''' GetBoolean yields a Boolean, which has no third state, so a null column cannot be seen
	''' through this property. s_Retencao_PD returns String.Empty for that case.
	''' </summary>
	Public Overridable Property Retencao_PD As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD))
		End Get
		Set
			' AddNew(info) copies Retencao_PD from the info without a null test, so after that
			' call this column always holds True or False from the info.
			MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD), Value)
		End Set
	End Property

	''' <summary>
	''' CodProvDesc is Int16 over a SmallInt parameter, with a range of -32768 to 32767.
	''' </summary>
	Public Overridable Property CodProvDesc As Int16
		Get
			' Int16 read through GetShort. AddNew(info) and GetInfoData copy it without a null
			' test.
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc), Value)
		End Set
	End Property

	''' <summary>
	''' Integer over an Int parameter, with values from -2147483648 to 2147483647. AddNew(info)
	''' writes null here when the info's NumProc is null.
	''' </summary>
	Public Overridable Property NumProc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc, ColumnNames.NumProc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumProc, ColumnNames.NumProc), Value)
		End Set
	End Property

	''' <summary>
	''' Same Integer pattern as NumProc, with its own slot and name.
	''' </summary>
	Public Overridable Property NumProcPDC As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProcPDC, ColumnNames.NumProcPDC))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumProcPDC, ColumnNames.NumProcPDC), Value)
		End Set
	End Property

	''' <summary>
	''' Copied without a null check in both directions by AddNew(info) and GetInfoData.
	''' </summary>
	Public Overridable Property Cod_pes As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes), Value)
		End Set
	End Property

	''' <summary>
	''' Nome_pes has the widest text parameter, VarChar of 150. The property itself takes any
	''' length.
	''' </summary>
	Public Overridable Property Nome_pes As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column treated as optional by both copy methods: a null on the info becomes a null
	''' in the row, and a null row value is left out of the info.
	''' </summary>
	Public Overridable Property Reintegrado As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado), Value)
		End Set
	End Property

	''' <summary>
	''' Required by ValidaDadosNotNull, like TipoFolha and Tipo_PD. Its parameter is VarChar of 47.
	''' </summary>
	Public Overridable Property Tipo As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo), Value)
		End Set
	End Property

	''' <summary>
	''' Ord is copied with no null test by AddNew(info) and GetInfoData.
	''' </summary>
	Public Overridable Property Ord As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Ord, ColumnNames.Ord))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Ord, ColumnNames.Ord), Value)
		End Set
	End Property

	''' <summary>
	''' VarChar of 50 on the parameter side. It is optional in both copy methods.
	''' </summary>
	Public Overridable Property DescCap As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap), Value)
		End Set
	End Property

	''' <summary>
	''' An optional date. AddNew(info) writes null here when the info's column is null, and
	''' GetInfoData skips it when the row's column is null.
	''' </summary>
	Public Overridable Property DataPgto As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column that neither copy method tests for null, so a null row value reaches
	''' GetInteger when GetInfoData reads it.
	''' </summary>
	Public Overridable Property NumCapRH As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH), Value)
		End Set
	End Property

	''' <summary>
	''' NumResFer and Tipo_RatRes are Byte properties over TinyInt parameters, so values run
	''' from 0 to 255.
	''' </summary>
	Public Overridable Property NumResFer As System.Byte
		Get
			' GetByte returns a Byte, so values run from 0 to 255. Text set through s_NumResFer
			' goes through SetByteAsString before reaching the setter below.
			Return MyBase.GetByte(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer), Value)
		End Set
	End Property

	''' <summary>
	''' Optional date. Both copy methods test it for null, unlike DataFolha.
	''' </summary>
	Public Overridable Property DataAnoAqFerias As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias), Value)
		End Set
	End Property

	''' <summary>
	''' Same optional DateTime pattern as DataAnoAqFerias, with its own slot and column name.
	''' </summary>
	Public Overridable Property DataRetorno As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column that both copy methods treat as optional.
	''' </summary>
	Public Overridable Property NumReintegracao As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao), Value)
		End Set
	End Property

	''' <summary>
	''' Optional date, with a DateTime parameter of size 0 in Parameters.
	''' </summary>
	Public Overridable Property DataRescisao As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean over a Bit parameter. The copy methods carry it across without a null test, so only
	''' s_ContabilizaPagadora_CapEmp can report a null here.
	''' </summary>
	Public Overridable Property ContabilizaPagadora_CapEmp As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp), Value)
		End Set
	End Property

	''' <summary>
	''' Byte over a TinyInt parameter, like NumResFer. Unlike NumResFer, it is tested for null in
	''' both copy methods.
	''' </summary>
	Public Overridable Property Tipo_RatRes As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes), Value)
		End Set
	End Property

	''' <summary>
	''' The last column in every list in this class: properties, parameters, names and field slots
	''' all end with Complementar_Res.
	''' </summary>
	Public Overridable Property Complementar_Res As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res), Value)
		End Set
	End Property


	''' <summary>
	''' Text form of Liquido. A null column reads as String.Empty, and assigning String.Empty
	''' stores null.
	''' </summary>
	Public Overridable Property s_Liquido As String
		Get
			' Checked before GetField so that a null column is never converted to Integer
			' text.
			If MyBase.IsColumnNull(ColumnNames.Liquido) Then
				' String.Empty is the single text that stands for null. For that reason the setter
				' below treats it as a request to clear the column.
				Return String.Empty
			End If
			' The text form of a non-null value is decided by GetIntegerAsString.
			' SetIntegerAsString must accept that same form for a value to survive a round trip
			' through s_Liquido.
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Liquido, ColumnNames.Liquido))
		End Get
		Set
			' An empty string never reaches SetIntegerAsString. Any other text is parsed there
			' and stored through the typed Liquido setter.
			If (String.Empty = value) Then
				' SetColumnNull is keyed by the column name alone and does not use the fields slot
				' that the typed properties pass to GetField.
				MyBase.SetColumnNull(ColumnNames.Liquido)
			Else
				' The parsed value is assigned through Me.Liquido rather than a base setter. A
				' derived class that overrides Liquido therefore also sees writes made as text.
				Me.Liquido = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaLot As String
		Get
			' Null is tested by column name on the current row, before any conversion, so a null
			' never reaches GetShortAsString.
			If MyBase.IsColumnNull(ColumnNames.EmpresaLot) Then
				Return String.Empty
			End If
			' GetShortAsString formats the Int16 from GetField. The exact text is decided there.
			Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.EmpresaLot)
			Else
				' SetShortAsString returns the value that is then assigned to the Int16 property,
				' so its result must fit -32768 to 32767.
				Me.EmpresaLot = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaContab As String
		Get
			' Same three-way handling as s_EmpresaLot: null gives String.Empty, and any other
			' value gives its text.
			If MyBase.IsColumnNull(ColumnNames.EmpresaContab) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.EmpresaContab)
			Else
				' Text is parsed first and then stored through the typed EmpresaContab setter. Any
				' override of EmpresaContab runs for text writes as well.
				Me.EmpresaContab = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaPagamento As String
		Get
			' A null EmpresaPagamento, as AddNew(info) may write it, reads here as String.Empty.
			If MyBase.IsColumnNull(ColumnNames.EmpresaPagamento) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.EmpresaPagamento)
			Else
				' Empty text clears the column, and other text is parsed as an Int16.
				Me.EmpresaPagamento = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaProc As String
		Get
			' Checked by name before GetField is called for the value.
			If MyBase.IsColumnNull(ColumnNames.EmpresaProc) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.EmpresaProc)
			Else
				' Parsed by SetShortAsString and assigned through the overridable EmpresaProc
				' property.
				Me.EmpresaProc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns the round trip maps empty to null. An empty ObraLot therefore cannot
	''' be stored through s_ObraLot: it is written as null and reads back as String.Empty.
	''' </summary>
	Public Overridable Property s_ObraLot As String
		Get
			' The null test comes first, so GetStringAsString only ever sees a column that holds a
			' value.
			If MyBase.IsColumnNull(ColumnNames.ObraLot) Then
				Return String.Empty
			End If
			' GetStringAsString receives the field from GetField, and the string it returns is the
			' text of this property.
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.ObraLot)
			Else
				' Apart from empty text, which becomes null, the value passes through
				' SetStringAsString into the typed ObraLot setter.
				Me.ObraLot = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraContab As String
		Get
			' Same null handling as s_ObraLot, with the same consequence: an empty string stored
			' through this property reads back as String.Empty only because it was written as
			' null.
			If MyBase.IsColumnNull(ColumnNames.ObraContab) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.ObraContab)
			Else
				' Stored through the typed ObraContab setter after SetStringAsString.
				Me.ObraContab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraPagamento As String
		Get
			' A null ObraPagamento gives String.Empty here, while the typed ObraPagamento getter
			' has no such test.
			If MyBase.IsColumnNull(ColumnNames.ObraPagamento) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.ObraPagamento)
			Else
				' Only non-empty text reaches SetStringAsString.
				Me.ObraPagamento = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraProc As String
		Get
			' The last of the four Obra text properties. All four follow the same
			' empty-equals-null rule.
			If MyBase.IsColumnNull(ColumnNames.ObraProc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.ObraProc)
			Else
				' Goes through the typed ObraProc setter, so the stored value is whatever
				' SetStringAsString returns for this text.
				Me.ObraProc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' GetDateTimeAsString and SetDateTimeAsString must agree on the text form for a date to
	''' round-trip through s_DataFolha.
	''' </summary>
	Public Overridable Property s_DataFolha As String
		Get
			' Unlike the typed DataFolha getter, this one reports a null column as String.Empty
			' instead of converting it.
			If MyBase.IsColumnNull(ColumnNames.DataFolha) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.DataFolha)
			Else
				' Text dates are parsed by SetDateTimeAsString and then assigned through the typed
				' DataFolha property.
				Me.DataFolha = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoFolha As String
		Get
			' TipoFolha is required in info validation, but this text property still maps a null
			' column to String.Empty.
			If MyBase.IsColumnNull(ColumnNames.TipoFolha) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.TipoFolha)
			Else
				' Clearing TipoFolha through empty text is possible here, because validation
				' applies only to info objects.
				Me.TipoFolha = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor As String
		Get
			' Double columns follow the same null-first rule as the others.
			If MyBase.IsColumnNull(ColumnNames.Valor) Then
				Return String.Empty
			End If
			' The text of the number comes from GetDoubleAsString. Any formatting choices are made
			' there, not here.
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor, ColumnNames.Valor))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Valor)
			Else
				' SetDoubleAsString must accept the text GetDoubleAsString produces for a Valor to
				' round-trip.
				Me.Valor = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_Pag As String
		Get
			' Same handling as s_Valor, for the second Double column.
			If MyBase.IsColumnNull(ColumnNames.Valor_Pag) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Valor_Pag)
			Else
				' Parsed as a Double and stored through the typed Valor_Pag setter.
				Me.Valor_Pag = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CAP As String
		Get
			' A null CAP reads as String.Empty, the same result as the empty string that was used
			' to clear it.
			If MyBase.IsColumnNull(ColumnNames.CAP) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP, ColumnNames.CAP))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.CAP)
			Else
				' Assigned with Me.CAP, the same explicit form the copy methods use for this
				' column.
				Me.CAP = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_PD As String
		Get
			' Tipo_PD is required on info objects, but this text path can still clear it to null.
			If MyBase.IsColumnNull(ColumnNames.Tipo_PD) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Tipo_PD)
			Else
				' The text is stored as given after SetStringAsString, with no check against the
				' one-character parameter width.
				Me.Tipo_PD = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean columns follow the same rule, so s_Retencao_PD has three states: String.Empty
	''' for null, plus the text GetBooleanAsString gives for each value.
	''' </summary>
	Public Overridable Property s_Retencao_PD As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Retencao_PD) Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Retencao_PD)
			Else
				' Any non-empty text is handed to SetBooleanAsString. Only String.Empty clears the
				' column.
				Me.Retencao_PD = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodProvDesc As String
		Get
			' The Int16 CodProvDesc column follows the same rule as the Empresa columns.
			If MyBase.IsColumnNull(ColumnNames.CodProvDesc) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.CodProvDesc)
			Else
				' Parsed as an Int16 and stored through the typed CodProvDesc setter.
				Me.CodProvDesc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc As String
		Get
			' Null check by column name comes first, as in every text property here.
			If MyBase.IsColumnNull(ColumnNames.NumProc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc, ColumnNames.NumProc))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.NumProc)
			Else
				' Integer text goes through SetIntegerAsString before the typed NumProc setter.
				Me.NumProc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProcPDC As String
		Get
			' Same Integer handling as s_NumProc.
			If MyBase.IsColumnNull(ColumnNames.NumProcPDC) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcPDC, ColumnNames.NumProcPDC))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.NumProcPDC)
			Else
				Me.NumProcPDC = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Cod_pes is copied without null tests by the copy methods, but this text path can still read
	''' or write a null.
	''' </summary>
	Public Overridable Property s_Cod_pes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Cod_pes) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Cod_pes)
			Else
				Me.Cod_pes = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Nome_pes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Nome_pes) Then
				Return String.Empty
			End If
			' Text read back through GetStringAsString for the widest string column.
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Nome_pes)
			Else
				Me.Nome_pes = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Reintegrado As String
		Get
			' Reintegrado is an Integer column, so its text is handled by the Integer pair of
			' helpers.
			If MyBase.IsColumnNull(ColumnNames.Reintegrado) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Reintegrado)
			Else
				Me.Reintegrado = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo As String
		Get
			' Tipo is required on info objects. Through this property a null still reads as
			' String.Empty.
			If MyBase.IsColumnNull(ColumnNames.Tipo) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Tipo)
			Else
				' Clearing Tipo here writes null, a state that ValidaDadosNotNull would reject on
				' an info.
				Me.Tipo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ord As String
		Get
			' Ord is an Integer column with the same text rule.
			If MyBase.IsColumnNull(ColumnNames.Ord) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Ord, ColumnNames.Ord))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Ord)
			Else
				Me.Ord = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescCap As String
		Get
			' Optional string column, VarChar of 50 on the parameter side.
			If MyBase.IsColumnNull(ColumnNames.DescCap) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.DescCap)
			Else
				Me.DescCap = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataPgto As String
		Get
			' Dates are formatted by GetDateTimeAsString only when the column is not null.
			If MyBase.IsColumnNull(ColumnNames.DataPgto) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.DataPgto)
			Else
				' The parsed date is stored through the typed DataPgto setter.
				Me.DataPgto = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRH As String
		Get
			' NumCapRH is never tested for null by the copy methods, but this text path tests it.
			If MyBase.IsColumnNull(ColumnNames.NumCapRH) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.NumCapRH)
			Else
				Me.NumCapRH = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumResFer As String
		Get
			' Byte columns use GetByteAsString for their text.
			If MyBase.IsColumnNull(ColumnNames.NumResFer) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.NumResFer)
			Else
				' The text must parse to 0 to 255 to fit the Byte property it is assigned to.
				Me.NumResFer = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAnoAqFerias As String
		Get
			' Same date handling as s_DataPgto.
			If MyBase.IsColumnNull(ColumnNames.DataAnoAqFerias) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.DataAnoAqFerias)
			Else
				' Parsed by SetDateTimeAsString and stored through the typed setter.
				Me.DataAnoAqFerias = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataRetorno As String
		Get
			' Null check first, then conversion of the date to text.
			If MyBase.IsColumnNull(ColumnNames.DataRetorno) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.DataRetorno)
			Else
				Me.DataRetorno = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer column with the standard null-first text handling.
	''' </summary>
	Public Overridable Property s_NumReintegracao As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumReintegracao) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.NumReintegracao)
			Else
				Me.NumReintegracao = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataRescisao As String
		Get
			' Same optional-date handling as the other DateTime text properties.
			If MyBase.IsColumnNull(ColumnNames.DataRescisao) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.DataRescisao)
			Else
				Me.DataRescisao = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ContabilizaPagadora_CapEmp As String
		Get
			' Boolean text for a column that the copy methods copy without null tests.
			If MyBase.IsColumnNull(ColumnNames.ContabilizaPagadora_CapEmp) Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.ContabilizaPagadora_CapEmp)
			Else
				' Non-empty text is parsed by SetBooleanAsString and stored through the typed
				' setter.
				Me.ContabilizaPagadora_CapEmp = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_RatRes As String
		Get
			' The second Byte column, with the same text rules as s_NumResFer.
			If MyBase.IsColumnNull(ColumnNames.Tipo_RatRes) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Tipo_RatRes)
			Else
				' Parsed text must give 0 to 255 for the Byte property.
				Me.Tipo_RatRes = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Complementar_Res As String
		Get
			' The last text property. Like the others, it reports null as String.Empty.
			If MyBase.IsColumnNull(ColumnNames.Complementar_Res) Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res))
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Complementar_Res)
			Else
				' Non-empty text is parsed as a Boolean and stored through the typed
				' Complementar_Res setter.
				Me.Complementar_Res = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' The clause is created on first access and then reused. Where-parameters cached inside it
	''' therefore survive between calls until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If (_whereClause Is Nothing) Then
				' The clause receives Me, so its tear-off can reach this entity's Query and
				' QuerySource at each registration.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	''' <summary>
	''' Nothing until Where is first read. Nothing in this class sets it back, so the clause object
	''' lives as long as the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Same lazy single instance as Where. Aggregate parameters cached in it persist until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If (_aggregateClause Is Nothing) Then
				' Built with Me, the same way as the where clause, so aggregate parameters go to
				' this entity's Query.
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	''' <summary>
	''' Nothing until Aggregate is first read. After that, the same clause is returned for the
	''' entity's lifetime.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	#Region "Where Clause"
	''' <summary>
	''' Hidden from COM, like the other nested helper classes.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Only the entity's Query and QuerySource are used, to register conditions against
		''' this entity's view.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' TearOff is created once per clause. Each of its properties registers a new parameter
		''' on every read, unlike the cached ones further down.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' Created with Me, so the tear-off reaches the entity through this clause. A
					' single tear-off serves the clause for its whole lifetime.
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

	#Region "TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				' The tear-off keeps the clause rather than the entity and reaches the entity
				' through _clause._entity at each registration.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read builds a new equality parameter and adds it to the entity's query.
			''' Reading TearOff.Liquido twice adds two conditions on Liquido, which is the way
			''' to put more than one condition on the same column.
			''' </summary>
			Public ReadOnly Property Liquido() As WhereParameter
				Get
					' Parameters.Liquido is built fresh on each call, so this where-parameter
					' shares no parameter object with any command.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Liquido, Parameters.Liquido, WhereParameter.Operand.Equal)
					' AddWhereParemeter receives QuerySource as well as the parameter. The
					' condition is therefore tied to the view name current at the moment of the
					' read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					' The object returned is the very one passed to AddWhereParemeter.
					Return parametro
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As WhereParameter
				Get
					' Same shape as Liquido: column name, a freshly built typed parameter, and
					' Operand.Equal as the starting operator.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ObraLot() As WhereParameter
				Get
					' ColumnNames.ObraLot and Parameters.ObraLot must name the same column. The
					' parameter brings its VarChar type and width of 5 into the condition.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ObraLot, Parameters.ObraLot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ObraContab() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ObraContab, Parameters.ObraContab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ObraProc() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ObraProc, Parameters.ObraProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataFolha() As WhereParameter
				Get
					' The DataFolha condition carries a DateTime parameter of size 0.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataFolha, Parameters.DataFolha, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoFolha, Parameters.TipoFolha, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Valor() As WhereParameter
				Get
					' The Valor condition uses the adDouble parameter built with 38 and 6, not a
					' SqlDbType.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Valor, Parameters.Valor, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CAP() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CAP, Parameters.CAP, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As WhereParameter
				Get
					' A Bit parameter, so this condition is on a Boolean column.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumProc() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumProc, Parameters.NumProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumProcPDC() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumProcPDC, Parameters.NumProcPDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Cod_pes, Parameters.Cod_pes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As WhereParameter
				Get
					' Nome_pes conditions carry the VarChar 150 parameter.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Nome_pes, Parameters.Nome_pes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Reintegrado, Parameters.Reintegrado, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Tipo() As WhereParameter
				Get
					' The Tipo condition carries the VarChar 47 parameter.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Tipo, Parameters.Tipo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Ord() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Ord, Parameters.Ord, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DescCap() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DescCap, Parameters.DescCap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataPgto() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataPgto, Parameters.DataPgto, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumCapRH, Parameters.NumCapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumResFer() As WhereParameter
				Get
					' The parameter here is TinyInt, matching the Byte property NumResFer.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumResFer, Parameters.NumResFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataRetorno, Parameters.DataRetorno, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataRescisao, Parameters.DataRescisao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As WhereParameter
				Get
					' The last tear-off property. All 35 columns of the view have one, in the same
					' order as CreateParameters.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			''' <summary>
			''' Back reference to the owning clause, used to reach the entity's Query and
			''' QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
	#End Region	

		''' <summary>
		''' The first read registers the condition through TearOff. Later reads return the same
		''' parameter without adding another, so Where.Liquido can be read any number of times
		''' for one condition.
		''' </summary>
		Public ReadOnly Property Liquido() As WhereParameter 
			Get
				If _Liquido_W Is Nothing Then
					_Liquido_W = TearOff.Liquido
				End If
				Return _Liquido_W
			End Get
		End Property

		''' <summary>
		''' Where.EmpresaLot adds one condition however often it is read, while each read of
		''' TearOff.EmpresaLot adds another. Reading Where.EmpresaLot once and TearOff.EmpresaLot
		''' once leaves two conditions on EmpresaLot.
		''' </summary>
		Public ReadOnly Property EmpresaLot() As WhereParameter 
			Get
				If _EmpresaLot_W Is Nothing Then
					' The first read delegates to the tear-off, so registration happens exactly
					' once here, at the moment of that first read.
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
				' A condition on Valor is registered only when Where.Valor is first read. Columns
				' never read add nothing to the query.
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

		Public ReadOnly Property NumProcPDC() As WhereParameter 
			Get
				If _NumProcPDC_W Is Nothing Then
					_NumProcPDC_W = TearOff.NumProcPDC
				End If
				Return _NumProcPDC_W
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
		''' Each field stays Nothing until its property is first read, and WhereClauseReset sets
		''' them all back.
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
		Private _NumProcPDC_W As WhereParameter = Nothing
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
		''' Both steps are needed. Clearing the caches alone would leave the conditions in the
		''' query. Flushing alone would leave cached parameters that are no longer registered,
		''' and a later read would return one that filters nothing.
		''' </summary>
		Public Sub WhereClauseReset()

			' All 35 caches are cleared one by one. A column added to the clause needs its field
			' cleared here too, or its old parameter would be returned after the flush.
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
			_NumProcPDC_W = Nothing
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
			' Runs after the caches are cleared, so the next property read registers a fresh
			' parameter in the now empty query.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the where-parameters.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created on first TearOff read. WhereClauseReset leaves it in place, since the tear-off
		''' holds no parameters of its own.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class	
	#End Region	

	#Region "Aggregate Clause"
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			' The entity is kept so that each aggregate tear-off read can reach its Query.
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' One tear-off per aggregate clause, created on first read and kept across
					' AggregateClauseReset.
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

	#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				' Holds the clause, through which the entity's Query is reached.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Like the where tear-off, each read appends a new aggregate parameter to the
			''' query.
			''' </summary>
			Public ReadOnly Property Liquido() As AggregateParameter
				Get
					' Built with only a column name and a parameter. No operand is passed, unlike
					' the where parameters.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Liquido, Parameters.Liquido)
					' AddAggregateParameter takes only the parameter, with no QuerySource, unlike
					' AddWhereParemeter in the where tear-off.
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ObraLot() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ObraLot, Parameters.ObraLot)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ObraContab() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ObraContab, Parameters.ObraContab)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ObraProc() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc, Parameters.ObraProc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataFolha() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha, Parameters.DataFolha)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoFolha, Parameters.TipoFolha)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Valor() As AggregateParameter
				Get
					' The Valor aggregate carries the same adDouble parameter as the where
					' condition on Valor.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Valor, Parameters.Valor)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CAP() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CAP, Parameters.CAP)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumProc() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumProc, Parameters.NumProc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumProcPDC() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumProcPDC, Parameters.NumProcPDC)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pes, Parameters.Cod_pes)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Nome_pes, Parameters.Nome_pes)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Reintegrado, Parameters.Reintegrado)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Tipo() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo, Parameters.Tipo)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Ord() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Ord, Parameters.Ord)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DescCap() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DescCap, Parameters.DescCap)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataPgto() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto, Parameters.DataPgto)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH, Parameters.NumCapRH)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumResFer() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumResFer, Parameters.NumResFer)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno, Parameters.DataRetorno)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataRescisao, Parameters.DataRescisao)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As AggregateParameter
				Get
					' The last aggregate tear-off property, matching the last column in every
					' other list.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
	#End Region	

		''' <summary>
		''' Cached per clause. The field names end in _W like those of WhereClause, but these
		''' hold AggregateParameter objects.
		''' </summary>
		Public ReadOnly Property Liquido() As AggregateParameter 
			Get
				' Reading Aggregate.Liquido twice adds one aggregate parameter. Reading
				' Aggregate.TearOff.Liquido twice adds two.
				If _Liquido_W Is Nothing Then
					' Registration happens through the tear-off only on this first read.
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

		Public ReadOnly Property NumProcPDC() As AggregateParameter 
			Get
				If _NumProcPDC_W Is Nothing Then
					_NumProcPDC_W = TearOff.NumProcPDC
				End If
				Return _NumProcPDC_W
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
		''' Same lazy cache as in WhereClause, cleared by AggregateClauseReset.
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
		Private _NumProcPDC_W As AggregateParameter = Nothing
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
		''' Same two-step reset as WhereClauseReset, applied to the aggregate list.
		''' </summary>
		Public Sub AggregateClauseReset()

			' The same 35 fields as in the where clause are cleared, each of them holding an
			' AggregateParameter.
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
			_NumProcPDC_W = Nothing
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
			' Flushed after the caches are cleared, as in WhereClauseReset. The where conditions
			' in the query are left untouched by this reset.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the aggregate parameters.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	
	#End Region	

   	''' <summary>
   	''' One MyFields instance per entity, shared by all typed properties.
   	''' </summary>
   	Private fields As New MyFields()

	''' <summary>
	''' Overrides the base command factory. This method appends the parameters and sets the text,
	''' but assigns no parameter values.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' A new Command is built per call, so nothing from an earlier insert is carried over.
		Dim cmd As UAUADODB.Command = New CommandClass()
		' campos collects the bracketed column list and valores the matching "?" markers. Both
		' grow in the same loop.
		Dim campos As StringBuilder = New StringBuilder
		Dim valores As StringBuilder = New StringBuilder
		' The INSERT runs as plain SQL text with positional "?" markers.
		cmd.CommandType = CommandTypeEnum.adCmdText

           ' CreateParameters must run before the loop below. With no parameters, Length - 1
           ' would be -1 and both ToString calls would throw.
           Me.CreateParameters(cmd)

           ' Column names are taken from the parameter names. Each name in Parameters must
           ' therefore equal the view column once the "@" is removed; "@Valor_Pag" becomes
           ' "[Valor_Pag]". Replace removes every "@" in the name, not just the leading one.
           For Each param As UAUADODB.Parameter In cmd.Parameters
			' Square brackets make each name a delimited identifier, so a name that is a reserved
			' word still parses as a column.
			campos.Append("[")
			campos.Append(param.Name.Replace("@", ""))
			campos.Append("],")
			' One "?" per parameter, with no name, so values bind by position alone.
			valores.Append("?,")
		Next

		' The column list and the "?" list are built from cmd.Parameters in one loop. The Nth
		' column therefore always lines up with the Nth placeholder and the Nth parameter
		' value. ToString(0, Length - 1) drops the trailing comma. With the 35 parameters from
		' CreateParameters the text becomes "[Liquido],[EmpresaLot],...,[Complementar_Res]"
		' and "?,?,...,?" with 35 marks.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))

		' The command carries 35 parameters, with the text built from their names.
		Return (cmd)
	End Function
	
	''' <summary>
	''' Uses the same parameter list and order as the insert. The SQL text itself comes from
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		' A fresh Command on each call, as in the insert, so no state carries over between
		' updates.
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

           ' The parameters are appended before GetSQLUpdate runs, since it receives
           ' cmd.Parameters to build the text from.
           Me.CreateParameters(cmd)

		' GetSQLUpdate receives the parameter collection, so its output depends on the names and
		' order set by CreateParameters.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return (cmd)
	End Function
	
	''' <summary>
	''' Only the command text is built here; the key comparison comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim campos As StringBuilder = New StringBuilder
		Dim cmd As UAUADODB.Command = New CommandClass()
		' CreateParameters is not called for the delete, so cmd holds no parameters from this
		' class when CriaDeclaracaoParametros reads it.
		cmd.CommandType = CommandTypeEnum.adCmdText
		' CommandText is assigned here and the DELETE is appended below with &=. The text from
		' CriaDeclaracaoParametros therefore always comes first, and swapping the two steps
		' would put it after the statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The whole WHERE part comes from GetWherePrimaryKey. This method adds no column
		' filter of its own.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		' The delete text is the declaration text followed by the DELETE statement.
		Return ( cmd)
	End Function
	
   	''' <summary>
   	''' The append order here is the positional order of the "?" markers in the insert text, and
   	''' the order GetSQLUpdate receives. Adding, removing or moving a column means editing this
   	''' list, Parameters, ColumnNames, VwContab_RescisaoRubricaColumnNames and the copy code in
   	''' AddNew and GetInfoData together.
   	''' </summary>
   	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
   	    ' Liquido is appended first, so it is column 1 of the insert list and binds to the first
   	    ' "?" marker.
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
   	    cmd.Parameters.Append(Parameters.Valor)	
   	    ' Valor_Pag is the 13th append, and its value fills the 13th marker of the insert.
   	    cmd.Parameters.Append(Parameters.Valor_Pag)	
   	    cmd.Parameters.Append(Parameters.CAP)	
   	    cmd.Parameters.Append(Parameters.Tipo_PD)	
   	    cmd.Parameters.Append(Parameters.Retencao_PD)	
   	    cmd.Parameters.Append(Parameters.CodProvDesc)	
   	    cmd.Parameters.Append(Parameters.NumProc)	
   	    cmd.Parameters.Append(Parameters.NumProcPDC)	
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
   	    ' Complementar_Res is the 35th and last append. Its entry is the one followed by the
   	    ' trailing comma that GetInsertCommand cuts off.
   	    cmd.Parameters.Append(Parameters.Complementar_Res)	
	End Sub

	''' <summary>
	''' Positions the cursor by zero-based index. Index 0 or below goes to the first row. Index
	''' 2 makes two MoveNext calls from the first row and lands on the third.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' An index at or past RowCount moves RowCount - 1 times from the first row. For
		' example, RowCount 3 and Index 7 gives two moves, leaving the cursor on the last
		' row.
		If Index >= MyBase.RowCount Then
			' Rewind puts the cursor on the first row before counting moves, so the landing row
			' depends only on Index, not on where the cursor was.
			MyBase.Rewind()
			' With RowCount 1 the range 0 To -1 is empty. With RowCount 0, every non-negative
			' Index comes here and also makes no move.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Negative indexes are treated like 0 and land on the first row.
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Index - 1 as the upper bound gives exactly Index moves, so Index 1 makes one move,
			' to the second row.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' AddNew, Insert and Alter all call this before touching any row or command. It currently
	''' checks only the required fields in ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados(ByVal objVwContab_RescisaoRubricaInfo As VwContab_RescisaoRubricaInfo)
		Try
			' All checks live in ValidaDadosNotNull. This wrapper only passes its exceptions on.
			ValidaDadosNotNull(objVwContab_RescisaoRubricaInfo)
		Catch ex As Exception
			' Throw alone rethrows the same exception with its stack. Callers therefore still
			' catch ExceptionValoresInvalidos unchanged.
			Throw
		End Try
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objVwContab_RescisaoRubricaInfo As VwContab_RescisaoRubricaInfo)
		' Starts empty. Each failed check appends a name and a comma, and a value still empty
		' after all four checks means the info passed.
		Dim camposInvalidos As String = ""
		Try
			' CDate("#12:00:00 AM#") is midnight on the first day of the DateTime range, which
			' is also the value of a DateTime never assigned. A DataFolha left unset therefore
			' counts as missing. A real date at midnight passes, because its date part
			' differs.
			If objVwContab_RescisaoRubricaInfo.DataFolha = CDate("#12:00:00 AM#") Then
				camposInvalidos &= "DataFolha,"
			End If
			' Only Nothing is rejected. An empty string passes this check and is written to
			' the row.
			If objVwContab_RescisaoRubricaInfo.TipoFolha Is Nothing Then
				camposInvalidos &= "TipoFolha,"
			End If
			If objVwContab_RescisaoRubricaInfo.Tipo_PD Is Nothing Then
				camposInvalidos &= "Tipo_PD,"
			End If
			If objVwContab_RescisaoRubricaInfo.Tipo Is Nothing Then
				camposInvalidos &= "Tipo,"
			End If
			' Every missing field is collected before the throw, so one exception names all of
			' them, each followed by a comma. For example, "TipoFolha,Tipo," is produced when
			' both are Nothing.
			If camposInvalidos <> "" Then
				' The name list keeps its trailing comma when passed to ExceptionValoresInvalidos.
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			' A Nothing info throws NullReferenceException at the first property read, and that
			' exception passes out here unchanged, like the validation one.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies an info object into the loaded rows. When rows are already loaded, it first looks
	''' for one with the same key and overwrites it in place. A new row is added only when that
	''' lookup ends at EOF or nothing is loaded. Validation runs first, so an info missing a
	''' required field adds and changes no row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVwContab_RescisaoRubricaInfo As VwContab_RescisaoRubricaInfo)
		Try
			' Validation throws before any cursor move, so a rejected info leaves the current row
			' where it was.
			ValidaDados(objVwContab_RescisaoRubricaInfo)
			' FindByPrimaryKey is skipped on an empty set, so the first call on a fresh entity
			' always adds a row.
			If MyBase.RowCount <> 0 Then
				' The lookup can move the cursor. The copy below writes into whichever row is
				' current once this branch ends.
				MyBase.FindByPrimaryKey(objVwContab_RescisaoRubricaInfo)
				' DefaultView is cast to RecordsetClass to read EOF after the lookup. EOF
				' means no loaded row has that key.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Reached only when the lookup ended at EOF. The assignments below then write
					' to the current row, whichever branch ran.
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Columns assigned without an IsColumnNull check receive whatever the info's
			' property returns and are never set to null from here. These are Liquido,
			' DataFolha, TipoFolha, Tipo_PD, Retencao_PD, CodProvDesc, Cod_pes, Tipo, Ord,
			' NumCapRH, NumResFer and ContabilizaPagadora_CapEmp.
			Liquido = objVwContab_RescisaoRubricaInfo.Liquido
			' Optional columns are checked on the info first, so a null there is written as
			' null instead of going through the typed setter.
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().EmpresaLot) Then
				' The column name comes from the info's ColumnNames() and is applied to this
				' entity's row, so both must spell EmpresaLot the same way.
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().EmpresaLot)
			Else
				EmpresaLot = objVwContab_RescisaoRubricaInfo.EmpresaLot
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().EmpresaContab) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().EmpresaContab)
			Else
				EmpresaContab = objVwContab_RescisaoRubricaInfo.EmpresaContab
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().EmpresaPagamento) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().EmpresaPagamento)
			Else
				EmpresaPagamento = objVwContab_RescisaoRubricaInfo.EmpresaPagamento
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().EmpresaProc) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().EmpresaProc)
			Else
				EmpresaProc = objVwContab_RescisaoRubricaInfo.EmpresaProc
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().ObraLot) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().ObraLot)
			Else
				ObraLot = objVwContab_RescisaoRubricaInfo.ObraLot
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().ObraContab) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().ObraContab)
			Else
				ObraContab = objVwContab_RescisaoRubricaInfo.ObraContab
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().ObraPagamento) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().ObraPagamento)
			Else
				ObraPagamento = objVwContab_RescisaoRubricaInfo.ObraPagamento
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().ObraProc) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().ObraProc)
			Else
				ObraProc = objVwContab_RescisaoRubricaInfo.ObraProc
			End If
			' DataFolha and TipoFolha have just passed validation, so they are copied without
			' a null check.
			DataFolha = objVwContab_RescisaoRubricaInfo.DataFolha
			TipoFolha = objVwContab_RescisaoRubricaInfo.TipoFolha
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Valor) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Valor)
			Else
				Valor = objVwContab_RescisaoRubricaInfo.Valor
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Valor_Pag) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Valor_Pag)
			Else
				Valor_Pag = objVwContab_RescisaoRubricaInfo.Valor_Pag
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().CAP) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().CAP)
			Else
				' Me.CAP names this entity's CAP property explicitly.
				Me.CAP = objVwContab_RescisaoRubricaInfo.CAP
			End If
			' Tipo_PD was checked against Nothing in validation. Retencao_PD and CodProvDesc
			' are copied unconditionally alongside it.
			Tipo_PD = objVwContab_RescisaoRubricaInfo.Tipo_PD
			Retencao_PD = objVwContab_RescisaoRubricaInfo.Retencao_PD
			CodProvDesc = objVwContab_RescisaoRubricaInfo.CodProvDesc
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().NumProc) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().NumProc)
			Else
				NumProc = objVwContab_RescisaoRubricaInfo.NumProc
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().NumProcPDC) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().NumProcPDC)
			Else
				NumProcPDC = objVwContab_RescisaoRubricaInfo.NumProcPDC
			End If
			' Cod_pes is copied without a null check, like the other required columns.
			Cod_pes = objVwContab_RescisaoRubricaInfo.Cod_pes
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Nome_pes) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Nome_pes)
			Else
				Nome_pes = objVwContab_RescisaoRubricaInfo.Nome_pes
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Reintegrado) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Reintegrado)
			Else
				Reintegrado = objVwContab_RescisaoRubricaInfo.Reintegrado
			End If
			' Tipo has passed the Nothing check in validation. Ord, on the next line, is copied
			' with no check at all.
			Tipo = objVwContab_RescisaoRubricaInfo.Tipo
			Ord = objVwContab_RescisaoRubricaInfo.Ord
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().DescCap) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().DescCap)
			Else
				DescCap = objVwContab_RescisaoRubricaInfo.DescCap
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().DataPgto) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().DataPgto)
			Else
				DataPgto = objVwContab_RescisaoRubricaInfo.DataPgto
			End If
			NumCapRH = objVwContab_RescisaoRubricaInfo.NumCapRH
			' NumCapRH and NumResFer are copied as they are; a null in the info is not carried
			' across here.
			NumResFer = objVwContab_RescisaoRubricaInfo.NumResFer
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().DataAnoAqFerias) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().DataAnoAqFerias)
			Else
				DataAnoAqFerias = objVwContab_RescisaoRubricaInfo.DataAnoAqFerias
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().DataRetorno) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().DataRetorno)
			Else
				DataRetorno = objVwContab_RescisaoRubricaInfo.DataRetorno
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().NumReintegracao) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().NumReintegracao)
			Else
				NumReintegracao = objVwContab_RescisaoRubricaInfo.NumReintegracao
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().DataRescisao) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().DataRescisao)
			Else
				DataRescisao = objVwContab_RescisaoRubricaInfo.DataRescisao
			End If
			ContabilizaPagadora_CapEmp = objVwContab_RescisaoRubricaInfo.ContabilizaPagadora_CapEmp
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Tipo_RatRes) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Tipo_RatRes)
			Else
				Tipo_RatRes = objVwContab_RescisaoRubricaInfo.Tipo_RatRes
			End If
			If objVwContab_RescisaoRubricaInfo.IsColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Complementar_Res) Then
				MyBase.SetColumnNull(objVwContab_RescisaoRubricaInfo.ColumnNames().Complementar_Res)
			Else
				Complementar_Res = objVwContab_RescisaoRubricaInfo.Complementar_Res
			End If
		Catch ex As Exception
			' A failure partway through, in the lookup or in a setter, leaves the columns already
			' written as they are, because nothing here undoes them.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base insert, so an info missing a required field never
	''' reaches a database command.
	''' </summary>
	Public Overloads Sub Insert(ByVal objVwContab_RescisaoRubricaInfo As VwContab_RescisaoRubricaInfo)
		Try
			ValidaDados(objVwContab_RescisaoRubricaInfo)
			' MyBase.Insert receives the info as given. The row copy done by AddNew(info) is not
			' involved.
			MyBase.Insert(objVwContab_RescisaoRubricaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validate first, then hand the info to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objVwContab_RescisaoRubricaInfo As VwContab_RescisaoRubricaInfo)
		Try
			ValidaDados(objVwContab_RescisaoRubricaInfo)
			' MyBase.Alter receives the same unchanged info that passed validation.
			MyBase.Alter(objVwContab_RescisaoRubricaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' The parameterless overload forwards a snapshot of the current row to Delete(info).
	''' </summary>
	Public Overloads Sub Delete()
		Try
			' GetInfoData returns an info with nothing copied when there is no current row, and
			' that info is still passed on to Delete(info).
			Dim objVwContab_RescisaoRubricaInfo As VwContab_RescisaoRubricaInfo = GetInfoData()
			Delete(objVwContab_RescisaoRubricaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' The base delete runs first. The loaded rows are then adjusted only when some remain, so
	''' an empty set skips the local lookup entirely.
	''' </summary>
	Public Overloads Sub Delete(ByVal objVwContab_RescisaoRubricaInfo As VwContab_RescisaoRubricaInfo)
		Dim objVwContab_RescisaoRubrica As New VwContab_RescisaoRubrica()
		Try
			' The base delete runs before any local lookup, so if it throws, the loaded rows and
			' the cursor are left as they were.
			MyBase.Delete(objVwContab_RescisaoRubricaInfo)
			' RowCount is read after the base delete has run.
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored afterwards. The caller keeps its place among the remaining rows.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As VwContab_RescisaoRubricaInfo = objVwContab_RescisaoRubricaInfo
				' objInfo is the argument under another name, so the lookup uses the key values of
				' the info that was just deleted.
				MyBase.FindByPrimaryKey(objInfo)
				' EOF after the lookup means no matching loaded row, so nothing is removed
				' from the local set.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' The delete is applied only to the current row, the one FindByPrimaryKey has
					' just positioned on.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					' AcceptChanges acts on the row the Delete above just used. Moving the
					' cursor between the two calls would apply it to another row.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Restoring runs whether or not a row was removed, in every case where the
				' position was saved above.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Returns a new info filled from the current row. When the recordset is at BOF or EOF
	''' (empty, or no current row), the fresh info is returned with nothing copied.
	''' </summary>
	Public Function GetInfoData() As VwContab_RescisaoRubricaInfo
		' A new info on each call, filled by property assignment. Changing the returned object
		' afterwards does not write to the row.
		Dim objInfo As New VwContab_RescisaoRubricaInfo()
		' Because of the AndAlso, the copy is skipped when either flag is set.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			' Required columns are copied from the row without a null check.
			objInfo.Liquido = Liquido
			' A null optional column is not copied, so the info keeps its own value for it.
			If Not MyBase.IsColumnNull(ColumnNames.EmpresaLot) Then
				objInfo.EmpresaLot = EmpresaLot
			End If
			If Not MyBase.IsColumnNull(ColumnNames.EmpresaContab) Then
				objInfo.EmpresaContab = EmpresaContab
			End If
			If Not MyBase.IsColumnNull(ColumnNames.EmpresaPagamento) Then
				objInfo.EmpresaPagamento = EmpresaPagamento
			End If
			If Not MyBase.IsColumnNull(ColumnNames.EmpresaProc) Then
				objInfo.EmpresaProc = EmpresaProc
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ObraLot) Then
				objInfo.ObraLot = ObraLot
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ObraContab) Then
				objInfo.ObraContab = ObraContab
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ObraPagamento) Then
				objInfo.ObraPagamento = ObraPagamento
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ObraProc) Then
				objInfo.ObraProc = ObraProc
			End If
			' DataFolha is read through GetDateTime with no null check, like the other
			' required columns.
			objInfo.DataFolha = DataFolha
			objInfo.TipoFolha = TipoFolha
			If Not MyBase.IsColumnNull(ColumnNames.Valor) Then
				objInfo.Valor = Valor
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Valor_Pag) Then
				objInfo.Valor_Pag = Valor_Pag
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CAP) Then
				objInfo.CAP = Me.CAP
			End If
			objInfo.Tipo_PD = Tipo_PD
			objInfo.Retencao_PD = Retencao_PD
			objInfo.CodProvDesc = CodProvDesc
			If Not MyBase.IsColumnNull(ColumnNames.NumProc) Then
				objInfo.NumProc = NumProc
			End If
			If Not MyBase.IsColumnNull(ColumnNames.NumProcPDC) Then
				objInfo.NumProcPDC = NumProcPDC
			End If
			objInfo.Cod_pes = Cod_pes
			If Not MyBase.IsColumnNull(ColumnNames.Nome_pes) Then
				objInfo.Nome_pes = Nome_pes
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Reintegrado) Then
				objInfo.Reintegrado = Reintegrado
			End If
			' Tipo and Ord are copied straight from the row, like the other required columns.
			objInfo.Tipo = Tipo
			objInfo.Ord = Ord
			If Not MyBase.IsColumnNull(ColumnNames.DescCap) Then
				objInfo.DescCap = DescCap
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataPgto) Then
				objInfo.DataPgto = DataPgto
			End If
			objInfo.NumCapRH = NumCapRH
			objInfo.NumResFer = NumResFer
			If Not MyBase.IsColumnNull(ColumnNames.DataAnoAqFerias) Then
				objInfo.DataAnoAqFerias = DataAnoAqFerias
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataRetorno) Then
				objInfo.DataRetorno = DataRetorno
			End If
			If Not MyBase.IsColumnNull(ColumnNames.NumReintegracao) Then
				objInfo.NumReintegracao = NumReintegracao
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataRescisao) Then
				objInfo.DataRescisao = DataRescisao
			End If
			objInfo.ContabilizaPagadora_CapEmp = ContabilizaPagadora_CapEmp
			If Not MyBase.IsColumnNull(ColumnNames.Tipo_RatRes) Then
				objInfo.Tipo_RatRes = Tipo_RatRes
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Complementar_Res) Then
				objInfo.Complementar_Res = Complementar_Res
			End If
		End If
		' When there is no current row, the info returned holds only what its own constructor
		' gives.
		Return objInfo
	End Function

	''' <summary>
	''' Each property returns a new parameter object on every read, so commands and
	''' where-parameters never share one. The name, SQL type and size here define how each
	''' column is sent.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Int parameters pair with Integer properties, SmallInt with Int16, TinyInt with Byte
		''' and Bit with Boolean. Keep each pair aligned when a column type changes.
		''' </summary>
		Public Shared ReadOnly Property Liquido As UAUADODB.Parameter
			Get
				' Size 0 for fixed-width types; only the VarChar parameters carry a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Liquido", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaLot As UAUADODB.Parameter
			Get
				' SmallInt with size 0, matching the Int16 property EmpresaLot.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaLot", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaContab As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaContab", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaPagamento As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPagamento", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaProc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraLot As UAUADODB.Parameter
			Get
				' VarChar of 5, the same as the other three Obra columns.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraLot", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ObraContab As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraContab", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ObraPagamento As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraPagamento", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ObraProc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DataFolha As UAUADODB.Parameter
			Get
				' DateTime with size 0. The parameter for DataFolha is built the same way as the
				' parameters for the other four date columns.
				Return UAUADODBUtil.CriaADODBAParameter("@DataFolha", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoFolha As UAUADODB.Parameter
			Get
				' The widths declared in this class, here 8 for TipoFolha, are the only length
				' figures in the code. The properties do not check length themselves.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoFolha", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Valor As UAUADODB.Parameter
			Get
				' Valor and Valor_Pag pass an ADO data type with 38 and 6 instead of a
				' SqlDbType. Both are read and written as Double.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor", UAUADODB.DataTypeEnum.adDouble, 38, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_Pag As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_Pag", UAUADODB.DataTypeEnum.adDouble, 38, 6)
			End Get
		End Property

		Public Shared ReadOnly Property CAP As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CAP", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_PD As UAUADODB.Parameter
			Get
				' One character wide; longer text cannot fit this column.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PD", SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property Retencao_PD As UAUADODB.Parameter
			Get
				' Bit, to pair with the Boolean property Retencao_PD.
				Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PD", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodProvDesc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProcPDC As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProcPDC", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cod_pes As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_pes", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Nome_pes As UAUADODB.Parameter
			Get
				' The longest text column in the view, at 150 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Nome_pes", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Reintegrado As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Reintegrado", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo As UAUADODB.Parameter
			Get
				' VarChar of 47 for Tipo, which validation requires to be not Nothing.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo", SqlDbType.VarChar, 47)
			End Get
		End Property

		Public Shared ReadOnly Property Ord As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ord", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DescCap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescCap", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property DataPgto As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumResFer As UAUADODB.Parameter
			Get
				' TinyInt, to pair with the Byte property NumResFer.
				Return UAUADODBUtil.CriaADODBAParameter("@NumResFer", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAnoAqFerias As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAqFerias", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataRetorno As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumReintegracao As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumReintegracao", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataRescisao As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRescisao", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContabilizaPagadora_CapEmp As UAUADODB.Parameter
			Get
				' Bit again, for the Boolean column that the copy methods always carry across.
				Return UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapEmp", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_RatRes As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_RatRes", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Complementar_Res As UAUADODB.Parameter
			Get
				' The last parameter definition, read by CreateParameters as its 35th append.
				Return UAUADODBUtil.CriaADODBAParameter("@Complementar_Res", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class	

	''' <summary>
	''' Used by the typed properties, the null checks and the where and aggregate parameters.
	''' Each value must match the view's column name exactly.
	''' </summary>
	<ComVisible(False)> _
 		Public Class ColumnNames

		''' <summary>
		''' Also the key passed to IsColumnNull and SetColumnNull in the text properties and the
		''' copy methods.
		''' </summary>
		Public Const Liquido As String = "Liquido"
		''' <summary>
		''' Const values are compiled into the code that uses them. A renamed column must therefore
		''' be changed here and in VwContab_RescisaoRubricaColumnNames, and the callers rebuilt.
		''' </summary>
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
		Public Const NumProcPDC As String = "NumProcPDC"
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
		Public Const Complementar_Res As String = "Complementar_Res"

	End Class

	''' <summary>
	''' COM-visible copy of ColumnNames. COM clients cannot read the Const fields of
	''' ColumnNames, so each name is repeated as a property, and the two lists must stay in
	''' step.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _ 
	Public Class VwContab_RescisaoRubricaColumnNames

		Public ReadOnly Property Liquido() As String 
			Get
				' Returns the same literal as ColumnNames.Liquido. The two must stay equal, or COM
				' and .NET callers would address different columns.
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
		Public ReadOnly Property NumProcPDC() As String 
			Get
				Return "NumProcPDC"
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
				' The last COM-visible name, matching ColumnNames.Complementar_Res.
				Return "Complementar_Res"
			End Get
		End Property

	End Class

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Each slot starts as Nothing and can change only through the matching property setter
		''' below.
		''' </summary>
		Private _Liquido As UAUADODB.Field
		Private _EmpresaLot As UAUADODB.Field
		Private _EmpresaContab As UAUADODB.Field
		Private _EmpresaPagamento As UAUADODB.Field
		Private _EmpresaProc As UAUADODB.Field
		Private _ObraLot As UAUADODB.Field
		Private _ObraContab As UAUADODB.Field
		Private _ObraPagamento As UAUADODB.Field
		Private _ObraProc As UAUADODB.Field
		Private _DataFolha As UAUADODB.Field
		Private _TipoFolha As UAUADODB.Field
		Private _Valor As UAUADODB.Field
		Private _Valor_Pag As UAUADODB.Field
		Private _CAP As UAUADODB.Field
		Private _Tipo_PD As UAUADODB.Field
		Private _Retencao_PD As UAUADODB.Field
		Private _CodProvDesc As UAUADODB.Field
		Private _NumProc As UAUADODB.Field
		Private _NumProcPDC As UAUADODB.Field
		Private _Cod_pes As UAUADODB.Field
		Private _Nome_pes As UAUADODB.Field
		Private _Reintegrado As UAUADODB.Field
		Private _Tipo As UAUADODB.Field
		Private _Ord As UAUADODB.Field
		Private _DescCap As UAUADODB.Field
		Private _DataPgto As UAUADODB.Field
		Private _NumCapRH As UAUADODB.Field
		Private _NumResFer As UAUADODB.Field
		Private _DataAnoAqFerias As UAUADODB.Field
		Private _DataRetorno As UAUADODB.Field
		Private _NumReintegracao As UAUADODB.Field
		Private _DataRescisao As UAUADODB.Field
		Private _ContabilizaPagadora_CapEmp As UAUADODB.Field
		Private _Tipo_RatRes As UAUADODB.Field
		Private _Complementar_Res As UAUADODB.Field

		''' <summary>
		''' The setter lets a slot be replaced, and the typed properties read the slot again on
		''' every access.
		''' </summary>
		Public Property Liquido() As UAUADODB.Field
			Get
				' The getter hands back the slot as it stands, including Nothing before anything
				' has been assigned.
				Return _Liquido
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Liquido = value
			End Set
		End Property

		Public Property EmpresaLot() As UAUADODB.Field
			Get
				Return _EmpresaLot
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaLot = value
			End Set
		End Property

		Public Property EmpresaContab() As UAUADODB.Field
			Get
				Return _EmpresaContab
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaContab = value
			End Set
		End Property

		Public Property EmpresaPagamento() As UAUADODB.Field
			Get
				Return _EmpresaPagamento
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaPagamento = value
			End Set
		End Property

		Public Property EmpresaProc() As UAUADODB.Field
			Get
				Return _EmpresaProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaProc = value
			End Set
		End Property

		Public Property ObraLot() As UAUADODB.Field
			Get
				Return _ObraLot
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraLot = value
			End Set
		End Property

		Public Property ObraContab() As UAUADODB.Field
			Get
				Return _ObraContab
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraContab = value
			End Set
		End Property

		Public Property ObraPagamento() As UAUADODB.Field
			Get
				Return _ObraPagamento
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraPagamento = value
			End Set
		End Property

		Public Property ObraProc() As UAUADODB.Field
			Get
				Return _ObraProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraProc = value
			End Set
		End Property

		Public Property DataFolha() As UAUADODB.Field
			Get
				Return _DataFolha
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataFolha = value
			End Set
		End Property

		Public Property TipoFolha() As UAUADODB.Field
			Get
				Return _TipoFolha
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoFolha = value
			End Set
		End Property

		Public Property Valor() As UAUADODB.Field
			Get
				Return _Valor
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Valor = value
			End Set
		End Property

		Public Property Valor_Pag() As UAUADODB.Field
			Get
				Return _Valor_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Valor_Pag = value
			End Set
		End Property

		Public Property CAP() As UAUADODB.Field
			Get
				' Me._CAP reaches the same private field that the other slots use in unqualified
				' form.
				Return Me._CAP
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._CAP = value
			End Set
		End Property

		Public Property Tipo_PD() As UAUADODB.Field
			Get
				Return _Tipo_PD
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Tipo_PD = value
			End Set
		End Property

		Public Property Retencao_PD() As UAUADODB.Field
			Get
				Return _Retencao_PD
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Retencao_PD = value
			End Set
		End Property

		Public Property CodProvDesc() As UAUADODB.Field
			Get
				Return _CodProvDesc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodProvDesc = value
			End Set
		End Property

		Public Property NumProc() As UAUADODB.Field
			Get
				Return _NumProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumProc = value
			End Set
		End Property

		Public Property NumProcPDC() As UAUADODB.Field
			Get
				Return _NumProcPDC
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumProcPDC = value
			End Set
		End Property

		Public Property Cod_pes() As UAUADODB.Field
			Get
				Return _Cod_pes
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Cod_pes = value
			End Set
		End Property

		Public Property Nome_pes() As UAUADODB.Field
			Get
				Return _Nome_pes
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Nome_pes = value
			End Set
		End Property

		Public Property Reintegrado() As UAUADODB.Field
			Get
				Return _Reintegrado
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Reintegrado = value
			End Set
		End Property

		Public Property Tipo() As UAUADODB.Field
			Get
				Return _Tipo
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Tipo = value
			End Set
		End Property

		Public Property Ord() As UAUADODB.Field
			Get
				Return _Ord
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Ord = value
			End Set
		End Property

		Public Property DescCap() As UAUADODB.Field
			Get
				Return _DescCap
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DescCap = value
			End Set
		End Property

		Public Property DataPgto() As UAUADODB.Field
			Get
				Return _DataPgto
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataPgto = value
			End Set
		End Property

		Public Property NumCapRH() As UAUADODB.Field
			Get
				Return _NumCapRH
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCapRH = value
			End Set
		End Property

		Public Property NumResFer() As UAUADODB.Field
			Get
				Return _NumResFer
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumResFer = value
			End Set
		End Property

		Public Property DataAnoAqFerias() As UAUADODB.Field
			Get
				Return _DataAnoAqFerias
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataAnoAqFerias = value
			End Set
		End Property

		Public Property DataRetorno() As UAUADODB.Field
			Get
				Return _DataRetorno
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataRetorno = value
			End Set
		End Property

		Public Property NumReintegracao() As UAUADODB.Field
			Get
				Return _NumReintegracao
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumReintegracao = value
			End Set
		End Property

		Public Property DataRescisao() As UAUADODB.Field
			Get
				Return _DataRescisao
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataRescisao = value
			End Set
		End Property

		Public Property ContabilizaPagadora_CapEmp() As UAUADODB.Field
			Get
				Return _ContabilizaPagadora_CapEmp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ContabilizaPagadora_CapEmp = value
			End Set
		End Property

		Public Property Tipo_RatRes() As UAUADODB.Field
			Get
				Return _Tipo_RatRes
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Tipo_RatRes = value
			End Set
		End Property

		Public Property Complementar_Res() As UAUADODB.Field
			Get
				Return _Complementar_Res
			End Get
			Set(ByVal value As UAUADODB.Field)
				' The last slot setter. MyFields has one slot per column, 35 in all.
				_Complementar_Res = value
			End Set
		End Property
	End Class
End Class
