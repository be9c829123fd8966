' Maps the CAT table onto an abstract, partial entity built on SqlClientEntity. The constructor
' sets QuerySource to "CAT", and both load methods build their SQL text from that value. They hand
' it, with a ListDictionary of parameters, to LoadFromSql as adCmdText. Each typed property reads
' or writes one column by passing a member of the shared MyFields instance and the column-name
' string to GetField, then converting with the base getter or setter that matches the property's
' type. Column-name helper objects are created lazily on first request and reused afterwards, and
' the string wrapper s_NumCapRH_cat maps an empty string to a database null for its integer
' column.
#Region "Usings - Referências"
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL

#End Region

''' <summary>
''' Classe de acesso a dados para a tabela dbo.CAT
''' </summary>
Partial Public MustInherit Class _CAT
	Inherits SqlClientEntity

#Region "Construtor"

	''' <summary>
	''' Construtor Básico
	''' </summary>
	Public Sub New()
		' QuerySource is set here, before any load can run, because LoadAll and LoadByPrimaryKey
		' both build their FROM clause from it; changing this value retargets every query the
		' class issues.
		MyBase.QuerySource = "CAT"
	End Sub

#End Region

#Region "Métodos"

	''' <summary>
	''' Adiciona um novo registro.
	''' </summary>
	Public Overrides Sub AddNew()
		' Nothing is added beyond the base call; because the method is Overrides and not
		' NotOverridable, a derived class can override it again to run extra work after the base
		' call.
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Carrega todos os registros da tabela.
	''' </summary>
	''' <returns>Um booleano indicando se foi ou não carregada uma coleção.</returns>
	Public Function LoadAll() As Boolean
		' A full-table read binds no values, so Nothing is passed where LoadByPrimaryKey passes a
		' filled ListDictionary.
		Dim parametros As ListDictionary = Nothing
		' The table name is not bracketed here, so the text sent is SELECT * FROM CAT; the Boolean
		' returned is simply what LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Traz um registro pela chave primária.
	''' </summary>
	''' <param name="Num_cat"> key. </param>
	''' <returns>Booleano indicando se foi carregada uma coleção.</returns>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_cat As Integer) As Boolean

		' The same dictionary feeds the declaration prefix built below and is then passed to
		' LoadFromSql, so the names used in the prefix and the values bound always come from one
		' source.
		Dim parametros As ListDictionary = New ListDictionary()
		' where is still empty when it is concatenated into the SELECT below; the real condition
		' is fetched from GetWherePrimaryKey only afterwards and appended at the very end.
		Dim where As String = ""

		' Only one pair is bound, keyed by the Parameters.Num_cat name; for example
		' LoadByPrimaryKey(15) puts (Parameters.Num_cat, 15) into the dictionary.
		parametros.Add(_CAT.Parameters.Num_cat, Num_cat)

		' The SQL text begins with the declaration that CriaDeclaracaoParametros builds from the
		' dictionary, so the SELECT appended next always follows that declaration in one batch.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' Brackets quote the table name as a SQL Server identifier. Since where is empty at this
		' point, the string ends with the bare WHERE keyword and no condition yet.
		sql &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

		where = MyBase.GetWherePrimaryKey()

		' The final text is declaration, then SELECT ... WHERE, then the base class's primary-key
		' condition. If the line building the SELECT were moved after where is assigned, the
		' condition would be appended twice.
		Return MyBase.LoadFromSql(sql + where, parametros, CommandTypeEnum.adCmdText)

	End Function

#End Region 'Métodos

