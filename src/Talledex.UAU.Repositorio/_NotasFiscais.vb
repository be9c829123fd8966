' Maps the NotasFiscais table onto an abstract entity built on Talledex.UAU.DAL.SqlClientEntity,
' so a derived class must be created before it can be used. The constructor sets QuerySource, and
' both load methods build their SELECT text from it, so it has to be in place before any load
' runs. LoadAll reads the whole table with no bound values. LoadByPrimaryKey binds Empresa_nf and
' Num_nf as named parameters and adds the key condition that the base class builds. Each typed
' property reads or writes one column of the current row through the base GetField plus a typed
' getter or setter.
Imports System.Collections.Specialized

Partial Public MustInherit Class _NotasFiscais
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Shared by every property: each accessor passes one member of this object, together with the
	''' matching column name as a literal string, to the base GetField.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Backing store for ColumnNamesCOM; it stays Nothing until that method is first called.
	''' </summary>
	Private _columnNamesCOM As NotasFiscaisColumnNames

	''' <summary>
	''' Sets only the table name; loading, row creation and field access all come from the base
	''' class.
	''' </summary>
	Public Sub New()
		' Both load methods build their SQL from this value. LoadByPrimaryKey wraps it in square
		' brackets and LoadAll does not, so the value must work without brackets.
		Me.QuerySource = "NotasFiscais"
	End Sub

	''' <summary>
	''' Calls the base AddNew and adds nothing of its own. Because it is an Overrides member, a
	''' derived class can still override it to add its own setup for new rows.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Returns whatever the base LoadFromSql returns for a statement with no WHERE clause, so every
	''' row of the table is requested.
	''' </summary>
	Public Function LoadAll() As Boolean
		' No values are bound here, and the list is passed as Nothing rather than as an empty
		' dictionary.
		Dim parametros As ListDictionary = Nothing
		' adCmdText makes the command run as literal SQL text, not as a stored procedure or table
		' name.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The two arguments are sent as bound parameter values and are never pasted into the SQL text.
	''' For example, Empresa_nf 1 and Num_nf 250 travel as values, not as literals.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_nf As Short, ByVal Num_nf As Integer) As Boolean
		' Holds the parameters, keyed by the Parameters members, that both
		' CriaDeclaracaoParametros and LoadFromSql receive.
		Dim parametros As New ListDictionary()
		Dim clausulaWhere As String = ""
		' Both entries must be added before the declaration text is built, or that text would not
		' cover them.
		parametros.Add(Parameters.Empresa_nf, Empresa_nf)
		parametros.Add(Parameters.Num_nf, Num_nf)
		' Starts the statement with declaration text generated from the dictionary, so the
		' declarations come before the SELECT.
		Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point clausulaWhere is still the empty string, so the text ends right after the
		' WHERE keyword.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & clausulaWhere
		' The key condition comes from the base class. It is added as the last piece when the
		' statement is passed on, and the final text is the declarations, then SELECT * FROM
		' [NotasFiscais] WHERE, then this condition.
		clausulaWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & clausulaWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates the NotasFiscaisColumnNames object on the first call and returns that same instance
	''' on later calls for this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As NotasFiscaisColumnNames
		' The check and the assignment are not synchronized, so two threads calling this at the
		' same moment on one entity could each build their own instance.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New NotasFiscaisColumnNames()
		End If
		Return _columnNamesCOM
	End Function

#Region "Properties"
	''' <summary>
	''' The same pattern is used by every property. GetField takes the fields member and the column
	''' name, and a typed GetX or SetX converts the value. If a column is renamed, both the member
	''' and the string literal must change.
	''' </summary>
	Public Overridable Property Empresa_nf() As Short
		Get
			' This is one of the two key columns bound in LoadByPrimaryKey. As a Short it holds
			' values from -32768 to 32767.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_nf, "Empresa_nf"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_nf, "Empresa_nf"), value)
		End Set
	End Property

	''' <summary>
	''' String columns go through GetString and SetString. Any length limit comes from the table,
	''' not from this class.
	''' </summary>
	Public Overridable Property Serie_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serie_nf, "Serie_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Serie_nf, "Serie_nf"), value)
		End Set
	End Property

	Public Overridable Property Tipo_nf() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Tipo_nf, "Tipo_nf"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Tipo_nf, "Tipo_nf"), value)
		End Set
	End Property

	''' <summary>
	''' Status_nf, like Tipo_nf, is a Short code. Its values are not checked here, so any number
	''' that fits a Short is passed through.
	''' </summary>
	Public Overridable Property Status_nf() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Status_nf, "Status_nf"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Status_nf, "Status_nf"), value)
		End Set
	End Property

	Public Overridable Property IESubst_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.IESubst_nf, "IESubst_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.IESubst_nf, "IESubst_nf"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime columns such as this one, DataSaiEnt_nf and DataCad_nf use GetDateTime and
	''' SetDateTime, so any time of day is kept along with the date.
	''' </summary>
	Public Overridable Property DataEmis_nf() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEmis_nf, "DataEmis_nf"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataEmis_nf, "DataEmis_nf"), value)
		End Set
	End Property

	Public Overridable Property DataSaiEnt_nf() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataSaiEnt_nf, "DataSaiEnt_nf"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataSaiEnt_nf, "DataSaiEnt_nf"), value)
		End Set
	End Property

	Public Overridable Property CodPes_nf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_nf, "CodPes_nf"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_nf, "CodPes_nf"), value)
		End Set
	End Property

	Public Overridable Property PracaPgto_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.PracaPgto_nf, "PracaPgto_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.PracaPgto_nf, "PracaPgto_nf"), value)
		End Set
	End Property

	Public Overridable Property UfPgto_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UfPgto_nf, "UfPgto_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UfPgto_nf, "UfPgto_nf"), value)
		End Set
	End Property

	''' <summary>
	''' The total is a Double, a binary floating-point number, so decimal amounts are
	''' approximations. For example, 0.1 + 0.2 evaluates to 0.30000000000000004.
	''' </summary>
	Public Overridable Property ValorTotNota_nf() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTotNota_nf, "ValorTotNota_nf"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTotNota_nf, "ValorTotNota_nf"), value)
		End Set
	End Property

	Public Overridable Property Especie_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Especie_nf, "Especie_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Especie_nf, "Especie_nf"), value)
		End Set
	End Property

	Public Overridable Property Usuario_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Usuario_nf, "Usuario_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Usuario_nf, "Usuario_nf"), value)
		End Set
	End Property

	Public Overridable Property Obs_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obs_nf, "Obs_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Obs_nf, "Obs_nf"), value)
		End Set
	End Property

	Public Overridable Property CondPgto_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CondPgto_nf, "CondPgto_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CondPgto_nf, "CondPgto_nf"), value)
		End Set
	End Property

	Public Overridable Property CodFisc_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodFisc_nf, "CodFisc_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CodFisc_nf, "CodFisc_nf"), value)
		End Set
	End Property

	Public Overridable Property CodServAux_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodServAux_nf, "CodServAux_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CodServAux_nf, "CodServAux_nf"), value)
		End Set
	End Property

	Public Overridable Property DataCad_nf() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_nf, "DataCad_nf"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_nf, "DataCad_nf"), value)
		End Set
	End Property

	''' <summary>
	''' EmpresaEscr_nf uses the same Short type as Empresa_nf but is a separate column. It is not
	''' part of the key condition.
	''' </summary>
	Public Overridable Property EmpresaEscr_nf() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaEscr_nf, "EmpresaEscr_nf"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaEscr_nf, "EmpresaEscr_nf"), value)
		End Set
	End Property

	''' <summary>
	''' This is the second key column used by LoadByPrimaryKey. As an Integer it can reach
	''' 2,147,483,647.
	''' </summary>
	Public Overridable Property Num_nf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_nf, "Num_nf"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_nf, "Num_nf"), value)
		End Set
	End Property

	Public Overridable Property NumCid_nf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCid_nf, "NumCid_nf"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCid_nf, "NumCid_nf"), value)
		End Set
	End Property

	Public Overridable Property NumNfAux_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumNfAux_nf, "NumNfAux_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.NumNfAux_nf, "NumNfAux_nf"), value)
		End Set
	End Property

	''' <summary>
	''' Boolean columns use GetBoolean and SetBoolean. The same applies to RetiradaDif_nf,
	''' EntregaDif_nf, Estrangeiro_nf, SPEDPisCofins_nf, EnviarSPEDReinf_nf and ConsumidorFinal_nf.
	''' </summary>
	Public Overridable Property NfEletronica_nf() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.NfEletronica_nf, "NfEletronica_nf"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.NfEletronica_nf, "NfEletronica_nf"), value)
		End Set
	End Property

	''' <summary>
	''' As a Byte this only takes 0 to 255. Assigning a wider value, such as CByte(256), raises an
	''' OverflowException before the setter is reached.
	''' </summary>
	Public Overridable Property IndPag_nf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.IndPag_nf, "IndPag_nf"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.IndPag_nf, "IndPag_nf"), value)
		End Set
	End Property

	Public Overridable Property CNAE_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CNAE_nf, "CNAE_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CNAE_nf, "CNAE_nf"), value)
		End Set
	End Property

	Public Overridable Property RetiradaDif_nf() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.RetiradaDif_nf, "RetiradaDif_nf"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.RetiradaDif_nf, "RetiradaDif_nf"), value)
		End Set
	End Property

	Public Overridable Property EntregaDif_nf() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.EntregaDif_nf, "EntregaDif_nf"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.EntregaDif_nf, "EntregaDif_nf"), value)
		End Set
	End Property

	Public Overridable Property EspecieAux_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EspecieAux_nf, "EspecieAux_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.EspecieAux_nf, "EspecieAux_nf"), value)
		End Set
	End Property

	Public Overridable Property SerieAux_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.SerieAux_nf, "SerieAux_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.SerieAux_nf, "SerieAux_nf"), value)
		End Set
	End Property

	Public Overridable Property SituacaoAux_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.SituacaoAux_nf, "SituacaoAux_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.SituacaoAux_nf, "SituacaoAux_nf"), value)
		End Set
	End Property

	Public Overridable Property NumFinalAux_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumFinalAux_nf, "NumFinalAux_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.NumFinalAux_nf, "NumFinalAux_nf"), value)
		End Set
	End Property

	Public Overridable Property NumPagLivroAux_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumPagLivroAux_nf, "NumPagLivroAux_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.NumPagLivroAux_nf, "NumPagLivroAux_nf"), value)
		End Set
	End Property

	''' <summary>
	''' The property name and the column literal share the spelling ObejtoIsentoAux_nf. Changing it
	''' in only one of those places would make them stop matching.
	''' </summary>
	Public Overridable Property ObejtoIsentoAux_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObejtoIsentoAux_nf, "ObejtoIsentoAux_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.ObejtoIsentoAux_nf, "ObejtoIsentoAux_nf"), value)
		End Set
	End Property

	''' <summary>
	''' NumMnf_nf, NumNfle_nf and NumCsf_nf are Integer columns held apart from Num_nf, and none of
	''' them is used by LoadByPrimaryKey.
	''' </summary>
	Public Overridable Property NumMnf_nf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumMnf_nf, "NumMnf_nf"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumMnf_nf, "NumMnf_nf"), value)
		End Set
	End Property

	Public Overridable Property NaturezaOperacaoAux_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NaturezaOperacaoAux_nf, "NaturezaOperacaoAux_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.NaturezaOperacaoAux_nf, "NaturezaOperacaoAux_nf"), value)
		End Set
	End Property

	Public Overridable Property NumRPS_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumRPS_nf, "NumRPS_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.NumRPS_nf, "NumRPS_nf"), value)
		End Set
	End Property

	Public Overridable Property Estrangeiro_nf() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Estrangeiro_nf, "Estrangeiro_nf"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Estrangeiro_nf, "Estrangeiro_nf"), value)
		End Set
	End Property

	Public Overridable Property SPEDPisCofins_nf() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.SPEDPisCofins_nf, "SPEDPisCofins_nf"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.SPEDPisCofins_nf, "SPEDPisCofins_nf"), value)
		End Set
	End Property

	Public Overridable Property NumNfle_nf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumNfle_nf, "NumNfle_nf"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumNfle_nf, "NumNfle_nf"), value)
		End Set
	End Property

	Public Overridable Property IncidenciaTributaria_nf() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.IncidenciaTributaria_nf, "IncidenciaTributaria_nf"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.IncidenciaTributaria_nf, "IncidenciaTributaria_nf"), value)
		End Set
	End Property

	''' <summary>
	''' NumRPSPrefeitura_nf is a String, separate from NumRPS_nf, so leading zeros or letters in the
	''' value are kept as stored.
	''' </summary>
	Public Overridable Property NumRPSPrefeitura_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumRPSPrefeitura_nf, "NumRPSPrefeitura_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.NumRPSPrefeitura_nf, "NumRPSPrefeitura_nf"), value)
		End Set
	End Property

	Public Overridable Property NumCsf_nf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCsf_nf, "NumCsf_nf"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCsf_nf, "NumCsf_nf"), value)
		End Set
	End Property

	Public Overridable Property EnviarSPEDReinf_nf() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.EnviarSPEDReinf_nf, "EnviarSPEDReinf_nf"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.EnviarSPEDReinf_nf, "EnviarSPEDReinf_nf"), value)
		End Set
	End Property

	Public Overridable Property CodigoTtsr_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoTtsr_nf, "CodigoTtsr_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CodigoTtsr_nf, "CodigoTtsr_nf"), value)
		End Set
	End Property

	Public Overridable Property Obra_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_nf, "Obra_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_nf, "Obra_nf"), value)
		End Set
	End Property

	Public Overridable Property MeioPagamento_nf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.MeioPagamento_nf, "MeioPagamento_nf"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.MeioPagamento_nf, "MeioPagamento_nf"), value)
		End Set
	End Property

	''' <summary>
	''' This is the second Byte column, after IndPag_nf, so it has the same range of 0 to 255.
	''' </summary>
	Public Overridable Property TipoContribuinteICMS_nf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoContribuinteICMS_nf, "TipoContribuinteICMS_nf"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoContribuinteICMS_nf, "TipoContribuinteICMS_nf"), value)
		End Set
	End Property

	''' <summary>
	''' This is the last mapped column. A new column needs a member in fields, its literal name and
	''' a property that uses the typed accessor pair for its type.
	''' </summary>
	Public Overridable Property ConsumidorFinal_nf() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ConsumidorFinal_nf, "ConsumidorFinal_nf"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ConsumidorFinal_nf, "ConsumidorFinal_nf"), value)
		End Set
	End Property
#End Region

End Class
