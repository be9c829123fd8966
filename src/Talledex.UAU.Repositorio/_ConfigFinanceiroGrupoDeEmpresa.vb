' Maps the ConfigFinanceiroGrupoDeEmpresa table, keyed by the single column CodGrpEmp_cfge, onto
' an ADODB-backed entity. The entity holds a loaded recordset and reads or writes its current row
' through typed and string properties. Loading goes through LoadAll or LoadByPrimaryKey, which
' both pass SQL text and a parameter dictionary to the inherited LoadFromSql, while the inherited
' save path gets its insert, update and delete commands from the overrides here, all drawing their
' ADODB parameters from the nested Parameters class. Info objects carry one row in and out:
' AddNew, Insert and Alter validate them first, and GetInfoData copies the current row back out.
' The Where, Aggregate and Joins properties each lazily build one helper that registers conditions
' on the inherited Query, naming columns through ColumnNames and typing them through Parameters,
' so a new column has to be added to each of these lists.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized

''' <summary>
''' Declared MustInherit, so only a derived class is instantiated. Beyond the base recordset, its
''' state is the lazily created helpers (_columnNamesCOM, _whereClause, _aggregateClause, _joins)
''' and the per-column Field slots held in fields.
''' </summary>
Public MustInherit Class _ConfigFinanceiroGrupoDeEmpresa
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' QuerySource is the table name every path here uses. LoadAll puts it in unbracketed, and the
	''' key load, insert and delete builders bracket it. The where tear-offs pass it along when they
	''' register a condition, so changing it retargets all of these at once.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ConfigFinanceiroGrupoDeEmpresa"
	End Sub

	''' <summary>
	''' Passes straight to the base AddNew, which always adds. The overload taking an Info object
	''' below first looks for a loaded row with the same key and reuses it.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes Nothing as the parameter dictionary because the statement has no placeholders; the
	''' result of LoadFromSql is returned as is.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing
		' The table name is concatenated without brackets here, unlike the key load and the
		' command builders, which wrap it in [ ].
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The key value travels as a named parameter. CriaDeclaracaoParametros turns the one-entry
	''' dictionary into declaration text placed ahead of the SELECT, and the WHERE condition text
	''' comes from the base class's GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodGrpEmp_cfge As String) As Boolean

		' The dictionary key is a Parameter object built by Parameters.CodGrpEmp_cfge, a VarChar
		' of size 30, and the value is the key string passed in.
		Dim parametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
		parametros.Add(_ConfigFinanceiroGrupoDeEmpresa.Parameters.CodGrpEmp_cfge, CodGrpEmp_cfge)
		Dim sqlDeclaraoVariavel As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point wherePrimaryKey is still the empty string, so this text ends with the bare
		' WHERE keyword. The condition is fetched on the next step and appended only in the
		' LoadFromSql call, giving declarations, then SELECT * FROM
		' [ConfigFinanceiroGrupoDeEmpresa] WHERE, then the key condition.
		sqlDeclaraoVariavel += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

		' Assigned only after the SELECT text was built, which is why the condition is
		' concatenated in the return expression rather than in the line above.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlDeclaraoVariavel + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)
	End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM, created on the first request and then returned on every later
    ''' call, so all callers share one names object.
    ''' </summary>
    Private _columnNamesCOM As ConfigFinanceiroGrupoDeEmpresaColumnNames
	''' <summary>
	''' COM-facing way to read column names. The ColumnNames class of constants is marked
	''' ComVisible(False), while ConfigFinanceiroGrupoDeEmpresaColumnNames carries ComClass and
	''' exposes the same strings as instance properties.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigFinanceiroGrupoDeEmpresaColumnNames
		if _columnNamesCOM is Nothing Then
            _columnNamesCOM = New ConfigFinanceiroGrupoDeEmpresaColumnNames
		End If

        Return _columnNamesCOM

	End Function

	''' <summary>
	''' One Field slot per column, handed with the column's name to the inherited GetField on every
	''' typed get and set. MyFields is a private nested class, so nothing outside this class reaches
	''' the slots.
	''' </summary>
	Private fields as new MyFields

	''' <summary>
	''' The typed properties read and write the current row of the loaded recordset; each resolves
	''' its column through GetField and converts with the matching base helper. The key column is
	''' text bound as VarChar of 30 by Parameters.CodGrpEmp_cfge.
	''' </summary>
	Public Overridable Property CodGrpEmp_cfge() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodGrpEmp_cfge, "CodGrpEmp_cfge"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodGrpEmp_cfge, "CodGrpEmp_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Integer column bound as SqlDbType.Int with size 0; the Int-typed columns here all go through
	''' GetInteger and SetInteger.
	''' </summary>
	Public Overridable Property CasasDecimaisPreco_cfge() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CasasDecimaisPreco_cfge, "CasasDecimaisPreco_cfge"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CasasDecimaisPreco_cfge, "CasasDecimaisPreco_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Text column bound as VarChar of 200. It is one of the three columns that AddNew and
	''' GetInfoData check with IsColumnNull before copying, so a null here survives the round trip
	''' through an Info object.
	''' </summary>
	Public Overridable Property CidadeImpressaoCheque_cfge() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CidadeImpressaoCheque_cfge, "CidadeImpressaoCheque_cfge"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CidadeImpressaoCheque_cfge, "CidadeImpressaoCheque_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Byte property over a column bound as TinyInt, so it holds 0 to 255. It is also null-checked
	''' in AddNew and GetInfoData, like the two text columns.
	''' </summary>
	Public Overridable Property ImpressoraCheque_cfge() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ImpressoraCheque_cfge, "ImpressoraCheque_cfge"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.ImpressoraCheque_cfge, "ImpressoraCheque_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Second VarChar(200) text column, handled like CidadeImpressaoCheque_cfge: copied between the
	''' row and an Info only after an IsColumnNull check.
	''' </summary>
	Public Overridable Property PortaComunicaoCheque_cfge() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.PortaComunicaoCheque_cfge, "PortaComunicaoCheque_cfge"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.PortaComunicaoCheque_cfge, "PortaComunicaoCheque_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Integer column copied by AddNew and GetInfoData with no IsColumnNull check, unlike the three
	''' nullable columns above.
	''' </summary>
	Public Overridable Property ImprimirDocFiscalCheque_cfge() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ImprimirDocFiscalCheque_cfge, "ImprimirDocFiscalCheque_cfge"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.ImprimirDocFiscalCheque_cfge, "ImprimirDocFiscalCheque_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Byte property over a TinyInt column, read and written through GetByte and SetByte. Unlike
	''' ImpressoraCheque_cfge, it is copied without a null check.
	''' </summary>
	Public Overridable Property NominalCheque_cfge() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NominalCheque_cfge, "NominalCheque_cfge"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.NominalCheque_cfge, "NominalCheque_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Short property over a column bound as SmallInt, so values range from -32768 to 32767; the
	''' conversion goes through GetShort and SetShort.
	''' </summary>
	Public Overridable Property DiasMinPagamento_cfge() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.DiasMinPagamento_cfge, "DiasMinPagamento_cfge"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.DiasMinPagamento_cfge, "DiasMinPagamento_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Integer column bound as SqlDbType.Int; copied without a null check in both directions
	''' between the row and an Info.
	''' </summary>
	Public Overridable Property ControlarDesembolsoMesObra_cfge() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ControlarDesembolsoMesObra_cfge, "ControlarDesembolsoMesObra_cfge"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.ControlarDesembolsoMesObra_cfge, "ControlarDesembolsoMesObra_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Integer column read and written through GetInteger and SetInteger like the other Int-bound
	''' columns.
	''' </summary>
	Public Overridable Property ImprimirSegViaPagamento_cfge() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ImprimirSegViaPagamento_cfge, "ImprimirSegViaPagamento_cfge"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.ImprimirSegViaPagamento_cfge, "ImprimirSegViaPagamento_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Integer column; its where, aggregate and join helpers below use the same ColumnNames and
	''' Parameters entries as this property.
	''' </summary>
	Public Overridable Property ControlarRetencaoContratual_cfge() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ControlarRetencaoContratual_cfge, "ControlarRetencaoContratual_cfge"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.ControlarRetencaoContratual_cfge, "ControlarRetencaoContratual_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Integer column bound as SqlDbType.Int with size 0.
	''' </summary>
	Public Overridable Property InformarDiffValorProcNotaFiscal_cfge() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.InformarDiffValorProcNotaFiscal_cfge, "InformarDiffValorProcNotaFiscal_cfge"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.InformarDiffValorProcNotaFiscal_cfge, "InformarDiffValorProcNotaFiscal_cfge"), value)
		End Set
	End Property

	''' <summary>
	''' Last typed column. Its parameter is also the last one CreateParameters appends, which puts
	''' it last in the insert's column list and placeholder list.
	''' </summary>
	Public Overridable Property RetencaoEmProcessoPor_cfge() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.RetencaoEmProcessoPor_cfge, "RetencaoEmProcessoPor_cfge"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.RetencaoEmProcessoPor_cfge, "RetencaoEmProcessoPor_cfge"), value)
		End Set
	End Property


	''' <summary>
	''' String-typed twin of CodGrpEmp_cfge. The getter returns String.Empty for a null column, and
	''' the setter turns String.Empty into a null, so an empty value and a null cannot be told apart
	''' through this property. Non-empty input passes through SetStringAsString and is then assigned
	''' via the typed property, not written to the field directly.
	''' </summary>
	Public Overridable Property s_CodGrpEmp_cfge() As String
		Get
			If IsColumnNull("CodGrpEmp_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGrpEmp_cfge, "CodGrpEmp_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' here also nulls the column.
			If String.Empty = value then
				MyBase.SetColumnNull("CodGrpEmp_cfge")
			Else
				CodGrpEmp_cfge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Worked example: a stored 2 reads back as the text from GetIntegerAsString. Assigning "4"
	''' goes through SetIntegerAsString and lands in CasasDecimaisPreco_cfge, and assigning ""
	''' writes a null instead. How non-numeric text is handled depends on SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_CasasDecimaisPreco_cfge() As String
		Get
			If IsColumnNull("CasasDecimaisPreco_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CasasDecimaisPreco_cfge, "CasasDecimaisPreco_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("CasasDecimaisPreco_cfge")
			Else
				CasasDecimaisPreco_cfge = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text view of a column that already holds text; only the null handling differs from the typed
	''' property, which it uses for non-empty assignments.
	''' </summary>
	Public Overridable Property s_CidadeImpressaoCheque_cfge() As String
		Get
			If IsColumnNull("CidadeImpressaoCheque_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CidadeImpressaoCheque_cfge, "CidadeImpressaoCheque_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("CidadeImpressaoCheque_cfge")
			Else
				CidadeImpressaoCheque_cfge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the Byte conversion helpers, so the text carries the TinyInt value of
	''' ImpressoraCheque_cfge, and an empty text maps to a null column.
	''' </summary>
	Public Overridable Property s_ImpressoraCheque_cfge() As String
		Get
			If IsColumnNull("ImpressoraCheque_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ImpressoraCheque_cfge, "ImpressoraCheque_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("ImpressoraCheque_cfge")
			Else
				ImpressoraCheque_cfge = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Null-to-empty view of PortaComunicaoCheque_cfge; an empty assignment calls SetColumnNull
	''' with the column name rather than writing an empty string.
	''' </summary>
	Public Overridable Property s_PortaComunicaoCheque_cfge() As String
		Get
			If IsColumnNull("PortaComunicaoCheque_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.PortaComunicaoCheque_cfge, "PortaComunicaoCheque_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("PortaComunicaoCheque_cfge")
			Else
				PortaComunicaoCheque_cfge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer text view; reading a null column gives String.Empty rather than a number.
	''' </summary>
	Public Overridable Property s_ImprimirDocFiscalCheque_cfge() As String
		Get
			If IsColumnNull("ImprimirDocFiscalCheque_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ImprimirDocFiscalCheque_cfge, "ImprimirDocFiscalCheque_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("ImprimirDocFiscalCheque_cfge")
			Else
				ImprimirDocFiscalCheque_cfge = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte text view over NominalCheque_cfge, built the same way as the ImpressoraCheque_cfge one
	''' through GetByteAsString and SetByteAsString.
	''' </summary>
	Public Overridable Property s_NominalCheque_cfge() As String
		Get
			If IsColumnNull("NominalCheque_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.NominalCheque_cfge, "NominalCheque_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("NominalCheque_cfge")
			Else
				NominalCheque_cfge = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Short text view; non-empty text is converted by SetShortAsString and then stored through
	''' DiasMinPagamento_cfge, so it must fit the SmallInt range.
	''' </summary>
	Public Overridable Property s_DiasMinPagamento_cfge() As String
		Get
			If IsColumnNull("DiasMinPagamento_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.DiasMinPagamento_cfge, "DiasMinPagamento_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("DiasMinPagamento_cfge")
			Else
				DiasMinPagamento_cfge = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer text view with the same empty-means-null rule as the other s_ properties.
	''' </summary>
	Public Overridable Property s_ControlarDesembolsoMesObra_cfge() As String
		Get
			If IsColumnNull("ControlarDesembolsoMesObra_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ControlarDesembolsoMesObra_cfge, "ControlarDesembolsoMesObra_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("ControlarDesembolsoMesObra_cfge")
			Else
				ControlarDesembolsoMesObra_cfge = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer text view over ImprimirSegViaPagamento_cfge.
	''' </summary>
	Public Overridable Property s_ImprimirSegViaPagamento_cfge() As String
		Get
			If IsColumnNull("ImprimirSegViaPagamento_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ImprimirSegViaPagamento_cfge, "ImprimirSegViaPagamento_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("ImprimirSegViaPagamento_cfge")
			Else
				ImprimirSegViaPagamento_cfge = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer text view over ControlarRetencaoContratual_cfge.
	''' </summary>
	Public Overridable Property s_ControlarRetencaoContratual_cfge() As String
		Get
			If IsColumnNull("ControlarRetencaoContratual_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ControlarRetencaoContratual_cfge, "ControlarRetencaoContratual_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("ControlarRetencaoContratual_cfge")
			Else
				ControlarRetencaoContratual_cfge = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer text view over InformarDiffValorProcNotaFiscal_cfge.
	''' </summary>
	Public Overridable Property s_InformarDiffValorProcNotaFiscal_cfge() As String
		Get
			If IsColumnNull("InformarDiffValorProcNotaFiscal_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.InformarDiffValorProcNotaFiscal_cfge, "InformarDiffValorProcNotaFiscal_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("InformarDiffValorProcNotaFiscal_cfge")
			Else
				InformarDiffValorProcNotaFiscal_cfge = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Last of the text views; every s_ property follows the same pattern of IsColumnNull on read
	''' and SetColumnNull for an empty assignment.
	''' </summary>
	Public Overridable Property s_RetencaoEmProcessoPor_cfge() As String
		Get
			If IsColumnNull("RetencaoEmProcessoPor_cfge") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.RetencaoEmProcessoPor_cfge, "RetencaoEmProcessoPor_cfge"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				MyBase.SetColumnNull("RetencaoEmProcessoPor_cfge")
			Else
				RetencaoEmProcessoPor_cfge = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created once per entity and kept, so conditions cached inside it persist across reads of
	''' Where until WhereClauseReset is called on it.
	''' </summary>
	Private _whereClause as WhereClause
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created once per entity and kept, like the where helper, so cached aggregate parameters
	''' persist until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause as AggregateClause
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim sbInsert As New StringBuilder
		Dim sbValues As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		' Each pass adds a trailing comma to both lists. With the 13 parameters, the column list
		' holds 13 bracketed names and the values list holds "?," 13 times.
		For Each p As Parameter In cmd.Parameters
		sbInsert.Append("[" + p.Name.Replace("@", "") + "],")
		' ADO binds ? markers by position, so each value lines up with the column written at the
		' same position. That is the order parameters sit in cmd.Parameters.
		sbValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the final comma from each list. CreateParameters appends
		' 13 parameters, so neither builder is empty when this runs.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbInsert.ToString(0, sbInsert.Length - 1), sbValues.ToString(0, sbValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same full parameter set as the insert and leaves the SQL text to the base
	''' GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Appends only the key parameter, so the declaration text covers just CodGrpEmp_cfge, and the
	''' DELETE takes its condition from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sbDecVar As New StringBuilder
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.CodGrpEmp_cfge)
		' CommandText is first set to the declarations and then extended, so the declarations come
		' before the DELETE in the same command text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

		Return cmd

	End Function

	''' <summary>
	''' Fixed order of the 13 columns shared by the insert and update builders. The insert's column
	''' list and its ? placeholders follow this order, so a new column has to be appended here as
	''' well as in Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.CodGrpEmp_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.CasasDecimaisPreco_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.CidadeImpressaoCheque_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.ImpressoraCheque_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.PortaComunicaoCheque_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.ImprimirDocFiscalCheque_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.NominalCheque_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.DiasMinPagamento_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.ControlarDesembolsoMesObra_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.ImprimirSegViaPagamento_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.ControlarRetencaoContratual_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.InformarDiffValorProcNotaFiscal_cfge)
		cmd.Parameters.Append(_ConfigFinanceiroGrupoDeEmpresa.Parameters.RetencaoEmProcessoPor_cfge)
	End Sub


	' *************************************************** 
	' **************** METODOS COM CONTRATO ************* 
	' *************************************************** 

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Single-column key. The Info-based methods in this class likewise treat CodGrpEmp_cfge
		' alone as the row's identity when validating, finding and deleting.
		Return New String() {"CodGrpEmp_cfge"}
	End Function

	''' <summary>
	''' <para> Retorna o registro da coleção que coresponde a posição solicitada </para> 
	''' </summary>
	''' <param name="Index"> Index of the row to return from the collection. </param> 
	Public Sub Item(ByVal Index As Integer)
		' Moves the cursor by rewinding and stepping forward, so reaching a row costs as many
		' MoveNext calls as its position.
		Dim i As Int32

		'Caso seja solicitada uma posição maior que a quantidade de registros retornado 
		'o Ponteiro é movimentado para a última posição 
		If Not (Index < Me.RowCount) Then
			MyBase.Rewind()
			For i = 0 To (Me.RowCount - 2)
				MyBase.MoveNext()
			Next
			Exit Sub
		End If

		'Rerto o ponteiro para o início, conforme solicitado a 
		'posição menor ou igual zero
		If Index <= 0 Then
			MyBase.Rewind()
			Exit Sub
		End If

		' Example: Index 2 with RowCount 5 rewinds and calls MoveNext twice, leaving the third row
		' current.
		MyBase.Rewind()
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

	''' <summary>
	''' Created on first read of Joins and kept, so every caller adds joins to the same proxy.
	''' </summary>
	Private _joins as JoinsProxy
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				' Registers the proxy with the query only when it is first created, so the query
				' and this property keep sharing one JoinsProxy instance.
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property


	'PRIVATE SUB ADD, UPT DELETE E SELECTBYID
	Private Sub ValidaDados(ByVal objConfigFinanceiroGrupoDeEmpresaInfo As ConfigFinanceiroGrupoDeEmpresaInfo)
		Try
			ValidaDadosNotNull(objConfigFinanceiroGrupoDeEmpresaInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub


	Private Sub ValidaDELETE(ByVal CodGrpEmp_cfge As String)
	End Sub

	''' <summary>
	''' Collects the names of missing required fields into a comma-terminated list before throwing,
	''' so one exception reports every gap. Only the key is checked: a key of Nothing fails with the
	''' list "CodGrpEmp_cfge,", while an empty string is not Nothing and passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(byVal objConfigFinanceiroGrupoDeEmpresaInfo as ConfigFinanceiroGrupoDeEmpresaInfo)
		Dim CamposNaoInformados As String = ""
		Try

			If objConfigFinanceiroGrupoDeEmpresaInfo.CodGrpEmp_cfge is Nothing Then
				CamposNaoInformados += "CodGrpEmp_cfge,"
			End If

			' An empty list means nothing was missing; otherwise ExceptionValoresInvalidos carries
			' the list as its second argument.
			If CamposNaoInformados <> "" Then
				Throw (New ExceptionValoresInvalidos("", CamposNaoInformados))
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Upserts into the loaded recordset. When rows are loaded, it positions on the row with the
	''' same key and overwrites that row in place if found; otherwise it adds a new row. Validation
	''' runs first, so a key of Nothing throws before the cursor moves.
	''' </summary>
	Public Overloads Sub AddNew(byVal objConfigFinanceiroGrupoDeEmpresaInfo as ConfigFinanceiroGrupoDeEmpresaInfo)
		Try
			ValidaDados(objConfigFinanceiroGrupoDeEmpresaInfo)
			If (Me.RowCount<>0) Then
				MyBase.FindByPrimaryKey(objConfigFinanceiroGrupoDeEmpresaInfo)
				' EOF after FindByPrimaryKey means no loaded row has this key, so a new row is
				' added. A match leaves the cursor on that row, and the assignments below replace
				' its values.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				' With nothing loaded, there is no row to search, so a new row is added directly.
				MyBase.AddNew()
			End If

			' The key is assigned even when an existing row was found, which rewrites the same
			' value.
			Me.CodGrpEmp_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.CodGrpEmp_cfge
			Me.CasasDecimaisPreco_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.CasasDecimaisPreco_cfge
			' Only the three columns with null support (the two text columns and
			' ImpressoraCheque_cfge) are checked through the Info's IsColumnNull. For them, a null
			' on the Info becomes a null column instead of the Info's default value.
			If objConfigFinanceiroGrupoDeEmpresaInfo.IsColumnNull(objConfigFinanceiroGrupoDeEmpresaInfo.ColumnNames().CidadeImpressaoCheque_cfge) then
				MyBase.SetColumnNull(objConfigFinanceiroGrupoDeEmpresaInfo.ColumnNames().CidadeImpressaoCheque_cfge)
			Else
				Me.CidadeImpressaoCheque_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.CidadeImpressaoCheque_cfge
			End If
			If objConfigFinanceiroGrupoDeEmpresaInfo.IsColumnNull(objConfigFinanceiroGrupoDeEmpresaInfo.ColumnNames().ImpressoraCheque_cfge) then
				MyBase.SetColumnNull(objConfigFinanceiroGrupoDeEmpresaInfo.ColumnNames().ImpressoraCheque_cfge)
			Else
				Me.ImpressoraCheque_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.ImpressoraCheque_cfge
			End If
			If objConfigFinanceiroGrupoDeEmpresaInfo.IsColumnNull(objConfigFinanceiroGrupoDeEmpresaInfo.ColumnNames().PortaComunicaoCheque_cfge) then
				MyBase.SetColumnNull(objConfigFinanceiroGrupoDeEmpresaInfo.ColumnNames().PortaComunicaoCheque_cfge)
			Else
				Me.PortaComunicaoCheque_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.PortaComunicaoCheque_cfge
			End If
			' The remaining columns are copied as plain values, so an Info that never set them
			' passes whatever default it holds into the row.
			Me.ImprimirDocFiscalCheque_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.ImprimirDocFiscalCheque_cfge
			Me.NominalCheque_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.NominalCheque_cfge
			Me.DiasMinPagamento_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.DiasMinPagamento_cfge
			Me.ControlarDesembolsoMesObra_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.ControlarDesembolsoMesObra_cfge
			Me.ImprimirSegViaPagamento_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.ImprimirSegViaPagamento_cfge
			Me.ControlarRetencaoContratual_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.ControlarRetencaoContratual_cfge
			Me.InformarDiffValorProcNotaFiscal_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.InformarDiffValorProcNotaFiscal_cfge
			Me.RetencaoEmProcessoPor_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.RetencaoEmProcessoPor_cfge

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before delegating to the base Insert, so a missing key raises
	''' ExceptionValoresInvalidos before the base call is made.
	''' </summary>
	Public Sub Insert(ByVal objConfigFinanceiroGrupoDeEmpresaInfo as ConfigFinanceiroGrupoDeEmpresaInfo)
		Try
			ValidaDados(objConfigFinanceiroGrupoDeEmpresaInfo)
			MyBase.Insert(objConfigFinanceiroGrupoDeEmpresaInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation as Insert, then the base Alter receives the whole Info object.
	''' </summary>
	Public Sub Alter(ByVal objConfigFinanceiroGrupoDeEmpresaInfo as ConfigFinanceiroGrupoDeEmpresaInfo)
		Try
			ValidaDados(objConfigFinanceiroGrupoDeEmpresaInfo)
			MyBase.Alter(objConfigFinanceiroGrupoDeEmpresaInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in a fresh Info so both Delete overloads share one path; only CodGrpEmp_cfge
	''' is set on it.
	''' </summary>
	Public Sub Delete(ByVal CodGrpEmp_cfge As String)
		Try
			ValidaDELETE(CodGrpEmp_cfge)
			Dim objConfigFinanceiroGrupoDeEmpresaInfo as ConfigFinanceiroGrupoDeEmpresaInfo = New ConfigFinanceiroGrupoDeEmpresaInfo
			objConfigFinanceiroGrupoDeEmpresaInfo.CodGrpEmp_cfge = CodGrpEmp_cfge
			Delete(objConfigFinanceiroGrupoDeEmpresaInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then mirrors the removal in the loaded recordset, so
	''' iterating the rows afterwards no longer shows the deleted key. When nothing is loaded, only
	''' the base delete runs.
	''' </summary>
	Public Sub Delete(ByVal objConfigFinanceiroGrupoDeEmpresaInfo As ConfigFinanceiroGrupoDeEmpresaInfo)
		Dim objCEntity As ConfigFinanceiroGrupoDeEmpresa = New ConfigFinanceiroGrupoDeEmpresa
		Try
			ValidaDELETE(objConfigFinanceiroGrupoDeEmpresaInfo.CodGrpEmp_cfge)

			MyBase.Delete(objConfigFinanceiroGrupoDeEmpresaInfo)
			If (Me.RowCount<>0) Then
				' The position and filter are saved first because FindByPrimaryKey moves the
				' cursor; RestaurarPosicaoFiltro puts them back after the local delete.
				MyBase.ArmazenarPosicaoEFiltro()
				' The search uses a separate Info holding only the key, leaving the caller's
				' object untouched.
				Dim objParamInfo as ConfigFinanceiroGrupoDeEmpresaInfo = New ConfigFinanceiroGrupoDeEmpresaInfo
				objParamInfo.CodGrpEmp_cfge = objConfigFinanceiroGrupoDeEmpresaInfo.CodGrpEmp_cfge
				MyBase.FindByPrimaryKey(objParamInfo)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' adAffectCurrent limits both the recordset delete and AcceptChanges to the
					' row just found. If the key is not among the loaded rows, EOF skips this
					' block and nothing local changes.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info. The three nullable columns are copied only when not
	''' null, so a null leaves the Info's own default in place.
	''' </summary>
	Public Function GetInfoData() As ConfigFinanceiroGrupoDeEmpresaInfo

		Dim objInfo As ConfigFinanceiroGrupoDeEmpresaInfo = New ConfigFinanceiroGrupoDeEmpresaInfo

		' An info object is always returned. Its fields keep their defaults when the recordset is
		' at BOF or EOF, with no current row.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then

			objInfo.CodGrpEmp_cfge = Me.CodGrpEmp_cfge
			objInfo.CasasDecimaisPreco_cfge = Me.CasasDecimaisPreco_cfge
			If Not MyBase.IsColumnNull("CidadeImpressaoCheque_cfge") Then
				objInfo.CidadeImpressaoCheque_cfge = Me.CidadeImpressaoCheque_cfge
			End If
			If Not MyBase.IsColumnNull("ImpressoraCheque_cfge") Then
				objInfo.ImpressoraCheque_cfge = Me.ImpressoraCheque_cfge
			End If
			If Not MyBase.IsColumnNull("PortaComunicaoCheque_cfge") Then
				objInfo.PortaComunicaoCheque_cfge = Me.PortaComunicaoCheque_cfge
			End If
			objInfo.ImprimirDocFiscalCheque_cfge = Me.ImprimirDocFiscalCheque_cfge
			objInfo.NominalCheque_cfge = Me.NominalCheque_cfge
			objInfo.DiasMinPagamento_cfge = Me.DiasMinPagamento_cfge
			objInfo.ControlarDesembolsoMesObra_cfge = Me.ControlarDesembolsoMesObra_cfge
			objInfo.ImprimirSegViaPagamento_cfge = Me.ImprimirSegViaPagamento_cfge
			objInfo.ControlarRetencaoContratual_cfge = Me.ControlarRetencaoContratual_cfge
			objInfo.InformarDiffValorProcNotaFiscal_cfge = Me.InformarDiffValorProcNotaFiscal_cfge
			objInfo.RetencaoEmProcessoPor_cfge = Me.RetencaoEmProcessoPor_cfge
		End If

		Return objInfo
	End Function

	''' <summary>
	''' Factory for each column's ADODB parameter. Every property read calls CriaADODBAParameter
	''' again instead of returning a stored object. Name, SqlDbType and size decide how values bind:
	''' sizes matter for the VarChar columns (30 for the key, 200 for the two text columns) and are
	''' 0 for the numeric types.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters

		''' <summary>
		''' The name carries the @ prefix. The insert builder strips it to get the column name, and
		''' JoinClause.AddJoinCondition does the same.
		''' </summary>
		Public Shared ReadOnly Property CodGrpEmp_cfge As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodGrpEmp_cfge", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property CasasDecimaisPreco_cfge As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CasasDecimaisPreco_cfge", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CidadeImpressaoCheque_cfge As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CidadeImpressaoCheque_cfge", System.Data.SqlDbType.VarChar, 200)
			End Get
		End Property

		Public Shared ReadOnly Property ImpressoraCheque_cfge As Parameter
			Get
				' TinyInt matches the Byte properties ImpressoraCheque_cfge and
				' NominalCheque_cfge.
				Return UAUADODBUtil.CriaADODBAParameter("@ImpressoraCheque_cfge", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PortaComunicaoCheque_cfge As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PortaComunicaoCheque_cfge", System.Data.SqlDbType.VarChar, 200)
			End Get
		End Property

		Public Shared ReadOnly Property ImprimirDocFiscalCheque_cfge As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ImprimirDocFiscalCheque_cfge", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NominalCheque_cfge As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NominalCheque_cfge", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DiasMinPagamento_cfge As Parameter
			Get
				' SmallInt matches the Short property DiasMinPagamento_cfge.
				Return UAUADODBUtil.CriaADODBAParameter("@DiasMinPagamento_cfge", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ControlarDesembolsoMesObra_cfge As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ControlarDesembolsoMesObra_cfge", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ImprimirSegViaPagamento_cfge As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ImprimirSegViaPagamento_cfge", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ControlarRetencaoContratual_cfge As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ControlarRetencaoContratual_cfge", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property InformarDiffValorProcNotaFiscal_cfge As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@InformarDiffValorProcNotaFiscal_cfge", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property RetencaoEmProcessoPor_cfge As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RetencaoEmProcessoPor_cfge", System.Data.SqlDbType.Int, 0)
			End Get
		End Property


	End Class
	''' <summary>
	''' Instance-property copy of the ColumnNames constants, given ComClass so COM clients reached
	''' through ColumnNamesCOM can read the names. Each getter returns its own member name as a
	''' string.
	''' </summary>
	<Microsoft.VisualBasic.ComClass> _
	Public class ConfigFinanceiroGrupoDeEmpresaColumnNames

		Public ReadOnly Property CodGrpEmp_cfge() As String
			Get
				Return "CodGrpEmp_cfge"
			End Get
		End Property

		Public ReadOnly Property CasasDecimaisPreco_cfge() As String
			Get
				Return "CasasDecimaisPreco_cfge"
			End Get
		End Property

		Public ReadOnly Property CidadeImpressaoCheque_cfge() As String
			Get
				Return "CidadeImpressaoCheque_cfge"
			End Get
		End Property

		Public ReadOnly Property ImpressoraCheque_cfge() As String
			Get
				Return "ImpressoraCheque_cfge"
			End Get
		End Property

		Public ReadOnly Property PortaComunicaoCheque_cfge() As String
			Get
				Return "PortaComunicaoCheque_cfge"
			End Get
		End Property

		Public ReadOnly Property ImprimirDocFiscalCheque_cfge() As String
			Get
				Return "ImprimirDocFiscalCheque_cfge"
			End Get
		End Property

		Public ReadOnly Property NominalCheque_cfge() As String
			Get
				Return "NominalCheque_cfge"
			End Get
		End Property

		Public ReadOnly Property DiasMinPagamento_cfge() As String
			Get
				Return "DiasMinPagamento_cfge"
			End Get
		End Property

		Public ReadOnly Property ControlarDesembolsoMesObra_cfge() As String
			Get
				Return "ControlarDesembolsoMesObra_cfge"
			End Get
		End Property

		Public ReadOnly Property ImprimirSegViaPagamento_cfge() As String
			Get
				Return "ImprimirSegViaPagamento_cfge"
			End Get
		End Property

		Public ReadOnly Property ControlarRetencaoContratual_cfge() As String
			Get
				Return "ControlarRetencaoContratual_cfge"
			End Get
		End Property

		Public ReadOnly Property InformarDiffValorProcNotaFiscal_cfge() As String
			Get
				Return "InformarDiffValorProcNotaFiscal_cfge"
			End Get
		End Property

		Public ReadOnly Property RetencaoEmProcessoPor_cfge() As String
			Get
				Return "RetencaoEmProcessoPor_cfge"
			End Get
		End Property


	End Class

	''' <summary>
	''' Compile-time constants for the column names, used by the where, aggregate and join helpers.
	''' Each value equals its member name, and these strings are the dictionary keys that the join
	''' tear-offs look up.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		Public Const CodGrpEmp_cfge As String = "CodGrpEmp_cfge"
		Public Const CasasDecimaisPreco_cfge As String = "CasasDecimaisPreco_cfge"
		Public Const CidadeImpressaoCheque_cfge As String = "CidadeImpressaoCheque_cfge"
		Public Const ImpressoraCheque_cfge As String = "ImpressoraCheque_cfge"
		Public Const PortaComunicaoCheque_cfge As String = "PortaComunicaoCheque_cfge"
		Public Const ImprimirDocFiscalCheque_cfge As String = "ImprimirDocFiscalCheque_cfge"
		Public Const NominalCheque_cfge As String = "NominalCheque_cfge"
		Public Const DiasMinPagamento_cfge As String = "DiasMinPagamento_cfge"
		Public Const ControlarDesembolsoMesObra_cfge As String = "ControlarDesembolsoMesObra_cfge"
		Public Const ImprimirSegViaPagamento_cfge As String = "ImprimirSegViaPagamento_cfge"
		Public Const ControlarRetencaoContratual_cfge As String = "ControlarRetencaoContratual_cfge"
		Public Const InformarDiffValorProcNotaFiscal_cfge As String = "InformarDiffValorProcNotaFiscal_cfge"
		Public Const RetencaoEmProcessoPor_cfge As String = "RetencaoEmProcessoPor_cfge"
	End Class

	''' <summary>
	''' Storage behind the fields member: one UAUADODB.Field per column, passed to GetField by the
	''' typed properties.
	''' </summary>
	Private class MyFields
		Public Property CodGrpEmp_cfge As UAUADODB.Field
		Public Property CasasDecimaisPreco_cfge As UAUADODB.Field
		Public Property CidadeImpressaoCheque_cfge As UAUADODB.Field
		Public Property ImpressoraCheque_cfge As UAUADODB.Field
		Public Property PortaComunicaoCheque_cfge As UAUADODB.Field
		Public Property ImprimirDocFiscalCheque_cfge As UAUADODB.Field
		Public Property NominalCheque_cfge As UAUADODB.Field
		Public Property DiasMinPagamento_cfge As UAUADODB.Field
		Public Property ControlarDesembolsoMesObra_cfge As UAUADODB.Field
		Public Property ImprimirSegViaPagamento_cfge As UAUADODB.Field
		Public Property ControlarRetencaoContratual_cfge As UAUADODB.Field
		Public Property InformarDiffValorProcNotaFiscal_cfge As UAUADODB.Field
		Public Property RetencaoEmProcessoPor_cfge As UAUADODB.Field
	End Class

	''' <summary>
	''' Per-entity builder for equality conditions. Each column property hands out one cached
	''' WhereParameter, created on first read through TearOff and registered on the entity's query
	''' together with the table name. Reading TearOff directly registers a fresh parameter on every
	''' access, which is how two conditions on one column are added.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class WhereClause
 
		Public Sub New(entity As BusinessEntity) 
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The TearOff object itself is created once and kept; only the parameters it produces are
		''' new on each read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				if _tearOff Is  Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Each read builds a WhereParameter with Operand.Equal and adds it to the entity's
			''' query at once, so merely reading this property adds a condition to the query.
			''' </summary>
			Public ReadOnly Property CodGrpEmp_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodGrpEmp_cfge, Parameters.CodGrpEmp_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CasasDecimaisPreco_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CasasDecimaisPreco_cfge, Parameters.CasasDecimaisPreco_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CidadeImpressaoCheque_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CidadeImpressaoCheque_cfge, Parameters.CidadeImpressaoCheque_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ImpressoraCheque_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ImpressoraCheque_cfge, Parameters.ImpressoraCheque_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property PortaComunicaoCheque_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.PortaComunicaoCheque_cfge, Parameters.PortaComunicaoCheque_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ImprimirDocFiscalCheque_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ImprimirDocFiscalCheque_cfge, Parameters.ImprimirDocFiscalCheque_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NominalCheque_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NominalCheque_cfge, Parameters.NominalCheque_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DiasMinPagamento_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DiasMinPagamento_cfge, Parameters.DiasMinPagamento_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ControlarDesembolsoMesObra_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ControlarDesembolsoMesObra_cfge, Parameters.ControlarDesembolsoMesObra_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ImprimirSegViaPagamento_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ImprimirSegViaPagamento_cfge, Parameters.ImprimirSegViaPagamento_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ControlarRetencaoContratual_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ControlarRetencaoContratual_cfge, Parameters.ControlarRetencaoContratual_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property InformarDiffValorProcNotaFiscal_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.InformarDiffValorProcNotaFiscal_cfge, Parameters.InformarDiffValorProcNotaFiscal_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property RetencaoEmProcessoPor_cfge() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.RetencaoEmProcessoPor_cfge, Parameters.RetencaoEmProcessoPor_cfge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the entity's Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Cache-or-create: the first read goes through TearOff and registers the condition, and
		''' later reads return that same object, so reading Where.CodGrpEmp_cfge twice still leaves
		''' one condition.
		''' </summary>
		Public ReadOnly Property CodGrpEmp_cfge() As WhereParameter 
			Get
				If _CodGrpEmp_cfge_W Is Nothing Then
					_CodGrpEmp_cfge_W = TearOff.CodGrpEmp_cfge
				End If
				Return _CodGrpEmp_cfge_W
			End Get
		End Property

		Public ReadOnly Property CasasDecimaisPreco_cfge() As WhereParameter 
			Get
				If _CasasDecimaisPreco_cfge_W Is Nothing Then
					_CasasDecimaisPreco_cfge_W = TearOff.CasasDecimaisPreco_cfge
				End If
				Return _CasasDecimaisPreco_cfge_W
			End Get
		End Property

		Public ReadOnly Property CidadeImpressaoCheque_cfge() As WhereParameter 
			Get
				If _CidadeImpressaoCheque_cfge_W Is Nothing Then
					_CidadeImpressaoCheque_cfge_W = TearOff.CidadeImpressaoCheque_cfge
				End If
				Return _CidadeImpressaoCheque_cfge_W
			End Get
		End Property

		Public ReadOnly Property ImpressoraCheque_cfge() As WhereParameter 
			Get
				If _ImpressoraCheque_cfge_W Is Nothing Then
					_ImpressoraCheque_cfge_W = TearOff.ImpressoraCheque_cfge
				End If
				Return _ImpressoraCheque_cfge_W
			End Get
		End Property

		Public ReadOnly Property PortaComunicaoCheque_cfge() As WhereParameter 
			Get
				If _PortaComunicaoCheque_cfge_W Is Nothing Then
					_PortaComunicaoCheque_cfge_W = TearOff.PortaComunicaoCheque_cfge
				End If
				Return _PortaComunicaoCheque_cfge_W
			End Get
		End Property

		Public ReadOnly Property ImprimirDocFiscalCheque_cfge() As WhereParameter 
			Get
				If _ImprimirDocFiscalCheque_cfge_W Is Nothing Then
					_ImprimirDocFiscalCheque_cfge_W = TearOff.ImprimirDocFiscalCheque_cfge
				End If
				Return _ImprimirDocFiscalCheque_cfge_W
			End Get
		End Property

		Public ReadOnly Property NominalCheque_cfge() As WhereParameter 
			Get
				If _NominalCheque_cfge_W Is Nothing Then
					_NominalCheque_cfge_W = TearOff.NominalCheque_cfge
				End If
				Return _NominalCheque_cfge_W
			End Get
		End Property

		Public ReadOnly Property DiasMinPagamento_cfge() As WhereParameter 
			Get
				If _DiasMinPagamento_cfge_W Is Nothing Then
					_DiasMinPagamento_cfge_W = TearOff.DiasMinPagamento_cfge
				End If
				Return _DiasMinPagamento_cfge_W
			End Get
		End Property

		Public ReadOnly Property ControlarDesembolsoMesObra_cfge() As WhereParameter 
			Get
				If _ControlarDesembolsoMesObra_cfge_W Is Nothing Then
					_ControlarDesembolsoMesObra_cfge_W = TearOff.ControlarDesembolsoMesObra_cfge
				End If
				Return _ControlarDesembolsoMesObra_cfge_W
			End Get
		End Property

		Public ReadOnly Property ImprimirSegViaPagamento_cfge() As WhereParameter 
			Get
				If _ImprimirSegViaPagamento_cfge_W Is Nothing Then
					_ImprimirSegViaPagamento_cfge_W = TearOff.ImprimirSegViaPagamento_cfge
				End If
				Return _ImprimirSegViaPagamento_cfge_W
			End Get
		End Property

		Public ReadOnly Property ControlarRetencaoContratual_cfge() As WhereParameter 
			Get
				If _ControlarRetencaoContratual_cfge_W Is Nothing Then
					_ControlarRetencaoContratual_cfge_W = TearOff.ControlarRetencaoContratual_cfge
				End If
				Return _ControlarRetencaoContratual_cfge_W
			End Get
		End Property

		Public ReadOnly Property InformarDiffValorProcNotaFiscal_cfge() As WhereParameter 
			Get
				If _InformarDiffValorProcNotaFiscal_cfge_W Is Nothing Then
					_InformarDiffValorProcNotaFiscal_cfge_W = TearOff.InformarDiffValorProcNotaFiscal_cfge
				End If
				Return _InformarDiffValorProcNotaFiscal_cfge_W
			End Get
		End Property

		Public ReadOnly Property RetencaoEmProcessoPor_cfge() As WhereParameter 
			Get
				If _RetencaoEmProcessoPor_cfge_W Is Nothing Then
					_RetencaoEmProcessoPor_cfge_W = TearOff.RetencaoEmProcessoPor_cfge
				End If
				Return _RetencaoEmProcessoPor_cfge_W
			End Get
		End Property


		''' <summary>
		''' One cached handle per column, filled on first read of the matching property and cleared
		''' only by WhereClauseReset.
		''' </summary>
		Private _CodGrpEmp_cfge_W As WhereParameter = Nothing
		Private _CasasDecimaisPreco_cfge_W As WhereParameter = Nothing
		Private _CidadeImpressaoCheque_cfge_W As WhereParameter = Nothing
		Private _ImpressoraCheque_cfge_W As WhereParameter = Nothing
		Private _PortaComunicaoCheque_cfge_W As WhereParameter = Nothing
		Private _ImprimirDocFiscalCheque_cfge_W As WhereParameter = Nothing
		Private _NominalCheque_cfge_W As WhereParameter = Nothing
		Private _DiasMinPagamento_cfge_W As WhereParameter = Nothing
		Private _ControlarDesembolsoMesObra_cfge_W As WhereParameter = Nothing
		Private _ImprimirSegViaPagamento_cfge_W As WhereParameter = Nothing
		Private _ControlarRetencaoContratual_cfge_W As WhereParameter = Nothing
		Private _InformarDiffValorProcNotaFiscal_cfge_W As WhereParameter = Nothing
		Private _RetencaoEmProcessoPor_cfge_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached handle and flushes the query's where parameters in the same call.
		''' Without clearing the handles, the column properties would keep returning conditions from
		''' before the flush instead of registering new ones.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodGrpEmp_cfge_W = Nothing
		_CasasDecimaisPreco_cfge_W = Nothing
		_CidadeImpressaoCheque_cfge_W = Nothing
		_ImpressoraCheque_cfge_W = Nothing
		_PortaComunicaoCheque_cfge_W = Nothing
		_ImprimirDocFiscalCheque_cfge_W = Nothing
		_NominalCheque_cfge_W = Nothing
		_DiasMinPagamento_cfge_W = Nothing
		_ControlarDesembolsoMesObra_cfge_W = Nothing
		_ImprimirSegViaPagamento_cfge_W = Nothing
		_ControlarRetencaoContratual_cfge_W = Nothing
		_InformarDiffValorProcNotaFiscal_cfge_W = Nothing
		_RetencaoEmProcessoPor_cfge_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Typed as BusinessEntity, so the tear-offs reach Query and QuerySource through that type.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. The cached properties register one
	''' AggregateParameter per column on first read, and TearOff registers a new one on every read.
	''' Unlike AddWhereParemeter, AddAggregateParameter is not passed a table name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class AggregateClause

		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once and kept; each property read on it still registers a new aggregate
		''' parameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if _tearOff Is  Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Each read adds an AggregateParameter for the column to the entity's query and
			''' returns it.
			''' </summary>
			Public ReadOnly Property CodGrpEmp_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodGrpEmp_cfge, Parameters.CodGrpEmp_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CasasDecimaisPreco_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CasasDecimaisPreco_cfge, Parameters.CasasDecimaisPreco_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CidadeImpressaoCheque_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CidadeImpressaoCheque_cfge, Parameters.CidadeImpressaoCheque_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ImpressoraCheque_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ImpressoraCheque_cfge, Parameters.ImpressoraCheque_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property PortaComunicaoCheque_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.PortaComunicaoCheque_cfge, Parameters.PortaComunicaoCheque_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ImprimirDocFiscalCheque_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ImprimirDocFiscalCheque_cfge, Parameters.ImprimirDocFiscalCheque_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NominalCheque_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NominalCheque_cfge, Parameters.NominalCheque_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DiasMinPagamento_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DiasMinPagamento_cfge, Parameters.DiasMinPagamento_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ControlarDesembolsoMesObra_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ControlarDesembolsoMesObra_cfge, Parameters.ControlarDesembolsoMesObra_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ImprimirSegViaPagamento_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ImprimirSegViaPagamento_cfge, Parameters.ImprimirSegViaPagamento_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ControlarRetencaoContratual_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ControlarRetencaoContratual_cfge, Parameters.ControlarRetencaoContratual_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property InformarDiffValorProcNotaFiscal_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.InformarDiffValorProcNotaFiscal_cfge, Parameters.InformarDiffValorProcNotaFiscal_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property RetencaoEmProcessoPor_cfge() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.RetencaoEmProcessoPor_cfge, Parameters.RetencaoEmProcessoPor_cfge)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' First read registers the parameter through TearOff; later reads return the cached one
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property CodGrpEmp_cfge() As AggregateParameter 
			Get
				If _CodGrpEmp_cfge_W Is Nothing Then
					_CodGrpEmp_cfge_W = TearOff.CodGrpEmp_cfge
				End If
				Return _CodGrpEmp_cfge_W
			End Get
		End Property

		Public ReadOnly Property CasasDecimaisPreco_cfge() As AggregateParameter 
			Get
				If _CasasDecimaisPreco_cfge_W Is Nothing Then
					_CasasDecimaisPreco_cfge_W = TearOff.CasasDecimaisPreco_cfge
				End If
				Return _CasasDecimaisPreco_cfge_W
			End Get
		End Property

		Public ReadOnly Property CidadeImpressaoCheque_cfge() As AggregateParameter 
			Get
				If _CidadeImpressaoCheque_cfge_W Is Nothing Then
					_CidadeImpressaoCheque_cfge_W = TearOff.CidadeImpressaoCheque_cfge
				End If
				Return _CidadeImpressaoCheque_cfge_W
			End Get
		End Property

		Public ReadOnly Property ImpressoraCheque_cfge() As AggregateParameter 
			Get
				If _ImpressoraCheque_cfge_W Is Nothing Then
					_ImpressoraCheque_cfge_W = TearOff.ImpressoraCheque_cfge
				End If
				Return _ImpressoraCheque_cfge_W
			End Get
		End Property

		Public ReadOnly Property PortaComunicaoCheque_cfge() As AggregateParameter 
			Get
				If _PortaComunicaoCheque_cfge_W Is Nothing Then
					_PortaComunicaoCheque_cfge_W = TearOff.PortaComunicaoCheque_cfge
				End If
				Return _PortaComunicaoCheque_cfge_W
			End Get
		End Property

		Public ReadOnly Property ImprimirDocFiscalCheque_cfge() As AggregateParameter 
			Get
				If _ImprimirDocFiscalCheque_cfge_W Is Nothing Then
					_ImprimirDocFiscalCheque_cfge_W = TearOff.ImprimirDocFiscalCheque_cfge
				End If
				Return _ImprimirDocFiscalCheque_cfge_W
			End Get
		End Property

		Public ReadOnly Property NominalCheque_cfge() As AggregateParameter 
			Get
				If _NominalCheque_cfge_W Is Nothing Then
					_NominalCheque_cfge_W = TearOff.NominalCheque_cfge
				End If
				Return _NominalCheque_cfge_W
			End Get
		End Property

		Public ReadOnly Property DiasMinPagamento_cfge() As AggregateParameter 
			Get
				If _DiasMinPagamento_cfge_W Is Nothing Then
					_DiasMinPagamento_cfge_W = TearOff.DiasMinPagamento_cfge
				End If
				Return _DiasMinPagamento_cfge_W
			End Get
		End Property

		Public ReadOnly Property ControlarDesembolsoMesObra_cfge() As AggregateParameter 
			Get
				If _ControlarDesembolsoMesObra_cfge_W Is Nothing Then
					_ControlarDesembolsoMesObra_cfge_W = TearOff.ControlarDesembolsoMesObra_cfge
				End If
				Return _ControlarDesembolsoMesObra_cfge_W
			End Get
		End Property

		Public ReadOnly Property ImprimirSegViaPagamento_cfge() As AggregateParameter 
			Get
				If _ImprimirSegViaPagamento_cfge_W Is Nothing Then
					_ImprimirSegViaPagamento_cfge_W = TearOff.ImprimirSegViaPagamento_cfge
				End If
				Return _ImprimirSegViaPagamento_cfge_W
			End Get
		End Property

		Public ReadOnly Property ControlarRetencaoContratual_cfge() As AggregateParameter 
			Get
				If _ControlarRetencaoContratual_cfge_W Is Nothing Then
					_ControlarRetencaoContratual_cfge_W = TearOff.ControlarRetencaoContratual_cfge
				End If
				Return _ControlarRetencaoContratual_cfge_W
			End Get
		End Property

		Public ReadOnly Property InformarDiffValorProcNotaFiscal_cfge() As AggregateParameter 
			Get
				If _InformarDiffValorProcNotaFiscal_cfge_W Is Nothing Then
					_InformarDiffValorProcNotaFiscal_cfge_W = TearOff.InformarDiffValorProcNotaFiscal_cfge
				End If
				Return _InformarDiffValorProcNotaFiscal_cfge_W
			End Get
		End Property

		Public ReadOnly Property RetencaoEmProcessoPor_cfge() As AggregateParameter 
			Get
				If _RetencaoEmProcessoPor_cfge_W Is Nothing Then
					_RetencaoEmProcessoPor_cfge_W = TearOff.RetencaoEmProcessoPor_cfge
				End If
				Return _RetencaoEmProcessoPor_cfge_W
			End Get
		End Property


		''' <summary>
		''' Cached aggregate handles, one per column, cleared together by AggregateClauseReset.
		''' </summary>
		Private _CodGrpEmp_cfge_W As AggregateParameter = Nothing
		Private _CasasDecimaisPreco_cfge_W As AggregateParameter = Nothing
		Private _CidadeImpressaoCheque_cfge_W As AggregateParameter = Nothing
		Private _ImpressoraCheque_cfge_W As AggregateParameter = Nothing
		Private _PortaComunicaoCheque_cfge_W As AggregateParameter = Nothing
		Private _ImprimirDocFiscalCheque_cfge_W As AggregateParameter = Nothing
		Private _NominalCheque_cfge_W As AggregateParameter = Nothing
		Private _DiasMinPagamento_cfge_W As AggregateParameter = Nothing
		Private _ControlarDesembolsoMesObra_cfge_W As AggregateParameter = Nothing
		Private _ImprimirSegViaPagamento_cfge_W As AggregateParameter = Nothing
		Private _ControlarRetencaoContratual_cfge_W As AggregateParameter = Nothing
		Private _InformarDiffValorProcNotaFiscal_cfge_W As AggregateParameter = Nothing
		Private _RetencaoEmProcessoPor_cfge_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached handles and flushes the query's aggregate parameters together, so the
		''' next column read registers afresh.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodGrpEmp_cfge_W = Nothing
		_CasasDecimaisPreco_cfge_W = Nothing
		_CidadeImpressaoCheque_cfge_W = Nothing
		_ImpressoraCheque_cfge_W = Nothing
		_PortaComunicaoCheque_cfge_W = Nothing
		_ImprimirDocFiscalCheque_cfge_W = Nothing
		_NominalCheque_cfge_W = Nothing
		_DiasMinPagamento_cfge_W = Nothing
		_ControlarDesembolsoMesObra_cfge_W = Nothing
		_ImprimirSegViaPagamento_cfge_W = Nothing
		_ControlarRetencaoContratual_cfge_W = Nothing
		_InformarDiffValorProcNotaFiscal_cfge_W = Nothing
		_RetencaoEmProcessoPor_cfge_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Entity whose Query receives the aggregate parameters.
		''' </summary>
		Private _entity As BusinessEntity
	End Class
	''' <summary>
	''' Wraps one JoinParameter obtained from JoinsProxy and adds conditions on this table's columns
	''' to it. The join tear-offs first look the column up in the JoinParameter's JoinConditions
	''' dictionary, so a column gets at most one condition per join, however many JoinClause objects
	''' wrap the same parameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinClause

		''' <summary>
		''' Keeps the JoinParameter passed in; every condition added through this clause goes into
		''' that object's JoinConditions.
		''' </summary>
		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The tear-off is built on the JoinParameter, not on this clause, so it shares the
		''' dictionary but not this clause's cached handles.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff Is  Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				return _tearOff
			End Get
		End Property

		''' <summary>
		''' Created on first read of TearOff and reused afterwards.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Reuses the condition already stored under the column name; otherwise it creates an
			''' Equal condition tagged with the table name ConfigFinanceiroGrupoDeEmpresa and adds
			''' it. Repeated reads therefore return the same condition.
			''' </summary>
			Public ReadOnly Property CodGrpEmp_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodGrpEmp_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.CodGrpEmp_cfge)
					Else
					  ' The arguments are the column name, its typed parameter, an empty string,
					  ' Operand.Equal, False, Nothing and the table name.
					  condicao = New JoinCondition(ColumnNames.CodGrpEmp_cfge, Parameters.CodGrpEmp_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CasasDecimaisPreco_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CasasDecimaisPreco_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.CasasDecimaisPreco_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.CasasDecimaisPreco_cfge, Parameters.CasasDecimaisPreco_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CidadeImpressaoCheque_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CidadeImpressaoCheque_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.CidadeImpressaoCheque_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.CidadeImpressaoCheque_cfge, Parameters.CidadeImpressaoCheque_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ImpressoraCheque_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ImpressoraCheque_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.ImpressoraCheque_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.ImpressoraCheque_cfge, Parameters.ImpressoraCheque_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property PortaComunicaoCheque_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PortaComunicaoCheque_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.PortaComunicaoCheque_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.PortaComunicaoCheque_cfge, Parameters.PortaComunicaoCheque_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ImprimirDocFiscalCheque_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ImprimirDocFiscalCheque_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.ImprimirDocFiscalCheque_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.ImprimirDocFiscalCheque_cfge, Parameters.ImprimirDocFiscalCheque_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property NominalCheque_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NominalCheque_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.NominalCheque_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.NominalCheque_cfge, Parameters.NominalCheque_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DiasMinPagamento_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DiasMinPagamento_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.DiasMinPagamento_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.DiasMinPagamento_cfge, Parameters.DiasMinPagamento_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ControlarDesembolsoMesObra_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ControlarDesembolsoMesObra_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.ControlarDesembolsoMesObra_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.ControlarDesembolsoMesObra_cfge, Parameters.ControlarDesembolsoMesObra_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ImprimirSegViaPagamento_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ImprimirSegViaPagamento_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.ImprimirSegViaPagamento_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.ImprimirSegViaPagamento_cfge, Parameters.ImprimirSegViaPagamento_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ControlarRetencaoContratual_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ControlarRetencaoContratual_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.ControlarRetencaoContratual_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.ControlarRetencaoContratual_cfge, Parameters.ControlarRetencaoContratual_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property InformarDiffValorProcNotaFiscal_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.InformarDiffValorProcNotaFiscal_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.InformarDiffValorProcNotaFiscal_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.InformarDiffValorProcNotaFiscal_cfge, Parameters.InformarDiffValorProcNotaFiscal_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property RetencaoEmProcessoPor_cfge() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.RetencaoEmProcessoPor_cfge) Then
						condicao = _clause.JoinConditions(ColumnNames.RetencaoEmProcessoPor_cfge)
					Else
					  condicao = New JoinCondition(ColumnNames.RetencaoEmProcessoPor_cfge, Parameters.RetencaoEmProcessoPor_cfge, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ConfigFinanceiroGrupoDeEmpresa")
					  _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary the tear-offs search and add to.
			''' </summary>
			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Passes the column name through to the JoinParameter, adding it to the result columns
		''' taken from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Empties the JoinParameter's list of result columns from the joined table; join
		''' conditions are left as they are.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared dictionary and the cached handles together. If only the handles were
		''' cleared, the tear-offs would find the old conditions still in the dictionary and return
		''' them again.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodGrpEmp_cfge_J = Nothing
			Me._CasasDecimaisPreco_cfge_J = Nothing
			Me._CidadeImpressaoCheque_cfge_J = Nothing
			Me._ImpressoraCheque_cfge_J = Nothing
			Me._PortaComunicaoCheque_cfge_J = Nothing
			Me._ImprimirDocFiscalCheque_cfge_J = Nothing
			Me._NominalCheque_cfge_J = Nothing
			Me._DiasMinPagamento_cfge_J = Nothing
			Me._ControlarDesembolsoMesObra_cfge_J = Nothing
			Me._ImprimirSegViaPagamento_cfge_J = Nothing
			Me._ControlarRetencaoContratual_cfge_J = Nothing
			Me._InformarDiffValorProcNotaFiscal_cfge_J = Nothing
			Me._RetencaoEmProcessoPor_cfge_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condicao As JoinCondition
			Dim ColumnName As String
			
			' A Nothing FromJoinClause selects the unqualified name; otherwise the name is
			' qualified by that clause's JoinedAlias in brackets.
			if FromJoinClause Is Nothing then
				ColumnName = ColumnParameter.Name.Replace("@","")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				condicao = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' No table name is given here, unlike the tear-offs, which pass
				' ConfigFinanceiroGrupoDeEmpresa as the last argument.
				condicao = New JoinCondition(ColumnName, ColumnParameter, String.Empty, Operand, false, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condicao)
			End If

			Return condicao
		End Function

		''' <summary>
		''' First read creates or finds the condition through TearOff; later reads on this same
		''' JoinClause return the cached object.
		''' </summary>
		Public ReadOnly Property CodGrpEmp_cfge() As JoinCondition
			Get
				If _CodGrpEmp_cfge_J Is Nothing Then
					_CodGrpEmp_cfge_J = TearOff.CodGrpEmp_cfge
				End If
				Return _CodGrpEmp_cfge_J
			End Get
		End Property

		Public ReadOnly Property CasasDecimaisPreco_cfge() As JoinCondition
			Get
				If _CasasDecimaisPreco_cfge_J Is Nothing Then
					_CasasDecimaisPreco_cfge_J = TearOff.CasasDecimaisPreco_cfge
				End If
				Return _CasasDecimaisPreco_cfge_J
			End Get
		End Property

		Public ReadOnly Property CidadeImpressaoCheque_cfge() As JoinCondition
			Get
				If _CidadeImpressaoCheque_cfge_J Is Nothing Then
					_CidadeImpressaoCheque_cfge_J = TearOff.CidadeImpressaoCheque_cfge
				End If
				Return _CidadeImpressaoCheque_cfge_J
			End Get
		End Property

		Public ReadOnly Property ImpressoraCheque_cfge() As JoinCondition
			Get
				If _ImpressoraCheque_cfge_J Is Nothing Then
					_ImpressoraCheque_cfge_J = TearOff.ImpressoraCheque_cfge
				End If
				Return _ImpressoraCheque_cfge_J
			End Get
		End Property

		Public ReadOnly Property PortaComunicaoCheque_cfge() As JoinCondition
			Get
				If _PortaComunicaoCheque_cfge_J Is Nothing Then
					_PortaComunicaoCheque_cfge_J = TearOff.PortaComunicaoCheque_cfge
				End If
				Return _PortaComunicaoCheque_cfge_J
			End Get
		End Property

		Public ReadOnly Property ImprimirDocFiscalCheque_cfge() As JoinCondition
			Get
				If _ImprimirDocFiscalCheque_cfge_J Is Nothing Then
					_ImprimirDocFiscalCheque_cfge_J = TearOff.ImprimirDocFiscalCheque_cfge
				End If
				Return _ImprimirDocFiscalCheque_cfge_J
			End Get
		End Property

		Public ReadOnly Property NominalCheque_cfge() As JoinCondition
			Get
				If _NominalCheque_cfge_J Is Nothing Then
					_NominalCheque_cfge_J = TearOff.NominalCheque_cfge
				End If
				Return _NominalCheque_cfge_J
			End Get
		End Property

		Public ReadOnly Property DiasMinPagamento_cfge() As JoinCondition
			Get
				If _DiasMinPagamento_cfge_J Is Nothing Then
					_DiasMinPagamento_cfge_J = TearOff.DiasMinPagamento_cfge
				End If
				Return _DiasMinPagamento_cfge_J
			End Get
		End Property

		Public ReadOnly Property ControlarDesembolsoMesObra_cfge() As JoinCondition
			Get
				If _ControlarDesembolsoMesObra_cfge_J Is Nothing Then
					_ControlarDesembolsoMesObra_cfge_J = TearOff.ControlarDesembolsoMesObra_cfge
				End If
				Return _ControlarDesembolsoMesObra_cfge_J
			End Get
		End Property

		Public ReadOnly Property ImprimirSegViaPagamento_cfge() As JoinCondition
			Get
				If _ImprimirSegViaPagamento_cfge_J Is Nothing Then
					_ImprimirSegViaPagamento_cfge_J = TearOff.ImprimirSegViaPagamento_cfge
				End If
				Return _ImprimirSegViaPagamento_cfge_J
			End Get
		End Property

		Public ReadOnly Property ControlarRetencaoContratual_cfge() As JoinCondition
			Get
				If _ControlarRetencaoContratual_cfge_J Is Nothing Then
					_ControlarRetencaoContratual_cfge_J = TearOff.ControlarRetencaoContratual_cfge
				End If
				Return _ControlarRetencaoContratual_cfge_J
			End Get
		End Property

		Public ReadOnly Property InformarDiffValorProcNotaFiscal_cfge() As JoinCondition
			Get
				If _InformarDiffValorProcNotaFiscal_cfge_J Is Nothing Then
					_InformarDiffValorProcNotaFiscal_cfge_J = TearOff.InformarDiffValorProcNotaFiscal_cfge
				End If
				Return _InformarDiffValorProcNotaFiscal_cfge_J
			End Get
		End Property

		Public ReadOnly Property RetencaoEmProcessoPor_cfge() As JoinCondition
			Get
				If _RetencaoEmProcessoPor_cfge_J Is Nothing Then
					_RetencaoEmProcessoPor_cfge_J = TearOff.RetencaoEmProcessoPor_cfge
				End If
				Return _RetencaoEmProcessoPor_cfge_J
			End Get
		End Property


		''' <summary>
		''' Per-clause cache of join conditions, one per column. Because JoinsProxy builds a new
		''' JoinClause on each lookup, this cache lasts only as long as the caller keeps the clause.
		''' </summary>
		Private _CodGrpEmp_cfge_J As JoinCondition = Nothing
		Private _CasasDecimaisPreco_cfge_J As JoinCondition = Nothing
		Private _CidadeImpressaoCheque_cfge_J As JoinCondition = Nothing
		Private _ImpressoraCheque_cfge_J As JoinCondition = Nothing
		Private _PortaComunicaoCheque_cfge_J As JoinCondition = Nothing
		Private _ImprimirDocFiscalCheque_cfge_J As JoinCondition = Nothing
		Private _NominalCheque_cfge_J As JoinCondition = Nothing
		Private _DiasMinPagamento_cfge_J As JoinCondition = Nothing
		Private _ControlarDesembolsoMesObra_cfge_J As JoinCondition = Nothing
		Private _ImprimirSegViaPagamento_cfge_J As JoinCondition = Nothing
		Private _ControlarRetencaoContratual_cfge_J As JoinCondition = Nothing
		Private _InformarDiffValorProcNotaFiscal_cfge_J As JoinCondition = Nothing
		Private _RetencaoEmProcessoPor_cfge_J As JoinCondition = Nothing
	
		''' <summary>
		''' The wrapped join, shared with every other JoinClause built for the same alias.
		''' </summary>
		Private _joinparameter As JoinParameter
	End Class

	''' <summary>
	''' Join list for this entity, registered with the query by the Joins property, adding an
	''' alias-based indexer over the inherited ListJoinsParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinsProxy
          Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		

		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must check before using the clause.
		''' Each lookup wraps the stored JoinParameter in a new JoinClause; conditions still carry
		''' over between lookups because they live in that shared JoinParameter.
		''' </summary>
		Public Default ReadOnly Property [Item](JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

     End Class
End Class