#Region "Colunas"

	''' <summary>
	''' Retorna todas as colunas.
	''' </summary>
	''' <returns></returns>
	Public Function ColumnNamesCOM() As CATColumnNames

		' On the first call one CATColumnNames is created; every later call returns that same
		' instance, so callers share it.
		If Me._columnNamesCOM Is Nothing Then
			Me._columnNamesCOM = New CATColumnNames()
		End If

		Return Me._columnNamesCOM
	End Function

	''' <summary>
	''' The columns under the names the CAT queries use (Columns.DataReferenciaCAT gives
	''' DataReferencia_cat).
	''' </summary>
	Public ReadOnly Property Columns() As CATColumns
		Get
			' Same lazy pattern as ColumnNamesCOM: the first Get creates the CATColumns object and
			' later reads reuse it.
			If Me._columns Is Nothing Then
				Me._columns = New CATColumns()
			End If
			Return Me._columns
		End Get
	End Property

#End Region 'Colunas

#Region "Properties"

	''' <summary>
	''' Every column property follows one pattern: GetField receives the matching MyFields member
	''' and the column name, and a typed base accessor converts the value. The MyFields member, the
	''' string literal and the property name are spelled identically, so renaming a column means
	''' changing all three in both getter and setter.
	''' </summary>
	Public Overridable Property NumCapRH_cat() As Integer
		Get
			' The getter and setter repeat the same GetField call, so a value written through this
			' property is read back from the same column.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_cat, "NumCapRH_cat"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_cat, "NumCapRH_cat"), value)
		End Set
	End Property

	Public Overridable Property HoraAcidente_cat() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.HoraAcidente_cat, "HoraAcidente_cat"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.HoraAcidente_cat, "HoraAcidente_cat"), value)
		End Set
	End Property

	Public Overridable Property HoraTrabAntes_cat() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.HoraTrabAntes_cat, "HoraTrabAntes_cat"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.HoraTrabAntes_cat, "HoraTrabAntes_cat"), value)
		End Set
	End Property

	''' <summary>
	''' Byte columns go through GetByte and SetByte, so this property can only hold values from 0 to
	''' 255.
	''' </summary>
	Public Overridable Property TipoAcidente_cat() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoAcidente_cat, "TipoAcidente_cat"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoAcidente_cat, "TipoAcidente_cat"), value)
		End Set
	End Property

	Public Overridable Property Tipo_cat() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_cat, "Tipo_cat"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_cat, "Tipo_cat"), value)
		End Set
	End Property

	''' <summary>
	''' String columns use GetString and SetString; unlike s_NumCapRH_cat, no empty-to-null mapping
	''' is done here, so an empty string is passed to the base setter as is.
	''' </summary>
	Public Overridable Property CodGerAcid_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodGerAcid_cat, "CodGerAcid_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodGerAcid_cat, "CodGerAcid_cat"), value)
		End Set
	End Property

	''' <summary>
	''' Short columns use GetShort and SetShort, limiting values to -32768 through 32767.
	''' </summary>
	Public Overridable Property TipoGerAcid_cat() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.TipoGerAcid_cat, "TipoGerAcid_cat"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.TipoGerAcid_cat, "TipoGerAcid_cat"), value)
		End Set
	End Property

	''' <summary>
	''' Boolean columns use GetBoolean and SetBoolean; this is the first of several such flags with
	''' the same shape.
	''' </summary>
	Public Overridable Property IndObito_cat() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.IndObito_cat, "IndObito_cat"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.IndObito_cat, "IndObito_cat"), value)
		End Set
	End Property

	Public Overridable Property IndComunicPolicia_cat() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.IndComunicPolicia_cat, "IndComunicPolicia_cat"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.IndComunicPolicia_cat, "IndComunicPolicia_cat"), value)
		End Set
	End Property

	Public Overridable Property TipoLocalAcid_cat() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoLocalAcid_cat, "TipoLocalAcid_cat"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoLocalAcid_cat, "TipoLocalAcid_cat"), value)
		End Set
	End Property

	Public Overridable Property DescLocalAcid_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DescLocalAcid_cat, "DescLocalAcid_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.DescLocalAcid_cat, "DescLocalAcid_cat"), value)
		End Set
	End Property

	Public Overridable Property NumBrrLocalAcid_cat() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumBrrLocalAcid_cat, "NumBrrLocalAcid_cat"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumBrrLocalAcid_cat, "NumBrrLocalAcid_cat"), value)
		End Set
	End Property

	Public Overridable Property NumLogrLocalAcid_cat() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLogrLocalAcid_cat, "NumLogrLocalAcid_cat"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumLogrLocalAcid_cat, "NumLogrLocalAcid_cat"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime columns use GetDateTime and SetDateTime; no null-to-empty string wrapper exists for
	''' any date column in this class.
	''' </summary>
	Public Overridable Property DataAtendAtestado_cat() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAtendAtestado_cat, "DataAtendAtestado_cat"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAtendAtestado_cat, "DataAtendAtestado_cat"), value)
		End Set
	End Property

	Public Overridable Property HoraAtendAtestado_cat() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.HoraAtendAtestado_cat, "HoraAtendAtestado_cat"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.HoraAtendAtestado_cat, "HoraAtendAtestado_cat"), value)
		End Set
	End Property

	Public Overridable Property IndInternacao_cat() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.IndInternacao_cat, "IndInternacao_cat"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.IndInternacao_cat, "IndInternacao_cat"), value)
		End Set
	End Property

	Public Overridable Property DurTratamento_cat() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.DurTratamento_cat, "DurTratamento_cat"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.DurTratamento_cat, "DurTratamento_cat"), value)
		End Set
	End Property

	Public Overridable Property IndAfastamento_cat() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.IndAfastamento_cat, "IndAfastamento_cat"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.IndAfastamento_cat, "IndAfastamento_cat"), value)
		End Set
	End Property

	Public Overridable Property DiagProvavel_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DiagProvavel_cat, "DiagProvavel_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.DiagProvavel_cat, "DiagProvavel_cat"), value)
		End Set
	End Property

	Public Overridable Property CodCID_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodCID_cat, "CodCID_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodCID_cat, "CodCID_cat"), value)
		End Set
	End Property

	Public Overridable Property CRMMedico_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CRMMedico_cat, "CRMMedico_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CRMMedico_cat, "CRMMedico_cat"), value)
		End Set
	End Property

	Public Overridable Property UFMedico_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UFMedico_cat, "UFMedico_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UFMedico_cat, "UFMedico_cat"), value)
		End Set
	End Property

	Public Overridable Property Observacao_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Observacao_cat, "Observacao_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Observacao_cat, "Observacao_cat"), value)
		End Set
	End Property

	Public Overridable Property NumCatOrigem_cat() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCatOrigem_cat, "NumCatOrigem_cat"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCatOrigem_cat, "NumCatOrigem_cat"), value)
		End Set
	End Property

	Public Overridable Property DataAlt_cat() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_cat, "DataAlt_cat"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_cat, "DataAlt_cat"), value)
		End Set
	End Property

	Public Overridable Property UsrAlt_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_cat, "UsrAlt_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_cat, "UsrAlt_cat"), value)
		End Set
	End Property

	''' <summary>
	''' This column's name ends in _Cat with a capital C, and that spelling is used for the
	''' property, the MyFields member and the literal alike; several later columns share it, so each
	''' name must be copied exactly as written.
	''' </summary>
	Public Overridable Property DataAcidente_Cat() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAcidente_Cat, "DataAcidente_Cat"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAcidente_Cat, "DataAcidente_Cat"), value)
		End Set
	End Property

	Public Overridable Property NumEnd_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.NumEnd_cat, "NumEnd_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.NumEnd_cat, "NumEnd_cat"), value)
		End Set
	End Property

	Public Overridable Property Anexos_cat() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_cat, "Anexos_cat"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_cat, "Anexos_cat"), value)
		End Set
	End Property

	Public Overridable Property CodLesao_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodLesao_cat, "CodLesao_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodLesao_cat, "CodLesao_cat"), value)
		End Set
	End Property

	Public Overridable Property TipoLesao_cat() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.TipoLesao_cat, "TipoLesao_cat"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.TipoLesao_cat, "TipoLesao_cat"), value)
		End Set
	End Property

	Public Overridable Property CatEmitida_cat() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CatEmitida_cat, "CatEmitida_cat"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.CatEmitida_cat, "CatEmitida_cat"), value)
		End Set
	End Property

	Public Overridable Property ObservEmitente_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ObservEmitente_cat, "ObservEmitente_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ObservEmitente_cat, "ObservEmitente_cat"), value)
		End Set
	End Property

	Public Overridable Property DescCompLesao_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DescCompLesao_cat, "DescCompLesao_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.DescCompLesao_cat, "DescCompLesao_cat"), value)
		End Set
	End Property

	Public Overridable Property DataObito_cat() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataObito_cat, "DataObito_cat"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataObito_cat, "DataObito_cat"), value)
		End Set
	End Property

	Public Overridable Property EmpLocAcid_cat() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpLocAcid_cat, "EmpLocAcid_cat"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpLocAcid_cat, "EmpLocAcid_cat"), value)
		End Set
	End Property

	''' <summary>
	''' Columns whose names end in _Cat are grouped with _cat ones without distinction; the getter
	''' and setter for each pass the same literal, whatever its casing.
	''' </summary>
	Public Overridable Property CodParteAtingida_Cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodParteAtingida_Cat, "CodParteAtingida_Cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodParteAtingida_Cat, "CodParteAtingida_Cat"), value)
		End Set
	End Property

	Public Overridable Property TipoTabParteAtingida_Cat() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.TipoTabParteAtingida_Cat, "TipoTabParteAtingida_Cat"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.TipoTabParteAtingida_Cat, "TipoTabParteAtingida_Cat"), value)
		End Set
	End Property

	Public Overridable Property Lateralidade_cat() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Lateralidade_cat, "Lateralidade_cat"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Lateralidade_cat, "Lateralidade_cat"), value)
		End Set
	End Property

	Public Overridable Property CodAgenteCausador_Cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodAgenteCausador_Cat, "CodAgenteCausador_Cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodAgenteCausador_Cat, "CodAgenteCausador_Cat"), value)
		End Set
	End Property

	Public Overridable Property TipoTabAgenteCausador_Cat() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.TipoTabAgenteCausador_Cat, "TipoTabAgenteCausador_Cat"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.TipoTabAgenteCausador_Cat, "TipoTabAgenteCausador_Cat"), value)
		End Set
	End Property

	Public Overridable Property DscLograd_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DscLograd_cat, "DscLograd_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.DscLograd_cat, "DscLograd_cat"), value)
		End Set
	End Property

	Public Overridable Property CodPais_Cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodPais_Cat, "CodPais_Cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodPais_Cat, "CodPais_Cat"), value)
		End Set
	End Property

	Public Overridable Property TipoTabPais_Cat() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.TipoTabPais_Cat, "TipoTabPais_Cat"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.TipoTabPais_Cat, "TipoTabPais_Cat"), value)
		End Set
	End Property

	Public Overridable Property CodPostal_cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodPostal_cat, "CodPostal_cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodPostal_cat, "CodPostal_cat"), value)
		End Set
	End Property

	Public Overridable Property ObraLocAcid_Cat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ObraLocAcid_Cat, "ObraLocAcid_Cat"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ObraLocAcid_Cat, "ObraLocAcid_Cat"), value)
		End Set
	End Property

	Public Overridable Property DataReferencia_cat() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataReferencia_cat, "DataReferencia_cat"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataReferencia_cat, "DataReferencia_cat"), value)
		End Set
	End Property

	''' <summary>
	''' Num_cat shares its name with the parameter key that LoadByPrimaryKey binds, but this getter
	''' reads the value from the current row, not from that parameter.
	''' </summary>
	Public Overridable Property Num_cat() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_cat, "Num_cat"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_cat, "Num_cat"), value)
		End Set
	End Property


	''' <summary>
	''' String view of NumCapRH_cat. It returns String.Empty when the column is null and otherwise
	''' the integer formatted by GetIntegerAsString; setting an empty string stores a null.
	''' </summary>
	Public Overridable Property s_NumCapRH_cat() As String
		Get
			' The null check runs first, so GetIntegerAsString is only reached for a column that
			' holds a value.
			If Me.IsColumnNull("NumCapRH_cat") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_cat, "NumCapRH_cat"))
			End If
		End Get
		Set
			' VB string equality treats Nothing as equal to String.Empty, so assigning either
			' Nothing or "" marks the column null instead of storing a number.
			If String.Empty = value Then
				MyBase.SetColumnNull("NumCapRH_cat")
			Else
				' Non-empty input is converted by SetIntegerAsString and stored through the typed
				' NumCapRH_cat setter. For example, assigning "42" stores the converted integer,
				' and a later read returns its string form from GetIntegerAsString.
				Me.NumCapRH_cat = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

#End Region 'Properties

#Region "Fields"

	''' <summary>
	''' One MyFields instance per entity, created with the object and passed to every GetField call,
	''' so property accessors never see Nothing here.
	''' </summary>
	Private fields As New MyFields()

	Private _whereClause As WhereClause = Nothing

	Private _aggregateClause As AggregateClause = Nothing

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Backing store for ColumnNamesCOM; it stays Nothing until the first call creates it.
	''' </summary>
	Private _columnNamesCOM As CATColumnNames

	''' <summary>
	''' Backing store for Columns; it is filled on first access and kept for the life of the
	''' instance.
	''' </summary>
	Private _columns As CATColumns

#End Region

End Class
