' Maps rows of the ConfigContabilGrupoDeEmpresa table, keyed by the string column CodGrpEmp_ccep,
' onto a SqlClientEntity, so callers read and write one key and sixteen byte flags through typed
' properties and through string-form s_ properties. LoadAll and LoadByPrimaryKey pass SQL text to
' the base LoadFromSql. The overridden command builders take their parameters from the nested
' Parameters class in the one fixed order that CreateParameters sets. The Info-based methods
' validate an Info object and copy values into the current row or out of it, and Delete keeps the
' loaded rows in step. The nested Where, Aggregate and Join classes cache one parameter object per
' column and register it with the entity's Query on first read, until a reset or clear drops those
' caches.
Option Explicit On
Option Infer Off
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so instances come only from a derived class. The properties and
''' LoadByPrimaryKey are Overridable, and AddNew and GetInfoData copy values through Me. An override
''' in a derived class therefore also changes what those two methods write and read.
''' </summary>
Public MustInherit Class _ConfigContabilGrupoDeEmpresa
	Inherits SqlClientEntity

		''' <summary>
		''' Holds one MyFields per entity instance. Every property passes its slot from here,
		''' together with the column name, to the base GetField. Whatever GetField keeps in a slot
		''' therefore belongs to this entity alone and is never shared with other entities.
		''' </summary>
		Private fields As MyFields = New MyFields()

		Public Sub New() 
			' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete
			' text and the Where tear-offs all read. Changing it here moves every one of those to
			' another table at once.
			Me.QuerySource = "ConfigContabilGrupoDeEmpresa"
		End Sub

		''' <summary>
		''' Passes straight through to the base. The overload that takes an Info adds validation and
		''' a key search before calling the same base AddNew.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		Public Function LoadAll() As Boolean
			' A full-table read needs no parameters, so Nothing goes to LoadFromSql instead of an
			' empty ListDictionary.
			Dim parms As ListDictionary = Nothing
			' The table name is joined here without the square brackets that the other statements
			' in this class put around it. The text therefore works only while QuerySource is a
			' plain identifier.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
		End Function

		Public Overridable Function LoadByPrimaryKey(CodGrpEmp_ccep As String) As Boolean
			Dim parms As ListDictionary

			' A fresh map is built for each call, so parameters from an earlier load are never
			' carried into this one.
			parms = New ListDictionary()
			Dim WhereSqlPK As String = ""

			' The map key is the parameter object from Parameters and the value is the raw key
			' string. CriaDeclaracaoParametros turns this map into the text placed in front of the
			' SELECT.
			parms.Add(Parameters.CodGrpEmp_ccep, CodGrpEmp_ccep)

			Dim tabledBSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
			' WhereSqlPK stays empty, so this text ends in WHERE followed by a space, and the
			' whole condition comes from GetWherePrimaryKey. The final string is the declaration
			' text, then SELECT * FROM [ConfigContabilGrupoDeEmpresa] WHERE, then the key
			' condition, in that order.
			tabledBSql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & WhereSqlPK

			Dim strpk As String = GetWherePrimaryKey()
			Dim sql As String = tabledBSql + strpk
			' The key value is never joined into the SQL text by this method. It reaches the
			' command only through parms and through whatever CriaDeclaracaoParametros writes. The
			' Boolean result is whatever LoadFromSql reports.
			Return MyBase.LoadFromSql(sql, parms, UAUADODB.CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' Stays Nothing until ColumnNamesCOM is first called. After that it keeps the single names
		''' object for this entity.
		''' </summary>
		Private jq As ConfigContabilGrupoDeEmpresaColumnNames

		''' <summary>
		''' Creates the names object on the first call and returns that same instance on every later
		''' call. The object holds only fixed strings, so sharing it is harmless.
		''' </summary>
		Public Function ColumnNamesCOM() As ConfigContabilGrupoDeEmpresaColumnNames
			If jq Is Nothing Then
				jq = New ConfigContabilGrupoDeEmpresaColumnNames()
			End If
			Return jq
		End Function

		Public Overridable Property CodGrpEmp_ccep As String
			Get
				' Passes both the cached slot and the column name to GetField, and GetString reads
				' the value. This is the only string column. Its parameter in Parameters is
				' VarChar with size 30.
				Return MyBase.GetString(MyBase.GetField(fields.CodGrpEmp_ccep, ColumnNames.CodGrpEmp_ccep))
			End Get
			Set(ByVal Value As String)
				' Stores through SetString with no empty-string test. An empty key can therefore
				' be stored here, whereas the s_ form below turns an empty string into NULL.
				MyBase.SetString(MyBase.GetField(fields.CodGrpEmp_ccep, ColumnNames.CodGrpEmp_ccep), Value)
			End Set
		End Property

		Public Overridable Property ContabilizarPrincipalJurosPrice_ccep As Byte
			Get
				' The sixteen flag columns are Byte here and TinyInt in Parameters. The setter
				' accepts 0 to 255, and assigning a larger Integer fails with an overflow at the
				' Byte conversion before SetByte runs.
				Return MyBase.GetByte(MyBase.GetField(fields.ContabilizarPrincipalJurosPrice_ccep, ColumnNames.ContabilizarPrincipalJurosPrice_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ContabilizarPrincipalJurosPrice_ccep, ColumnNames.ContabilizarPrincipalJurosPrice_ccep), Value)
			End Set
		End Property

		Public Overridable Property ContabilizarFolhaEmpPagamento_ccep As Byte
			Get
				' Read through GetByte, like every flag. A caller that must tell NULL apart from a
				' stored value should use s_ContabilizarFolhaEmpPagamento_ccep, which tests
				' IsColumnNull before it reads.
				Return MyBase.GetByte(MyBase.GetField(fields.ContabilizarFolhaEmpPagamento_ccep, ColumnNames.ContabilizarFolhaEmpPagamento_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ContabilizarFolhaEmpPagamento_ccep, ColumnNames.ContabilizarFolhaEmpPagamento_ccep), Value)
			End Set
		End Property

		Public Overridable Property NaoAgruparLancDeposito_ccep As Byte
			Get
				' Follows the same path of GetField then GetByte. The column name constant and the
				' MyFields slot must both name NaoAgruparLancDeposito_ccep, or the value would be
				' read from another column.
				Return MyBase.GetByte(MyBase.GetField(fields.NaoAgruparLancDeposito_ccep, ColumnNames.NaoAgruparLancDeposito_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NaoAgruparLancDeposito_ccep, ColumnNames.NaoAgruparLancDeposito_ccep), Value)
			End Set
		End Property

		Public Overridable Property NaoAgruparLancFolha_ccep As Byte
			Get
				' Typed read. AddNew writes this property from the Info and GetInfoData copies it
				' back out, both through this getter and setter.
				Return MyBase.GetByte(MyBase.GetField(fields.NaoAgruparLancFolha_ccep, ColumnNames.NaoAgruparLancFolha_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NaoAgruparLancFolha_ccep, ColumnNames.NaoAgruparLancFolha_ccep), Value)
			End Set
		End Property

		Public Overridable Property ProcessarChequeEletronicos_ccep As Byte
			Get
				' The ColumnNames constant that identifies this column is the parameter name
				' without its leading @, so renaming one means renaming both.
				Return MyBase.GetByte(MyBase.GetField(fields.ProcessarChequeEletronicos_ccep, ColumnNames.ProcessarChequeEletronicos_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ProcessarChequeEletronicos_ccep, ColumnNames.ProcessarChequeEletronicos_ccep), Value)
			End Set
		End Property

		Public Overridable Property ProcessarChequesBorderos_ccep As Byte
			Get
				' Same accessor shape as the other flags. Because it is Overridable, a derived
				' class can change how this value is read and written for AddNew and GetInfoData
				' too.
				Return MyBase.GetByte(MyBase.GetField(fields.ProcessarChequesBorderos_ccep, ColumnNames.ProcessarChequesBorderos_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ProcessarChequesBorderos_ccep, ColumnNames.ProcessarChequesBorderos_ccep), Value)
			End Set
		End Property

		Public Overridable Property NaoQuebrarLinhaContabil_ccep As Byte
			Get
				' Typed read through GetByte. The s_ form further down is what turns NULL into an
				' empty string.
				Return MyBase.GetByte(MyBase.GetField(fields.NaoQuebrarLinhaContabil_ccep, ColumnNames.NaoQuebrarLinhaContabil_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NaoQuebrarLinhaContabil_ccep, ColumnNames.NaoQuebrarLinhaContabil_ccep), Value)
			End Set
		End Property

		Public Overridable Property ImprimirUsuarioRodapeContabil_ccep As Byte
			Get
				' Read and write both go through the slot in MyFields and through the ColumnNames
				' constant, never through a literal column name.
				Return MyBase.GetByte(MyBase.GetField(fields.ImprimirUsuarioRodapeContabil_ccep, ColumnNames.ImprimirUsuarioRodapeContabil_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ImprimirUsuarioRodapeContabil_ccep, ColumnNames.ImprimirUsuarioRodapeContabil_ccep), Value)
			End Set
		End Property

		Public Overridable Property ContraPartidaExtratoRazao_ccep As Byte
			Get
				' One of the sixteen TinyInt flags. CreateParameters appends its parameter tenth,
				' so it is the tenth column of the insert.
				Return MyBase.GetByte(MyBase.GetField(fields.ContraPartidaExtratoRazao_ccep, ColumnNames.ContraPartidaExtratoRazao_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ContraPartidaExtratoRazao_ccep, ColumnNames.ContraPartidaExtratoRazao_ccep), Value)
			End Set
		End Property

		Public Overridable Property UtilizarHistContabilCAP_ccep As Byte
			Get
				' The Byte range is the only limit enforced in this class. Any meaning given to
				' particular values is not checked here.
				Return MyBase.GetByte(MyBase.GetField(fields.UtilizarHistContabilCAP_ccep, ColumnNames.UtilizarHistContabilCAP_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.UtilizarHistContabilCAP_ccep, ColumnNames.UtilizarHistContabilCAP_ccep), Value)
			End Set
		End Property

		Public Overridable Property HistContabilComplementarObrigatorio_ccep As Byte
			Get
				' Typed read. The parameter name @HistContabilComplementarObrigatorio_ccep,
				' stripped of the @, gives the column name used in the insert text.
				Return MyBase.GetByte(MyBase.GetField(fields.HistContabilComplementarObrigatorio_ccep, ColumnNames.HistContabilComplementarObrigatorio_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.HistContabilComplementarObrigatorio_ccep, ColumnNames.HistContabilComplementarObrigatorio_ccep), Value)
			End Set
		End Property

		Public Overridable Property MostrarNominalHistPadrao_ccep As Byte
			Get
				' Same GetField then GetByte path. The typed setter below is also what the s_
				' setter finally calls after it converts the text.
				Return MyBase.GetByte(MyBase.GetField(fields.MostrarNominalHistPadrao_ccep, ColumnNames.MostrarNominalHistPadrao_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.MostrarNominalHistPadrao_ccep, ColumnNames.MostrarNominalHistPadrao_ccep), Value)
			End Set
		End Property

		Public Overridable Property ProcessarDescontoAntecipacao_ccep As Byte
			Get
				' The flag is read by GetByte on this entity's slot. Nothing here caches the value
				' beyond what GetField keeps.
				Return MyBase.GetByte(MyBase.GetField(fields.ProcessarDescontoAntecipacao_ccep, ColumnNames.ProcessarDescontoAntecipacao_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ProcessarDescontoAntecipacao_ccep, ColumnNames.ProcessarDescontoAntecipacao_ccep), Value)
			End Set
		End Property

		Public Overridable Property JuntarHistPersonCAPHistContabilPadrao_ccep As Byte
			Get
				' This is the longest column name in the class. It appears identically in
				' ColumnNames, Parameters, MyFields and the COM name class, and all four must keep
				' matching.
				Return MyBase.GetByte(MyBase.GetField(fields.JuntarHistPersonCAPHistContabilPadrao_ccep, ColumnNames.JuntarHistPersonCAPHistContabilPadrao_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.JuntarHistPersonCAPHistContabilPadrao_ccep, ColumnNames.JuntarHistPersonCAPHistContabilPadrao_ccep), Value)
			End Set
		End Property

		Public Overridable Property ObrigarEscrituracaoECD_ccep As Byte
			Get
				' Typed accessor. A value set here is written by the insert, because
				' CreateParameters always includes this column.
				Return MyBase.GetByte(MyBase.GetField(fields.ObrigarEscrituracaoECD_ccep, ColumnNames.ObrigarEscrituracaoECD_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ObrigarEscrituracaoECD_ccep, ColumnNames.ObrigarEscrituracaoECD_ccep), Value)
			End Set
		End Property

		Public Overridable Property AgruparLancContrapartida_ccep As Byte
			Get
				' This is the last column in CreateParameters order, so it is the last column and
				' placeholder of the insert text.
				Return MyBase.GetByte(MyBase.GetField(fields.AgruparLancContrapartida_ccep, ColumnNames.AgruparLancContrapartida_ccep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.AgruparLancContrapartida_ccep, ColumnNames.AgruparLancContrapartida_ccep), Value)
			End Set
		End Property

		Public Overridable Property s_CodGrpEmp_ccep As String
			Get
				' Tests for NULL before reading, so an empty result means either NULL or an empty
				' key stored through the typed setter.
				If MyBase.IsColumnNull(ColumnNames.CodGrpEmp_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGrpEmp_ccep, ColumnNames.CodGrpEmp_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				' In VB, comparing String.Empty with a string is also True when the value is
				' Nothing, so both Nothing and an empty string set the column to NULL. Any other
				' text goes through SetStringAsString and then through the Overridable typed
				' property.
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.CodGrpEmp_ccep)
				Else
					Me.CodGrpEmp_ccep = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ContabilizarPrincipalJurosPrice_ccep As String
			Get
				' A NULL flag comes back as an empty string. For a column holding 1,
				' GetByteAsString returns the text form of that byte.
				If MyBase.IsColumnNull(ColumnNames.ContabilizarPrincipalJurosPrice_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ContabilizarPrincipalJurosPrice_ccep, ColumnNames.ContabilizarPrincipalJurosPrice_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				' Both an empty string and Nothing clear the column to NULL, so a blank input box
				' maps to NULL rather than to 0.
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.ContabilizarPrincipalJurosPrice_ccep)
				Else
					' Non-empty text is converted by SetByteAsString and then stored through the
					' typed property. Text that cannot become a Byte, such as 300, fails in that
					' conversion or in the Byte assignment, not in this method.
					Me.ContabilizarPrincipalJurosPrice_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ContabilizarFolhaEmpPagamento_ccep As String
			Get
				' Same pattern of a NULL test, then formatting of the stored byte.
				If MyBase.IsColumnNull(ColumnNames.ContabilizarFolhaEmpPagamento_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ContabilizarFolhaEmpPagamento_ccep, ColumnNames.ContabilizarFolhaEmpPagamento_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.ContabilizarFolhaEmpPagamento_ccep)
				Else
					' The value reaches the row only through the typed
					' ContabilizarFolhaEmpPagamento_ccep property, so an override of that property
					' also applies to string input.
					Me.ContabilizarFolhaEmpPagamento_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NaoAgruparLancDeposito_ccep As String
			Get
				' Follows the string form of the other flags, with NULL read as an empty string.
				If MyBase.IsColumnNull(ColumnNames.NaoAgruparLancDeposito_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.NaoAgruparLancDeposito_ccep, ColumnNames.NaoAgruparLancDeposito_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.NaoAgruparLancDeposito_ccep)
				Else
					' Converted text is stored through the typed setter, so the 0 to 255 Byte
					' range applies to string input too.
					Me.NaoAgruparLancDeposito_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NaoAgruparLancFolha_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NaoAgruparLancFolha_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.NaoAgruparLancFolha_ccep, ColumnNames.NaoAgruparLancFolha_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.NaoAgruparLancFolha_ccep)
				Else
					' An empty string clears the column to NULL. Any other text must convert to a
					' Byte.
					Me.NaoAgruparLancFolha_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ProcessarChequeEletronicos_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ProcessarChequeEletronicos_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ProcessarChequeEletronicos_ccep, ColumnNames.ProcessarChequeEletronicos_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.ProcessarChequeEletronicos_ccep)
				Else
					' The typed setter handles the final store, so string writes and typed writes
					' end in the same SetByte call.
					Me.ProcessarChequeEletronicos_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ProcessarChequesBorderos_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ProcessarChequesBorderos_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ProcessarChequesBorderos_ccep, ColumnNames.ProcessarChequesBorderos_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.ProcessarChequesBorderos_ccep)
				Else
					' A round trip keeps NULL as NULL: reading NULL gives an empty string, and
					' writing that empty string back sets NULL again.
					Me.ProcessarChequesBorderos_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NaoQuebrarLinhaContabil_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NaoQuebrarLinhaContabil_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.NaoQuebrarLinhaContabil_ccep, ColumnNames.NaoQuebrarLinhaContabil_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.NaoQuebrarLinhaContabil_ccep)
				Else
					' Writes through the typed setter after conversion. The NULL case never
					' reaches SetByte.
					Me.NaoQuebrarLinhaContabil_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ImprimirUsuarioRodapeContabil_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ImprimirUsuarioRodapeContabil_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ImprimirUsuarioRodapeContabil_ccep, ColumnNames.ImprimirUsuarioRodapeContabil_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.ImprimirUsuarioRodapeContabil_ccep)
				Else
					' Same mapping of empty string to NULL and other text to a converted byte as
					' the other string forms.
					Me.ImprimirUsuarioRodapeContabil_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ContraPartidaExtratoRazao_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ContraPartidaExtratoRazao_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ContraPartidaExtratoRazao_ccep, ColumnNames.ContraPartidaExtratoRazao_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.ContraPartidaExtratoRazao_ccep)
				Else
					' A string input of 0 stores the byte 0, which the getter returns as text and
					' not as an empty string.
					Me.ContraPartidaExtratoRazao_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UtilizarHistContabilCAP_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UtilizarHistContabilCAP_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.UtilizarHistContabilCAP_ccep, ColumnNames.UtilizarHistContabilCAP_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.UtilizarHistContabilCAP_ccep)
				Else
					' Converted text goes through the Overridable typed property, like every s_
					' setter in this class.
					Me.UtilizarHistContabilCAP_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_HistContabilComplementarObrigatorio_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.HistContabilComplementarObrigatorio_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.HistContabilComplementarObrigatorio_ccep, ColumnNames.HistContabilComplementarObrigatorio_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.HistContabilComplementarObrigatorio_ccep)
				Else
					' An empty string gives NULL. Other text is converted to a Byte and stored.
					Me.HistContabilComplementarObrigatorio_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_MostrarNominalHistPadrao_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.MostrarNominalHistPadrao_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.MostrarNominalHistPadrao_ccep, ColumnNames.MostrarNominalHistPadrao_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.MostrarNominalHistPadrao_ccep)
				Else
					' Text values are converted by SetByteAsString before the typed store.
					Me.MostrarNominalHistPadrao_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ProcessarDescontoAntecipacao_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ProcessarDescontoAntecipacao_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ProcessarDescontoAntecipacao_ccep, ColumnNames.ProcessarDescontoAntecipacao_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.ProcessarDescontoAntecipacao_ccep)
				Else
					' Same path as the other string forms. Only the empty string and Nothing skip
					' the conversion.
					Me.ProcessarDescontoAntecipacao_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_JuntarHistPersonCAPHistContabilPadrao_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.JuntarHistPersonCAPHistContabilPadrao_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.JuntarHistPersonCAPHistContabilPadrao_ccep, ColumnNames.JuntarHistPersonCAPHistContabilPadrao_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.JuntarHistPersonCAPHistContabilPadrao_ccep)
				Else
					' The string form of the longest column name uses the same constant as its
					' typed property.
					Me.JuntarHistPersonCAPHistContabilPadrao_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ObrigarEscrituracaoECD_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ObrigarEscrituracaoECD_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ObrigarEscrituracaoECD_ccep, ColumnNames.ObrigarEscrituracaoECD_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.ObrigarEscrituracaoECD_ccep)
				Else
					' Converted text is stored through ObrigarEscrituracaoECD_ccep, so the typed
					' setter's Byte range applies.
					Me.ObrigarEscrituracaoECD_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_AgruparLancContrapartida_ccep As String
			Get
				If MyBase.IsColumnNull(ColumnNames.AgruparLancContrapartida_ccep) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.AgruparLancContrapartida_ccep, ColumnNames.AgruparLancContrapartida_ccep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.AgruparLancContrapartida_ccep)
				Else
					' This is the last of the sixteen string forms, and it uses the same mapping
					' of empty string to NULL.
					Me.AgruparLancContrapartida_ccep = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property


		''' <summary>
		''' Created on first read and then kept for this entity. The WhereClause holds this entity
		''' so its tear-offs can register parameters on this entity's Query. WhereClauseReset clears
		''' the caches inside it but keeps this instance.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If

				Return _whereClause
			End Get
		End Property

		Private _aggregateClause As AggregateClause = Nothing
		''' <summary>
		''' Works like Where. The AggregateClause is built once, bound to this entity, and reused on
		''' every read.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If

				Return _aggregateClause
			End Get
		End Property

		Protected Overrides Function GetInsertCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New CommandClass()
			Dim strSQL As New StringBuilder
			Dim strSQLValues As New StringBuilder

			' Plain text command. The statement itself is assembled below from the parameter
			' names.
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			' CreateParameters fixes the order of the parameters, and the loop takes both the
			' column list and the placeholders from that one collection. Column i therefore always
			' lines up with the i-th question mark. A new column needs to be added only in
			' CreateParameters to appear here.
			CreateParameters(cmd)
			Dim param As UAUADODB.Parameter
			For Each param In cmd.Parameters
				strSQL.Append("[")
				' The name @CodGrpEmp_ccep becomes the column [CodGrpEmp_ccep]. Replace removes
				' every @ in the name, not only the first one.
				strSQL.Append(param.Name.Replace("@", ""))
				strSQL.Append("],")
				strSQLValues.Append("?,")
			Next

			' ToString(0, Length - 1) drops the trailing comma: with two columns, [A],[B], becomes
			' [A],[B] and ?,?, becomes ?,?. All seventeen columns, the key included, are listed on
			' every insert.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, strSQL.ToString(0, strSQL.Length - 1), strSQLValues.ToString(0, strSQLValues.Length - 1))

			Return cmd

		End Function

		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command

			cmd = New CommandClass()

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			' The same seventeen parameters used by the insert, in the same order, are appended
			' before GetSQLUpdate receives them.
			CreateParameters(cmd)

			' The update text is built from the parameter collection, so its column set follows
			' CreateParameters exactly like the insert's.
			cmd.CommandText = GetSQLUpdate(cmd.Parameters)

			Return cmd

		End Function

		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

			Dim strSQL As New StringBuilder

			Dim cmd As UAUADODB.Command

			cmd = New CommandClass()
			' Plain text command that carries only the key parameter.
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			' Only the key parameter is appended, so a delete carries a single value however many
			' columns the row has.
			cmd.Parameters.Append(Parameters.CodGrpEmp_ccep)
			' The command text begins with the declaration text that CriaDeclaracaoParametros
			' builds from the command's parameters. The DELETE below is appended after it, in the
			' same text.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			' The condition comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses,
			' so loading and deleting pick rows by the same rule.
			cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

			Return cmd

		End Function

	''' <summary>
	''' Appends the key first, then the sixteen flags. This order is the column order of the insert
	''' and the order GetSQLUpdate receives. Each line reads a Parameters property, which calls
	''' CriaADODBAParameter on every access instead of returning a stored object.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.CodGrpEmp_ccep)
		cmd.Parameters.Append(Parameters.ContabilizarPrincipalJurosPrice_ccep)
		cmd.Parameters.Append(Parameters.ContabilizarFolhaEmpPagamento_ccep)
		cmd.Parameters.Append(Parameters.NaoAgruparLancDeposito_ccep)
		cmd.Parameters.Append(Parameters.NaoAgruparLancFolha_ccep)
		cmd.Parameters.Append(Parameters.ProcessarChequeEletronicos_ccep)
		cmd.Parameters.Append(Parameters.ProcessarChequesBorderos_ccep)
		cmd.Parameters.Append(Parameters.NaoQuebrarLinhaContabil_ccep)
		cmd.Parameters.Append(Parameters.ImprimirUsuarioRodapeContabil_ccep)
		cmd.Parameters.Append(Parameters.ContraPartidaExtratoRazao_ccep)
		cmd.Parameters.Append(Parameters.UtilizarHistContabilCAP_ccep)
		cmd.Parameters.Append(Parameters.HistContabilComplementarObrigatorio_ccep)
		cmd.Parameters.Append(Parameters.MostrarNominalHistPadrao_ccep)
		cmd.Parameters.Append(Parameters.ProcessarDescontoAntecipacao_ccep)
		cmd.Parameters.Append(Parameters.JuntarHistPersonCAPHistContabilPadrao_ccep)
		cmd.Parameters.Append(Parameters.ObrigarEscrituracaoECD_ccep)
		cmd.Parameters.Append(Parameters.AgruparLancContrapartida_ccep)
	End Sub


		Protected Overrides Function GetPrimaryKeyFields() As String()
			' The key has a single column, CodGrpEmp_ccep. This matches the one NOT NULL check in
			' ValidaDadosNotNull and the one parameter in GetDeleteCommand.
			Return New String() {ColumnNames.CodGrpEmp_ccep}
		End Function

		''' <summary>
		''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward, so
		''' each call costs Index moves. An Index at or past RowCount steps RowCount - 1 times,
		''' which leaves the cursor on the last row. Zero or a negative Index leaves the cursor
		''' where Rewind puts it. With RowCount 3, Index 1 gives the second row, and Index 7 gives
		''' two moves, to the last row. With RowCount 0, any Index takes the first branch and only
		''' Rewind runs.
		''' </summary>
		Public Sub Item(Index As Integer)
			' The doc comment above covers the branches.
			If Index >= RowCount Then
				Rewind()

				For i As Integer = 0 To RowCount - 2 Step 1
					MoveNext()
				Next

			ElseIf Index <= 0 Then
				Rewind()
			Else
				Rewind()
				For i As Integer = 0 To Index - 1 Step 1
					MoveNext()
				Next
			End If
		End Sub


		''' <summary>
		''' Stays Nothing until Joins is first read. After that it holds the one proxy given to the
		''' Query.
		''' </summary>
		Dim _joins As JoinsProxy = Nothing
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				' Query.SetJoins is called only when the proxy is first created. Later reads
				' return the same proxy, so joins added through it build up on the same query.
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					Query.SetJoins(_joins)
				End If

				Return _joins
			End Get
		End Property

#Region "Métodos MOVE APLICAÇÂO:"


		''' <summary>
		''' Only the NOT NULL check runs here. It is shared by AddNew, Insert and Alter.
		''' </summary>
		Private Sub ValidaDados(objConfigContabilGrupoDeEmpresaInfo As ConfigContabilGrupoDeEmpresaInfo)

			Try
				ValidaDadosNotNull(objConfigContabilGrupoDeEmpresaInfo)
			Catch excecao As Exception
				' Throw with no argument rethrows the caught exception with its stack trace
				' intact, so callers get ExceptionValoresInvalidos unchanged.
				Throw
			End Try

		End Sub

		''' <summary>
		''' Responsável por validações nas formações específicas.
		''' </summary>
		Private Sub ValidaDELETE(CodGrpEmp_ccep As String)

		End Sub

		''' <summary>
		''' Responsável por validações low level de tipagem, dados obrigatórios, etc.
		''' </summary>
		Private Sub ValidaDadosNotNull(objConfigContabilGrupoDeEmpresaInfo As ConfigContabilGrupoDeEmpresaInfo)

			' Collects the failing column names, each followed by a comma, so one failure gives
			' the text CodGrpEmp_ccep with a comma after it.
			Dim msgError As String = ""

			Try

				' //-Aplicação: Início Projeção que validação de NOT NULL/////
				If objConfigContabilGrupoDeEmpresaInfo.CodGrpEmp_ccep Is Nothing Then
					' Only Nothing counts as missing. An empty string key passes and goes on to
					' the insert, the update or the row search.
					msgError += "CodGrpEmp_ccep,"
				End If
				' //-Aplicação: Fim Projeção que validação de NOT NULL/////
				If msgError <> "" Then
					' Thrown only when at least one name was collected. The list of names is the
					' second argument and the first argument is an empty string.
					Throw New ExceptionValoresInvalidos("", msgError)
				End If

			Catch excecao As Exception
				' Rethrows unchanged, so the validation error keeps its original type and stack
				' trace.
				Throw
			End Try

		End Sub

		Public Overloads Sub AddNew(objConfigContabilGrupoDeEmpresaInfo As ConfigContabilGrupoDeEmpresaInfo)

			Try

				' Validation comes before any row is added, so a missing key throws without
				' leaving an empty new row behind.
				ValidaDados(objConfigContabilGrupoDeEmpresaInfo)

				' When rows are loaded, the key is searched for first. A new row is added only if
				' the search leaves the view at EOF. Otherwise no row is added and the assignments
				' below overwrite whatever row is current after the search. If that is the earlier
				' row with the same key, calling AddNew twice with one key leaves one row, not
				' two.
				If Me.RowCount <> 0 Then
					Me.FindByPrimaryKey(objConfigContabilGrupoDeEmpresaInfo)
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
				Else
					' With RowCount 0 there is nothing to search, so the row is added directly.
					MyBase.AddNew()
				End If

				' //-Aplicação: Início Projeção que setar valor na entidade.
				Me.CodGrpEmp_ccep = objConfigContabilGrupoDeEmpresaInfo.CodGrpEmp_ccep
				' The key is written first and then every one of the sixteen flags, each through
				' the Overridable typed property. Whatever the Info holds for a flag is written,
				' and none is skipped.
				Me.ContabilizarPrincipalJurosPrice_ccep = objConfigContabilGrupoDeEmpresaInfo.ContabilizarPrincipalJurosPrice_ccep
				Me.ContabilizarFolhaEmpPagamento_ccep = objConfigContabilGrupoDeEmpresaInfo.ContabilizarFolhaEmpPagamento_ccep
				Me.NaoAgruparLancDeposito_ccep = objConfigContabilGrupoDeEmpresaInfo.NaoAgruparLancDeposito_ccep
				Me.NaoAgruparLancFolha_ccep = objConfigContabilGrupoDeEmpresaInfo.NaoAgruparLancFolha_ccep
				Me.ProcessarChequeEletronicos_ccep = objConfigContabilGrupoDeEmpresaInfo.ProcessarChequeEletronicos_ccep
				Me.ProcessarChequesBorderos_ccep = objConfigContabilGrupoDeEmpresaInfo.ProcessarChequesBorderos_ccep
				Me.NaoQuebrarLinhaContabil_ccep = objConfigContabilGrupoDeEmpresaInfo.NaoQuebrarLinhaContabil_ccep
				Me.ImprimirUsuarioRodapeContabil_ccep = objConfigContabilGrupoDeEmpresaInfo.ImprimirUsuarioRodapeContabil_ccep
				Me.ContraPartidaExtratoRazao_ccep = objConfigContabilGrupoDeEmpresaInfo.ContraPartidaExtratoRazao_ccep
				Me.UtilizarHistContabilCAP_ccep = objConfigContabilGrupoDeEmpresaInfo.UtilizarHistContabilCAP_ccep
				Me.HistContabilComplementarObrigatorio_ccep = objConfigContabilGrupoDeEmpresaInfo.HistContabilComplementarObrigatorio_ccep
				Me.MostrarNominalHistPadrao_ccep = objConfigContabilGrupoDeEmpresaInfo.MostrarNominalHistPadrao_ccep
				Me.ProcessarDescontoAntecipacao_ccep = objConfigContabilGrupoDeEmpresaInfo.ProcessarDescontoAntecipacao_ccep
				Me.JuntarHistPersonCAPHistContabilPadrao_ccep = objConfigContabilGrupoDeEmpresaInfo.JuntarHistPersonCAPHistContabilPadrao_ccep
				Me.ObrigarEscrituracaoECD_ccep = objConfigContabilGrupoDeEmpresaInfo.ObrigarEscrituracaoECD_ccep
				Me.AgruparLancContrapartida_ccep = objConfigContabilGrupoDeEmpresaInfo.AgruparLancContrapartida_ccep
				' //-Aplicação: Fim Projeção que seta valor na entidade.

			Catch excecao As Exception
				Throw
			End Try

		End Sub

		Public Sub Insert(objConfigContabilGrupoDeEmpresaInfo As ConfigContabilGrupoDeEmpresaInfo)

			Try
				ValidaDados(objConfigContabilGrupoDeEmpresaInfo)
				' The Info is validated here and then handed to MyBase.Insert as it is. This
				' method does not copy its values into a row first.
				MyBase.Insert(objConfigContabilGrupoDeEmpresaInfo)
			Catch excecao As Exception
				Throw
			End Try

		End Sub

		Public Sub Alter(objConfigContabilGrupoDeEmpresaInfo As ConfigContabilGrupoDeEmpresaInfo)

			Try
				ValidaDados(objConfigContabilGrupoDeEmpresaInfo)
				' Validation runs for updates as well, so an update with a missing key fails
				' before the base Alter is called.
				MyBase.Alter(objConfigContabilGrupoDeEmpresaInfo)
			Catch excecao As Exception
				Throw
			End Try

		End Sub


		Public Sub Delete(CodGrpEmp_ccep As String)

			Try
				' ValidaDELETE receives the key before anything else runs.
				ValidaDELETE(CodGrpEmp_ccep)
				' A new Info carrying only the key is passed to the Info overload, so both Delete
				' overloads end in the same base delete and the same local cleanup. The flag
				' fields of this Info are never set.
				Dim msfSelf As New ConfigContabilGrupoDeEmpresaInfo
				msfSelf.CodGrpEmp_ccep = CodGrpEmp_ccep
				Delete(msfSelf)
			Catch excecao As Exception
				Throw
			End Try

		End Sub

		Public Sub Delete(objConfigContabilGrupoDeEmpresaInfo As ConfigContabilGrupoDeEmpresaInfo)

			Dim msfSelf As New ConfigContabilGrupoDeEmpresa
			Try
				ValidaDELETE(objConfigContabilGrupoDeEmpresaInfo.CodGrpEmp_ccep)
				' The base delete runs first. The loaded rows are touched only after it returns,
				' so an exception from it leaves them as they were and is rethrown by the Catch.
				MyBase.Delete(objConfigContabilGrupoDeEmpresaInfo)
				' With no rows loaded there is nothing to remove locally, and position and filter
				' are left alone.
				If Me.RowCount <> 0 Then
					' Saves the position and filter before the search so that
					' RestaurarPosicaoFiltro can put back what the caller had once the row has
					' been removed.
					ArmazenarPosicaoEFiltro()
					' A fresh Info with only the key drives the search, so the lookup depends on
					' CodGrpEmp_ccep alone.
					Dim Forninfo As ConfigContabilGrupoDeEmpresaInfo = New ConfigContabilGrupoDeEmpresaInfo()
					Forninfo.CodGrpEmp_ccep = objConfigContabilGrupoDeEmpresaInfo.CodGrpEmp_ccep
					Me.FindByPrimaryKey(Forninfo)
					' At EOF the key is not among the loaded rows, nothing is removed, and the
					' restore still runs.
					If Not Me.DefaultView.EOF Then
						' Deletes only the current row. AcceptChanges is then applied to that same
						' row, so the removal is settled in the loaded data.
						Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
						Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
					End If
					' Runs whether or not a row was found, so the caller's saved position and
					' filter come back in both cases.
					RestaurarPosicaoFiltro()
				End If

			Catch excecao As Exception
				Throw
			End Try

		End Sub

		''' <summary>
		''' Copies the current row into a new Info. EOF or BOF true means there is no current row;
		''' the new Info is then returned unfilled instead of reading fields with no row behind them.
		''' </summary>
		Public Function GetInfoData() As ConfigContabilGrupoDeEmpresaInfo
			Dim objConfigContabilGrupoDeEmpresaInfo As ConfigContabilGrupoDeEmpresaInfo = New ConfigContabilGrupoDeEmpresaInfo()

			' The doc comment above covers the EOF and BOF test.
			If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
				' //-Aplicação: Início Projeção que preenchimento com os valores da entidade.
				objConfigContabilGrupoDeEmpresaInfo.CodGrpEmp_ccep = Me.CodGrpEmp_ccep
				objConfigContabilGrupoDeEmpresaInfo.ContabilizarPrincipalJurosPrice_ccep = Me.ContabilizarPrincipalJurosPrice_ccep
				objConfigContabilGrupoDeEmpresaInfo.ContabilizarFolhaEmpPagamento_ccep = Me.ContabilizarFolhaEmpPagamento_ccep
				objConfigContabilGrupoDeEmpresaInfo.NaoAgruparLancDeposito_ccep = Me.NaoAgruparLancDeposito_ccep
				objConfigContabilGrupoDeEmpresaInfo.NaoAgruparLancFolha_ccep = Me.NaoAgruparLancFolha_ccep
				objConfigContabilGrupoDeEmpresaInfo.ProcessarChequeEletronicos_ccep = Me.ProcessarChequeEletronicos_ccep
				objConfigContabilGrupoDeEmpresaInfo.ProcessarChequesBorderos_ccep = Me.ProcessarChequesBorderos_ccep
				objConfigContabilGrupoDeEmpresaInfo.NaoQuebrarLinhaContabil_ccep = Me.NaoQuebrarLinhaContabil_ccep
				objConfigContabilGrupoDeEmpresaInfo.ImprimirUsuarioRodapeContabil_ccep = Me.ImprimirUsuarioRodapeContabil_ccep
				objConfigContabilGrupoDeEmpresaInfo.ContraPartidaExtratoRazao_ccep = Me.ContraPartidaExtratoRazao_ccep
				objConfigContabilGrupoDeEmpresaInfo.UtilizarHistContabilCAP_ccep = Me.UtilizarHistContabilCAP_ccep
				objConfigContabilGrupoDeEmpresaInfo.HistContabilComplementarObrigatorio_ccep = Me.HistContabilComplementarObrigatorio_ccep
				objConfigContabilGrupoDeEmpresaInfo.MostrarNominalHistPadrao_ccep = Me.MostrarNominalHistPadrao_ccep
				objConfigContabilGrupoDeEmpresaInfo.ProcessarDescontoAntecipacao_ccep = Me.ProcessarDescontoAntecipacao_ccep
				objConfigContabilGrupoDeEmpresaInfo.JuntarHistPersonCAPHistContabilPadrao_ccep = Me.JuntarHistPersonCAPHistContabilPadrao_ccep
				objConfigContabilGrupoDeEmpresaInfo.ObrigarEscrituracaoECD_ccep = Me.ObrigarEscrituracaoECD_ccep
				objConfigContabilGrupoDeEmpresaInfo.AgruparLancContrapartida_ccep = Me.AgruparLancContrapartida_ccep
				' //-Aplicação: Fim Projeção que preenchimento com os valores da entidade.
			End If

			' A new Info is returned on every call, so changing it never changes the entity.
			' Values go back into the entity only through AddNew, Insert or Alter.
			Return objConfigContabilGrupoDeEmpresaInfo
		End Function


#End Region

#Region "Classes Internas"

	''' <summary>
	''' Each property returns the result of a fresh CriaADODBAParameter call. Each name carries an
	''' @, which GetInsertCommand and AddJoinCondition strip to get the column name, so the text
	''' after the @ must match the column name exactly.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class Parameters 

		Public Shared ReadOnly Property CodGrpEmp_ccep As UAUADODB.Parameter 
			Get
				' The key is VarChar with size 30. The flag parameters below are TinyInt with size
				' 0.
				Return UAUADODBUtil.CriaADODBAParameter("@CodGrpEmp_ccep", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property ContabilizarPrincipalJurosPrice_ccep As UAUADODB.Parameter 
			Get
				' TinyInt matches the Byte properties of the entity. Every flag parameter in this
				' class passes size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@ContabilizarPrincipalJurosPrice_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContabilizarFolhaEmpPagamento_ccep As UAUADODB.Parameter 
			Get
				' Follows the naming rule of the others: an @ followed by the exact column name.
				Return UAUADODBUtil.CriaADODBAParameter("@ContabilizarFolhaEmpPagamento_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NaoAgruparLancDeposito_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NaoAgruparLancDeposito_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NaoAgruparLancFolha_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NaoAgruparLancFolha_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ProcessarChequeEletronicos_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProcessarChequeEletronicos_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ProcessarChequesBorderos_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProcessarChequesBorderos_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NaoQuebrarLinhaContabil_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NaoQuebrarLinhaContabil_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ImprimirUsuarioRodapeContabil_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ImprimirUsuarioRodapeContabil_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContraPartidaExtratoRazao_ccep As UAUADODB.Parameter 
			Get
				' Its position in CreateParameters, not its place in this class, decides where it
				' lands in the insert.
				Return UAUADODBUtil.CriaADODBAParameter("@ContraPartidaExtratoRazao_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UtilizarHistContabilCAP_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UtilizarHistContabilCAP_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property HistContabilComplementarObrigatorio_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@HistContabilComplementarObrigatorio_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property MostrarNominalHistPadrao_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MostrarNominalHistPadrao_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ProcessarDescontoAntecipacao_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProcessarDescontoAntecipacao_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property JuntarHistPersonCAPHistContabilPadrao_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@JuntarHistPersonCAPHistContabilPadrao_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObrigarEscrituracaoECD_ccep As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObrigarEscrituracaoECD_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AgruparLancContrapartida_ccep As UAUADODB.Parameter 
			Get
				' This is the last flag parameter. Its name without the @ is the last column in
				' the insert list.
				Return UAUADODBUtil.CriaADODBAParameter("@AgruparLancContrapartida_ccep", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property


	End Class


''' <summary>
''' Instance properties that return the same strings as the ColumnNames constants, and
''' ColumnNamesCOM hands out one instance per entity. Nothing derives one list from the other, so
''' the two must be kept identical by hand.
''' </summary>
<ComClass()> Public Class ConfigContabilGrupoDeEmpresaColumnNames

	Public ReadOnly Property CodGrpEmp_ccep As String
		Get
			' Returns the same text as ColumnNames.CodGrpEmp_ccep.
			Return "CodGrpEmp_ccep"
		End Get
	End Property

	Public ReadOnly Property ContabilizarPrincipalJurosPrice_ccep As String
		Get
			Return "ContabilizarPrincipalJurosPrice_ccep"
		End Get
	End Property

	Public ReadOnly Property ContabilizarFolhaEmpPagamento_ccep As String
		Get
			Return "ContabilizarFolhaEmpPagamento_ccep"
		End Get
	End Property

	Public ReadOnly Property NaoAgruparLancDeposito_ccep As String
		Get
			Return "NaoAgruparLancDeposito_ccep"
		End Get
	End Property

	Public ReadOnly Property NaoAgruparLancFolha_ccep As String
		Get
			Return "NaoAgruparLancFolha_ccep"
		End Get
	End Property

	Public ReadOnly Property ProcessarChequeEletronicos_ccep As String
		Get
			Return "ProcessarChequeEletronicos_ccep"
		End Get
	End Property

	Public ReadOnly Property ProcessarChequesBorderos_ccep As String
		Get
			Return "ProcessarChequesBorderos_ccep"
		End Get
	End Property

	Public ReadOnly Property NaoQuebrarLinhaContabil_ccep As String
		Get
			Return "NaoQuebrarLinhaContabil_ccep"
		End Get
	End Property

	Public ReadOnly Property ImprimirUsuarioRodapeContabil_ccep As String
		Get
			Return "ImprimirUsuarioRodapeContabil_ccep"
		End Get
	End Property

	Public ReadOnly Property ContraPartidaExtratoRazao_ccep As String
		Get
			Return "ContraPartidaExtratoRazao_ccep"
		End Get
	End Property

	Public ReadOnly Property UtilizarHistContabilCAP_ccep As String
		Get
			Return "UtilizarHistContabilCAP_ccep"
		End Get
	End Property

	Public ReadOnly Property HistContabilComplementarObrigatorio_ccep As String
		Get
			Return "HistContabilComplementarObrigatorio_ccep"
		End Get
	End Property

	Public ReadOnly Property MostrarNominalHistPadrao_ccep As String
		Get
			Return "MostrarNominalHistPadrao_ccep"
		End Get
	End Property

	Public ReadOnly Property ProcessarDescontoAntecipacao_ccep As String
		Get
			Return "ProcessarDescontoAntecipacao_ccep"
		End Get
	End Property

	Public ReadOnly Property JuntarHistPersonCAPHistContabilPadrao_ccep As String
		Get
			Return "JuntarHistPersonCAPHistContabilPadrao_ccep"
		End Get
	End Property

	Public ReadOnly Property ObrigarEscrituracaoECD_ccep As String
		Get
			Return "ObrigarEscrituracaoECD_ccep"
		End Get
	End Property

	Public ReadOnly Property AgruparLancContrapartida_ccep As String
		Get
			Return "AgruparLancContrapartida_ccep"
		End Get
	End Property


End Class

	''' <summary>
	''' The constants used by every typed property, every IsColumnNull and SetColumnNull call, every
	''' tear-off and GetPrimaryKeyFields. Each value equals the matching parameter name without its
	''' @.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class ColumnNames
		''' <summary>
		''' The key column, also the only entry returned by GetPrimaryKeyFields.
		''' </summary>
		Public Const CodGrpEmp_ccep As String = "CodGrpEmp_ccep"
		Public Const ContabilizarPrincipalJurosPrice_ccep As String = "ContabilizarPrincipalJurosPrice_ccep"
		Public Const ContabilizarFolhaEmpPagamento_ccep As String = "ContabilizarFolhaEmpPagamento_ccep"
		Public Const NaoAgruparLancDeposito_ccep As String = "NaoAgruparLancDeposito_ccep"
		Public Const NaoAgruparLancFolha_ccep As String = "NaoAgruparLancFolha_ccep"
		Public Const ProcessarChequeEletronicos_ccep As String = "ProcessarChequeEletronicos_ccep"
		Public Const ProcessarChequesBorderos_ccep As String = "ProcessarChequesBorderos_ccep"
		Public Const NaoQuebrarLinhaContabil_ccep As String = "NaoQuebrarLinhaContabil_ccep"
		Public Const ImprimirUsuarioRodapeContabil_ccep As String = "ImprimirUsuarioRodapeContabil_ccep"
		Public Const ContraPartidaExtratoRazao_ccep As String = "ContraPartidaExtratoRazao_ccep"
		Public Const UtilizarHistContabilCAP_ccep As String = "UtilizarHistContabilCAP_ccep"
		Public Const HistContabilComplementarObrigatorio_ccep As String = "HistContabilComplementarObrigatorio_ccep"
		Public Const MostrarNominalHistPadrao_ccep As String = "MostrarNominalHistPadrao_ccep"
		Public Const ProcessarDescontoAntecipacao_ccep As String = "ProcessarDescontoAntecipacao_ccep"
		Public Const JuntarHistPersonCAPHistContabilPadrao_ccep As String = "JuntarHistPersonCAPHistContabilPadrao_ccep"
		Public Const ObrigarEscrituracaoECD_ccep As String = "ObrigarEscrituracaoECD_ccep"
		Public Const AgruparLancContrapartida_ccep As String = "AgruparLancContrapartida_ccep"
	End Class

#Region "WhereParameter TearOff's"
		''' <summary>
		''' Private holder with one UAUADODB.Field property per column. No code in this class
		''' assigns these slots directly. They are only passed to GetField.
		''' </summary>
		Private Class MyFields
			Public Property CodGrpEmp_ccep As UAUADODB.Field
			Public Property ContabilizarPrincipalJurosPrice_ccep As UAUADODB.Field
			Public Property ContabilizarFolhaEmpPagamento_ccep As UAUADODB.Field
			Public Property NaoAgruparLancDeposito_ccep As UAUADODB.Field
			Public Property NaoAgruparLancFolha_ccep As UAUADODB.Field
			Public Property ProcessarChequeEletronicos_ccep As UAUADODB.Field
			Public Property ProcessarChequesBorderos_ccep As UAUADODB.Field
			Public Property NaoQuebrarLinhaContabil_ccep As UAUADODB.Field
			Public Property ImprimirUsuarioRodapeContabil_ccep As UAUADODB.Field
			Public Property ContraPartidaExtratoRazao_ccep As UAUADODB.Field
			Public Property UtilizarHistContabilCAP_ccep As UAUADODB.Field
			Public Property HistContabilComplementarObrigatorio_ccep As UAUADODB.Field
			Public Property MostrarNominalHistPadrao_ccep As UAUADODB.Field
			Public Property ProcessarDescontoAntecipacao_ccep As UAUADODB.Field
			Public Property JuntarHistPersonCAPHistContabilPadrao_ccep As UAUADODB.Field
			Public Property ObrigarEscrituracaoECD_ccep As UAUADODB.Field
			Public Property AgruparLancContrapartida_ccep As UAUADODB.Field
		End Class

		''' <summary>
		''' Caches one WhereParameter per column in front of TearOffWhereParameter. A cached
		''' parameter is registered with the Query only once, until WhereClauseReset clears the
		''' cache and flushes the Query.
		''' </summary>
		<ComVisibleAttribute(False)> Public Class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				' This entity is later read by the tear-off for its Query and QuerySource.
				Me._entity = entity
			End Sub

			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					' The tear-off object is created once and reused. Its properties register a
					' new parameter on every read, which is why the column properties below cache
					' what they get from it.
					If _tearOff Is Nothing Then
						_tearOff = New TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffWhereParameter

		Public ReadOnly Property CodGrpEmp_ccep() As WhereParameter
			Get
				' The first read creates the parameter through the tear-off, which also registers
				' it with the Query. Later reads return the cached parameter without registering
				' it again, so reading Where.CodGrpEmp_ccep twice adds one condition, not two.
				If _CodGrpEmp_ccep_W Is Nothing Then
					_CodGrpEmp_ccep_W = TearOff.CodGrpEmp_ccep
				End If
				Return _CodGrpEmp_ccep_W
			End Get
		End Property

		Public ReadOnly Property ContabilizarPrincipalJurosPrice_ccep() As WhereParameter
			Get
				' Same cache rule as the key column: this column is registered only on its first
				' read after a reset.
				If _ContabilizarPrincipalJurosPrice_ccep_W Is Nothing Then
					_ContabilizarPrincipalJurosPrice_ccep_W = TearOff.ContabilizarPrincipalJurosPrice_ccep
				End If
				Return _ContabilizarPrincipalJurosPrice_ccep_W
			End Get
		End Property

		Public ReadOnly Property ContabilizarFolhaEmpPagamento_ccep() As WhereParameter
			Get
				If _ContabilizarFolhaEmpPagamento_ccep_W Is Nothing Then
					_ContabilizarFolhaEmpPagamento_ccep_W = TearOff.ContabilizarFolhaEmpPagamento_ccep
				End If
				Return _ContabilizarFolhaEmpPagamento_ccep_W
			End Get
		End Property

		Public ReadOnly Property NaoAgruparLancDeposito_ccep() As WhereParameter
			Get
				If _NaoAgruparLancDeposito_ccep_W Is Nothing Then
					_NaoAgruparLancDeposito_ccep_W = TearOff.NaoAgruparLancDeposito_ccep
				End If
				Return _NaoAgruparLancDeposito_ccep_W
			End Get
		End Property

		Public ReadOnly Property NaoAgruparLancFolha_ccep() As WhereParameter
			Get
				If _NaoAgruparLancFolha_ccep_W Is Nothing Then
					_NaoAgruparLancFolha_ccep_W = TearOff.NaoAgruparLancFolha_ccep
				End If
				Return _NaoAgruparLancFolha_ccep_W
			End Get
		End Property

		Public ReadOnly Property ProcessarChequeEletronicos_ccep() As WhereParameter
			Get
				If _ProcessarChequeEletronicos_ccep_W Is Nothing Then
					_ProcessarChequeEletronicos_ccep_W = TearOff.ProcessarChequeEletronicos_ccep
				End If
				Return _ProcessarChequeEletronicos_ccep_W
			End Get
		End Property

		Public ReadOnly Property ProcessarChequesBorderos_ccep() As WhereParameter
			Get
				If _ProcessarChequesBorderos_ccep_W Is Nothing Then
					_ProcessarChequesBorderos_ccep_W = TearOff.ProcessarChequesBorderos_ccep
				End If
				Return _ProcessarChequesBorderos_ccep_W
			End Get
		End Property

		Public ReadOnly Property NaoQuebrarLinhaContabil_ccep() As WhereParameter
			Get
				' Cached once per reset, like every column in this class.
				If _NaoQuebrarLinhaContabil_ccep_W Is Nothing Then
					_NaoQuebrarLinhaContabil_ccep_W = TearOff.NaoQuebrarLinhaContabil_ccep
				End If
				Return _NaoQuebrarLinhaContabil_ccep_W
			End Get
		End Property

		Public ReadOnly Property ImprimirUsuarioRodapeContabil_ccep() As WhereParameter
			Get
				If _ImprimirUsuarioRodapeContabil_ccep_W Is Nothing Then
					_ImprimirUsuarioRodapeContabil_ccep_W = TearOff.ImprimirUsuarioRodapeContabil_ccep
				End If
				Return _ImprimirUsuarioRodapeContabil_ccep_W
			End Get
		End Property

		Public ReadOnly Property ContraPartidaExtratoRazao_ccep() As WhereParameter
			Get
				If _ContraPartidaExtratoRazao_ccep_W Is Nothing Then
					_ContraPartidaExtratoRazao_ccep_W = TearOff.ContraPartidaExtratoRazao_ccep
				End If
				Return _ContraPartidaExtratoRazao_ccep_W
			End Get
		End Property

		Public ReadOnly Property UtilizarHistContabilCAP_ccep() As WhereParameter
			Get
				If _UtilizarHistContabilCAP_ccep_W Is Nothing Then
					_UtilizarHistContabilCAP_ccep_W = TearOff.UtilizarHistContabilCAP_ccep
				End If
				Return _UtilizarHistContabilCAP_ccep_W
			End Get
		End Property

		Public ReadOnly Property HistContabilComplementarObrigatorio_ccep() As WhereParameter
			Get
				If _HistContabilComplementarObrigatorio_ccep_W Is Nothing Then
					_HistContabilComplementarObrigatorio_ccep_W = TearOff.HistContabilComplementarObrigatorio_ccep
				End If
				Return _HistContabilComplementarObrigatorio_ccep_W
			End Get
		End Property

		Public ReadOnly Property MostrarNominalHistPadrao_ccep() As WhereParameter
			Get
				If _MostrarNominalHistPadrao_ccep_W Is Nothing Then
					_MostrarNominalHistPadrao_ccep_W = TearOff.MostrarNominalHistPadrao_ccep
				End If
				Return _MostrarNominalHistPadrao_ccep_W
			End Get
		End Property

		Public ReadOnly Property ProcessarDescontoAntecipacao_ccep() As WhereParameter
			Get
				If _ProcessarDescontoAntecipacao_ccep_W Is Nothing Then
					_ProcessarDescontoAntecipacao_ccep_W = TearOff.ProcessarDescontoAntecipacao_ccep
				End If
				Return _ProcessarDescontoAntecipacao_ccep_W
			End Get
		End Property

		Public ReadOnly Property JuntarHistPersonCAPHistContabilPadrao_ccep() As WhereParameter
			Get
				If _JuntarHistPersonCAPHistContabilPadrao_ccep_W Is Nothing Then
					_JuntarHistPersonCAPHistContabilPadrao_ccep_W = TearOff.JuntarHistPersonCAPHistContabilPadrao_ccep
				End If
				Return _JuntarHistPersonCAPHistContabilPadrao_ccep_W
			End Get
		End Property

		Public ReadOnly Property ObrigarEscrituracaoECD_ccep() As WhereParameter
			Get
				If _ObrigarEscrituracaoECD_ccep_W Is Nothing Then
					_ObrigarEscrituracaoECD_ccep_W = TearOff.ObrigarEscrituracaoECD_ccep
				End If
				Return _ObrigarEscrituracaoECD_ccep_W
			End Get
		End Property

		Public ReadOnly Property AgruparLancContrapartida_ccep() As WhereParameter
			Get
				' Last cached column. A second read returns the same WhereParameter, so values set
				' on it stay on the registered condition.
				If _AgruparLancContrapartida_ccep_W Is Nothing Then
					_AgruparLancContrapartida_ccep_W = TearOff.AgruparLancContrapartida_ccep
				End If
				Return _AgruparLancContrapartida_ccep_W
			End Get
		End Property

			''' <summary>
			''' One cache slot per column. Nothing means the column has no registered where
			''' parameter since the last reset.
			''' </summary>
			Private _CodGrpEmp_ccep_W As WhereParameter = Nothing
			Private _ContabilizarPrincipalJurosPrice_ccep_W As WhereParameter = Nothing
			Private _ContabilizarFolhaEmpPagamento_ccep_W As WhereParameter = Nothing
			Private _NaoAgruparLancDeposito_ccep_W As WhereParameter = Nothing
			Private _NaoAgruparLancFolha_ccep_W As WhereParameter = Nothing
			Private _ProcessarChequeEletronicos_ccep_W As WhereParameter = Nothing
			Private _ProcessarChequesBorderos_ccep_W As WhereParameter = Nothing
			Private _NaoQuebrarLinhaContabil_ccep_W As WhereParameter = Nothing
			Private _ImprimirUsuarioRodapeContabil_ccep_W As WhereParameter = Nothing
			Private _ContraPartidaExtratoRazao_ccep_W As WhereParameter = Nothing
			Private _UtilizarHistContabilCAP_ccep_W As WhereParameter = Nothing
			Private _HistContabilComplementarObrigatorio_ccep_W As WhereParameter = Nothing
			Private _MostrarNominalHistPadrao_ccep_W As WhereParameter = Nothing
			Private _ProcessarDescontoAntecipacao_ccep_W As WhereParameter = Nothing
			Private _JuntarHistPersonCAPHistContabilPadrao_ccep_W As WhereParameter = Nothing
			Private _ObrigarEscrituracaoECD_ccep_W As WhereParameter = Nothing
			Private _AgruparLancContrapartida_ccep_W As WhereParameter = Nothing

			Public Sub WhereClauseReset()

				' Clearing the slots alone would leave the old parameters on the Query. Flushing
				' alone would leave cached parameters that the next read returns without
				' registering them again. Both steps together make the next read register a fresh
				' parameter.
				_CodGrpEmp_ccep_W = Nothing
				_ContabilizarPrincipalJurosPrice_ccep_W = Nothing
				_ContabilizarFolhaEmpPagamento_ccep_W = Nothing
				_NaoAgruparLancDeposito_ccep_W = Nothing
				_NaoAgruparLancFolha_ccep_W = Nothing
				_ProcessarChequeEletronicos_ccep_W = Nothing
				_ProcessarChequesBorderos_ccep_W = Nothing
				_NaoQuebrarLinhaContabil_ccep_W = Nothing
				_ImprimirUsuarioRodapeContabil_ccep_W = Nothing
				_ContraPartidaExtratoRazao_ccep_W = Nothing
				_UtilizarHistContabilCAP_ccep_W = Nothing
				_HistContabilComplementarObrigatorio_ccep_W = Nothing
				_MostrarNominalHistPadrao_ccep_W = Nothing
				_ProcessarDescontoAntecipacao_ccep_W = Nothing
				_JuntarHistPersonCAPHistContabilPadrao_ccep_W = Nothing
				_ObrigarEscrituracaoECD_ccep_W = Nothing
				_AgruparLancContrapartida_ccep_W = Nothing
				' Clears all where parameters held by the Query, including any added straight
				' through TearOff without passing through the cache.
				_entity.Query.FlushWhereParameters()

			End Sub

			''' <summary>
			''' Set once by the constructor and read by TearOffWhereParameter to reach Query and
			''' QuerySource.
			''' </summary>
			Private _entity As BusinessEntity

		''' <summary>
		''' Unlike the cached properties of WhereClause, every read here builds and registers a new
		''' WhereParameter, so reading TearOff.CodGrpEmp_ccep twice adds two conditions for that
		''' column.
		''' </summary>
		<ComVisibleAttribute(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodGrpEmp_ccep() As WhereParameter
				Get
					' Built with the Equal operand, the column name from ColumnNames and a new
					' parameter from Parameters.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrpEmp_ccep, Parameters.CodGrpEmp_ccep, WhereParameter.Operand.Equal)
					' Registered under QuerySource, so the condition is tied to this entity's
					' table when the Query builds its text.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilizarPrincipalJurosPrice_ccep() As WhereParameter
				Get
					' Same steps as the key: create with Equal, register, return. There is no
					' cache at this level.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilizarPrincipalJurosPrice_ccep, Parameters.ContabilizarPrincipalJurosPrice_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilizarFolhaEmpPagamento_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilizarFolhaEmpPagamento_ccep, Parameters.ContabilizarFolhaEmpPagamento_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoAgruparLancDeposito_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NaoAgruparLancDeposito_ccep, Parameters.NaoAgruparLancDeposito_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoAgruparLancFolha_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NaoAgruparLancFolha_ccep, Parameters.NaoAgruparLancFolha_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProcessarChequeEletronicos_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProcessarChequeEletronicos_ccep, Parameters.ProcessarChequeEletronicos_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProcessarChequesBorderos_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProcessarChequesBorderos_ccep, Parameters.ProcessarChequesBorderos_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoQuebrarLinhaContabil_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NaoQuebrarLinhaContabil_ccep, Parameters.NaoQuebrarLinhaContabil_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ImprimirUsuarioRodapeContabil_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ImprimirUsuarioRodapeContabil_ccep, Parameters.ImprimirUsuarioRodapeContabil_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContraPartidaExtratoRazao_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContraPartidaExtratoRazao_ccep, Parameters.ContraPartidaExtratoRazao_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarHistContabilCAP_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizarHistContabilCAP_ccep, Parameters.UtilizarHistContabilCAP_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistContabilComplementarObrigatorio_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HistContabilComplementarObrigatorio_ccep, Parameters.HistContabilComplementarObrigatorio_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MostrarNominalHistPadrao_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.MostrarNominalHistPadrao_ccep, Parameters.MostrarNominalHistPadrao_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProcessarDescontoAntecipacao_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProcessarDescontoAntecipacao_ccep, Parameters.ProcessarDescontoAntecipacao_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JuntarHistPersonCAPHistContabilPadrao_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.JuntarHistPersonCAPHistContabilPadrao_ccep, Parameters.JuntarHistPersonCAPHistContabilPadrao_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObrigarEscrituracaoECD_ccep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObrigarEscrituracaoECD_ccep, Parameters.ObrigarEscrituracaoECD_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AgruparLancContrapartida_ccep() As WhereParameter
				Get
					' Last tear-off property. It also registers on every read.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AgruparLancContrapartida_ccep, Parameters.AgruparLancContrapartida_ccep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The owning WhereClause, through which every property reaches the entity.
			''' </summary>
			Private _clause As WhereClause
		End Class
		End Class
#End Region

#Region "Aggregate Clause"
		''' <summary>
		''' Caches one AggregateParameter per column, like WhereClause. The first read of a column
		''' registers it with the Query, and AggregateClauseReset clears the cache and flushes the
		''' Query.
		''' </summary>
		<ComVisibleAttribute(False)> Public Class AggregateClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub

			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					' One tear-off per clause. Its properties register on every read, so the
					' cached properties below guard against duplicates.
					If _tearOff Is Nothing Then
						_tearOff = New TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffAggregateParameter

		Public ReadOnly Property CodGrpEmp_ccep() As AggregateParameter
			Get
				' The first read registers the aggregate parameter for the key column. Later reads
				' return the same object until a reset.
				If _CodGrpEmp_ccep_W Is Nothing Then
					_CodGrpEmp_ccep_W = TearOff.CodGrpEmp_ccep
				End If
				Return _CodGrpEmp_ccep_W
			End Get
		End Property

		Public ReadOnly Property ContabilizarPrincipalJurosPrice_ccep() As AggregateParameter
			Get
				' Cached like the key column. One registration per reset.
				If _ContabilizarPrincipalJurosPrice_ccep_W Is Nothing Then
					_ContabilizarPrincipalJurosPrice_ccep_W = TearOff.ContabilizarPrincipalJurosPrice_ccep
				End If
				Return _ContabilizarPrincipalJurosPrice_ccep_W
			End Get
		End Property

		Public ReadOnly Property ContabilizarFolhaEmpPagamento_ccep() As AggregateParameter
			Get
				If _ContabilizarFolhaEmpPagamento_ccep_W Is Nothing Then
					_ContabilizarFolhaEmpPagamento_ccep_W = TearOff.ContabilizarFolhaEmpPagamento_ccep
				End If
				Return _ContabilizarFolhaEmpPagamento_ccep_W
			End Get
		End Property

		Public ReadOnly Property NaoAgruparLancDeposito_ccep() As AggregateParameter
			Get
				If _NaoAgruparLancDeposito_ccep_W Is Nothing Then
					_NaoAgruparLancDeposito_ccep_W = TearOff.NaoAgruparLancDeposito_ccep
				End If
				Return _NaoAgruparLancDeposito_ccep_W
			End Get
		End Property

		Public ReadOnly Property NaoAgruparLancFolha_ccep() As AggregateParameter
			Get
				If _NaoAgruparLancFolha_ccep_W Is Nothing Then
					_NaoAgruparLancFolha_ccep_W = TearOff.NaoAgruparLancFolha_ccep
				End If
				Return _NaoAgruparLancFolha_ccep_W
			End Get
		End Property

		Public ReadOnly Property ProcessarChequeEletronicos_ccep() As AggregateParameter
			Get
				If _ProcessarChequeEletronicos_ccep_W Is Nothing Then
					_ProcessarChequeEletronicos_ccep_W = TearOff.ProcessarChequeEletronicos_ccep
				End If
				Return _ProcessarChequeEletronicos_ccep_W
			End Get
		End Property

		Public ReadOnly Property ProcessarChequesBorderos_ccep() As AggregateParameter
			Get
				If _ProcessarChequesBorderos_ccep_W Is Nothing Then
					_ProcessarChequesBorderos_ccep_W = TearOff.ProcessarChequesBorderos_ccep
				End If
				Return _ProcessarChequesBorderos_ccep_W
			End Get
		End Property

		Public ReadOnly Property NaoQuebrarLinhaContabil_ccep() As AggregateParameter
			Get
				If _NaoQuebrarLinhaContabil_ccep_W Is Nothing Then
					_NaoQuebrarLinhaContabil_ccep_W = TearOff.NaoQuebrarLinhaContabil_ccep
				End If
				Return _NaoQuebrarLinhaContabil_ccep_W
			End Get
		End Property

		Public ReadOnly Property ImprimirUsuarioRodapeContabil_ccep() As AggregateParameter
			Get
				If _ImprimirUsuarioRodapeContabil_ccep_W Is Nothing Then
					_ImprimirUsuarioRodapeContabil_ccep_W = TearOff.ImprimirUsuarioRodapeContabil_ccep
				End If
				Return _ImprimirUsuarioRodapeContabil_ccep_W
			End Get
		End Property

		Public ReadOnly Property ContraPartidaExtratoRazao_ccep() As AggregateParameter
			Get
				If _ContraPartidaExtratoRazao_ccep_W Is Nothing Then
					_ContraPartidaExtratoRazao_ccep_W = TearOff.ContraPartidaExtratoRazao_ccep
				End If
				Return _ContraPartidaExtratoRazao_ccep_W
			End Get
		End Property

		Public ReadOnly Property UtilizarHistContabilCAP_ccep() As AggregateParameter
			Get
				If _UtilizarHistContabilCAP_ccep_W Is Nothing Then
					_UtilizarHistContabilCAP_ccep_W = TearOff.UtilizarHistContabilCAP_ccep
				End If
				Return _UtilizarHistContabilCAP_ccep_W
			End Get
		End Property

		Public ReadOnly Property HistContabilComplementarObrigatorio_ccep() As AggregateParameter
			Get
				If _HistContabilComplementarObrigatorio_ccep_W Is Nothing Then
					_HistContabilComplementarObrigatorio_ccep_W = TearOff.HistContabilComplementarObrigatorio_ccep
				End If
				Return _HistContabilComplementarObrigatorio_ccep_W
			End Get
		End Property

		Public ReadOnly Property MostrarNominalHistPadrao_ccep() As AggregateParameter
			Get
				If _MostrarNominalHistPadrao_ccep_W Is Nothing Then
					_MostrarNominalHistPadrao_ccep_W = TearOff.MostrarNominalHistPadrao_ccep
				End If
				Return _MostrarNominalHistPadrao_ccep_W
			End Get
		End Property

		Public ReadOnly Property ProcessarDescontoAntecipacao_ccep() As AggregateParameter
			Get
				If _ProcessarDescontoAntecipacao_ccep_W Is Nothing Then
					_ProcessarDescontoAntecipacao_ccep_W = TearOff.ProcessarDescontoAntecipacao_ccep
				End If
				Return _ProcessarDescontoAntecipacao_ccep_W
			End Get
		End Property

		Public ReadOnly Property JuntarHistPersonCAPHistContabilPadrao_ccep() As AggregateParameter
			Get
				If _JuntarHistPersonCAPHistContabilPadrao_ccep_W Is Nothing Then
					_JuntarHistPersonCAPHistContabilPadrao_ccep_W = TearOff.JuntarHistPersonCAPHistContabilPadrao_ccep
				End If
				Return _JuntarHistPersonCAPHistContabilPadrao_ccep_W
			End Get
		End Property

		Public ReadOnly Property ObrigarEscrituracaoECD_ccep() As AggregateParameter
			Get
				If _ObrigarEscrituracaoECD_ccep_W Is Nothing Then
					_ObrigarEscrituracaoECD_ccep_W = TearOff.ObrigarEscrituracaoECD_ccep
				End If
				Return _ObrigarEscrituracaoECD_ccep_W
			End Get
		End Property

		Public ReadOnly Property AgruparLancContrapartida_ccep() As AggregateParameter
			Get
				If _AgruparLancContrapartida_ccep_W Is Nothing Then
					' Last cached aggregate column.
					_AgruparLancContrapartida_ccep_W = TearOff.AgruparLancContrapartida_ccep
				End If
				Return _AgruparLancContrapartida_ccep_W
			End Get
		End Property

			''' <summary>
			''' Cache slots. Nothing means the column has not been registered since the last reset.
			''' </summary>
			Private _CodGrpEmp_ccep_W As AggregateParameter = Nothing
			Private _ContabilizarPrincipalJurosPrice_ccep_W As AggregateParameter = Nothing
			Private _ContabilizarFolhaEmpPagamento_ccep_W As AggregateParameter = Nothing
			Private _NaoAgruparLancDeposito_ccep_W As AggregateParameter = Nothing
			Private _NaoAgruparLancFolha_ccep_W As AggregateParameter = Nothing
			Private _ProcessarChequeEletronicos_ccep_W As AggregateParameter = Nothing
			Private _ProcessarChequesBorderos_ccep_W As AggregateParameter = Nothing
			Private _NaoQuebrarLinhaContabil_ccep_W As AggregateParameter = Nothing
			Private _ImprimirUsuarioRodapeContabil_ccep_W As AggregateParameter = Nothing
			Private _ContraPartidaExtratoRazao_ccep_W As AggregateParameter = Nothing
			Private _UtilizarHistContabilCAP_ccep_W As AggregateParameter = Nothing
			Private _HistContabilComplementarObrigatorio_ccep_W As AggregateParameter = Nothing
			Private _MostrarNominalHistPadrao_ccep_W As AggregateParameter = Nothing
			Private _ProcessarDescontoAntecipacao_ccep_W As AggregateParameter = Nothing
			Private _JuntarHistPersonCAPHistContabilPadrao_ccep_W As AggregateParameter = Nothing
			Private _ObrigarEscrituracaoECD_ccep_W As AggregateParameter = Nothing
			Private _AgruparLancContrapartida_ccep_W As AggregateParameter = Nothing

			Public Sub AggregateClauseReset()

				' Clears the cache slots so the next read goes through the tear-off again.
				_CodGrpEmp_ccep_W = Nothing
				_ContabilizarPrincipalJurosPrice_ccep_W = Nothing
				_ContabilizarFolhaEmpPagamento_ccep_W = Nothing
				_NaoAgruparLancDeposito_ccep_W = Nothing
				_NaoAgruparLancFolha_ccep_W = Nothing
				_ProcessarChequeEletronicos_ccep_W = Nothing
				_ProcessarChequesBorderos_ccep_W = Nothing
				_NaoQuebrarLinhaContabil_ccep_W = Nothing
				_ImprimirUsuarioRodapeContabil_ccep_W = Nothing
				_ContraPartidaExtratoRazao_ccep_W = Nothing
				_UtilizarHistContabilCAP_ccep_W = Nothing
				_HistContabilComplementarObrigatorio_ccep_W = Nothing
				_MostrarNominalHistPadrao_ccep_W = Nothing
				_ProcessarDescontoAntecipacao_ccep_W = Nothing
				_JuntarHistPersonCAPHistContabilPadrao_ccep_W = Nothing
				_ObrigarEscrituracaoECD_ccep_W = Nothing
				_AgruparLancContrapartida_ccep_W = Nothing
				' Removes the aggregate parameters from the Query, so they and the cleared slots
				' stay in step.
				Me._entity.Query.FlushAggregateParameters()

			End Sub

			''' <summary>
			''' The entity whose Query receives the aggregate parameters.
			''' </summary>
			Private _entity As BusinessEntity

		''' <summary>
		''' Every read builds and registers a new AggregateParameter. Only the cached properties of
		''' AggregateClause prevent duplicates.
		''' </summary>
		<ComVisibleAttribute(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

		Public ReadOnly Property CodGrpEmp_ccep() As AggregateParameter
			Get
				' Takes no operand and no table name, unlike the where tear-off.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrpEmp_ccep, Parameters.CodGrpEmp_ccep)
				' AddAggregateParameter receives only the parameter, not QuerySource.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContabilizarPrincipalJurosPrice_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizarPrincipalJurosPrice_ccep, Parameters.ContabilizarPrincipalJurosPrice_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContabilizarFolhaEmpPagamento_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizarFolhaEmpPagamento_ccep, Parameters.ContabilizarFolhaEmpPagamento_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaoAgruparLancDeposito_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaoAgruparLancDeposito_ccep, Parameters.NaoAgruparLancDeposito_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaoAgruparLancFolha_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaoAgruparLancFolha_ccep, Parameters.NaoAgruparLancFolha_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ProcessarChequeEletronicos_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProcessarChequeEletronicos_ccep, Parameters.ProcessarChequeEletronicos_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ProcessarChequesBorderos_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProcessarChequesBorderos_ccep, Parameters.ProcessarChequesBorderos_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaoQuebrarLinhaContabil_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaoQuebrarLinhaContabil_ccep, Parameters.NaoQuebrarLinhaContabil_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ImprimirUsuarioRodapeContabil_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ImprimirUsuarioRodapeContabil_ccep, Parameters.ImprimirUsuarioRodapeContabil_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContraPartidaExtratoRazao_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContraPartidaExtratoRazao_ccep, Parameters.ContraPartidaExtratoRazao_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UtilizarHistContabilCAP_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizarHistContabilCAP_ccep, Parameters.UtilizarHistContabilCAP_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistContabilComplementarObrigatorio_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistContabilComplementarObrigatorio_ccep, Parameters.HistContabilComplementarObrigatorio_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MostrarNominalHistPadrao_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MostrarNominalHistPadrao_ccep, Parameters.MostrarNominalHistPadrao_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ProcessarDescontoAntecipacao_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProcessarDescontoAntecipacao_ccep, Parameters.ProcessarDescontoAntecipacao_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property JuntarHistPersonCAPHistContabilPadrao_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.JuntarHistPersonCAPHistContabilPadrao_ccep, Parameters.JuntarHistPersonCAPHistContabilPadrao_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObrigarEscrituracaoECD_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObrigarEscrituracaoECD_ccep, Parameters.ObrigarEscrituracaoECD_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AgruparLancContrapartida_ccep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AgruparLancContrapartida_ccep, Parameters.AgruparLancContrapartida_ccep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

			''' <summary>
			''' The owning AggregateClause, through which the properties reach the entity.
			''' </summary>
			Private _clause As AggregateClause
		End Class
		End Class
#End Region

#Region "JoinsClause Partial"

		''' <summary>
		''' Wraps one JoinParameter taken from JoinsProxy. The condition caches live in this
		''' wrapper, while the conditions themselves live in the JoinParameter's JoinConditions
		''' dictionary.
		''' </summary>
		<ComVisibleAttribute(False)> Public Class JoinClause

			Public Sub New(ByVal JParameter As JoinParameter)
				' Stores the join whose conditions and result columns every member of this class
				' changes.
				Me._joinparameter = JParameter
			End Sub


		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' Created once per JoinClause and bound to the same JoinParameter.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		Public Sub AddResultColumn(ColumnName As String)
			' Adds a column from the joined table to the result. The name is passed on as given.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Empties the list of result columns of the joined table. The join conditions are left
			' alone.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Protected Sub ClearJoinConditions()
			' Clears the dictionary and every cached condition together, so no later read can
			' return a condition that is no longer in the dictionary. It is Protected, so only
			' derived classes can call it.
			_joinparameter.JoinConditions.Clear()
			_CodGrpEmp_ccep_J = Nothing
			_ContabilizarPrincipalJurosPrice_ccep_J = Nothing
			_ContabilizarFolhaEmpPagamento_ccep_J = Nothing
			_NaoAgruparLancDeposito_ccep_J = Nothing
			_NaoAgruparLancFolha_ccep_J = Nothing
			_ProcessarChequeEletronicos_ccep_J = Nothing
			_ProcessarChequesBorderos_ccep_J = Nothing
			_NaoQuebrarLinhaContabil_ccep_J = Nothing
			_ImprimirUsuarioRodapeContabil_ccep_J = Nothing
			_ContraPartidaExtratoRazao_ccep_J = Nothing
			_UtilizarHistContabilCAP_ccep_J = Nothing
			_HistContabilComplementarObrigatorio_ccep_J = Nothing
			_MostrarNominalHistPadrao_ccep_J = Nothing
			_ProcessarDescontoAntecipacao_ccep_J = Nothing
			_JuntarHistPersonCAPHistContabilPadrao_ccep_J = Nothing
			_ObrigarEscrituracaoECD_ccep_J = Nothing
			_AgruparLancContrapartida_ccep_J = Nothing
		End Sub

		''' <summary>
		''' The key is the bare column name when FromJoinClause is Nothing, and [alias].[column]
		''' otherwise. A key that is already present returns the existing condition and ignores
		''' Operand. Only a new key creates a condition with the given Operand.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condColumnName As String

			If FromJoinClause Is Nothing Then
				' Without a source clause, @CodGrpEmp_ccep becomes CodGrpEmp_ccep, the same key
				' TearOffJoinParameter uses, so both routes share one dictionary entry.
				condColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a JoinedAlias of E and the parameter @CodGrpEmp_ccep, the key is
				' [E].[CodGrpEmp_ccep].
				condColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim jc As JoinCondition

			' Looking the key up first keeps each condition single, however often the same column
			' is added.
			If _joinparameter.JoinConditions.ContainsKey(condColumnName) Then
				jc = _joinparameter.JoinConditions.Item(condColumnName)
			Else
				' The last argument is Nothing here, while the tear-off conditions pass
				' ConfigContabilGrupoDeEmpresa.
				jc = New JoinCondition(condColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function


		Public ReadOnly Property CodGrpEmp_ccep() As JoinCondition
			Get
				' The first read fetches or creates the condition through the tear-off and caches
				' it in this wrapper. A new JoinClause from JoinsProxy starts with an empty cache
				' but finds the same condition in the dictionary.
				If _CodGrpEmp_ccep_J Is Nothing Then
					_CodGrpEmp_ccep_J = TearOff.CodGrpEmp_ccep
				End If
				Return _CodGrpEmp_ccep_J
			End Get
		End Property

		Public ReadOnly Property ContabilizarPrincipalJurosPrice_ccep() As JoinCondition
			Get
				' Cached per wrapper like the key column. The condition itself stays in the
				' JoinParameter.
				If _ContabilizarPrincipalJurosPrice_ccep_J Is Nothing Then
					_ContabilizarPrincipalJurosPrice_ccep_J = TearOff.ContabilizarPrincipalJurosPrice_ccep
				End If
				Return _ContabilizarPrincipalJurosPrice_ccep_J
			End Get
		End Property

		Public ReadOnly Property ContabilizarFolhaEmpPagamento_ccep() As JoinCondition
			Get
				If _ContabilizarFolhaEmpPagamento_ccep_J Is Nothing Then
					_ContabilizarFolhaEmpPagamento_ccep_J = TearOff.ContabilizarFolhaEmpPagamento_ccep
				End If
				Return _ContabilizarFolhaEmpPagamento_ccep_J
			End Get
		End Property

		Public ReadOnly Property NaoAgruparLancDeposito_ccep() As JoinCondition
			Get
				If _NaoAgruparLancDeposito_ccep_J Is Nothing Then
					_NaoAgruparLancDeposito_ccep_J = TearOff.NaoAgruparLancDeposito_ccep
				End If
				Return _NaoAgruparLancDeposito_ccep_J
			End Get
		End Property

		Public ReadOnly Property NaoAgruparLancFolha_ccep() As JoinCondition
			Get
				If _NaoAgruparLancFolha_ccep_J Is Nothing Then
					_NaoAgruparLancFolha_ccep_J = TearOff.NaoAgruparLancFolha_ccep
				End If
				Return _NaoAgruparLancFolha_ccep_J
			End Get
		End Property

		Public ReadOnly Property ProcessarChequeEletronicos_ccep() As JoinCondition
			Get
				If _ProcessarChequeEletronicos_ccep_J Is Nothing Then
					_ProcessarChequeEletronicos_ccep_J = TearOff.ProcessarChequeEletronicos_ccep
				End If
				Return _ProcessarChequeEletronicos_ccep_J
			End Get
		End Property

		Public ReadOnly Property ProcessarChequesBorderos_ccep() As JoinCondition
			Get
				If _ProcessarChequesBorderos_ccep_J Is Nothing Then
					_ProcessarChequesBorderos_ccep_J = TearOff.ProcessarChequesBorderos_ccep
				End If
				Return _ProcessarChequesBorderos_ccep_J
			End Get
		End Property

		Public ReadOnly Property NaoQuebrarLinhaContabil_ccep() As JoinCondition
			Get
				If _NaoQuebrarLinhaContabil_ccep_J Is Nothing Then
					_NaoQuebrarLinhaContabil_ccep_J = TearOff.NaoQuebrarLinhaContabil_ccep
				End If
				Return _NaoQuebrarLinhaContabil_ccep_J
			End Get
		End Property

		Public ReadOnly Property ImprimirUsuarioRodapeContabil_ccep() As JoinCondition
			Get
				If _ImprimirUsuarioRodapeContabil_ccep_J Is Nothing Then
					_ImprimirUsuarioRodapeContabil_ccep_J = TearOff.ImprimirUsuarioRodapeContabil_ccep
				End If
				Return _ImprimirUsuarioRodapeContabil_ccep_J
			End Get
		End Property

		Public ReadOnly Property ContraPartidaExtratoRazao_ccep() As JoinCondition
			Get
				If _ContraPartidaExtratoRazao_ccep_J Is Nothing Then
					_ContraPartidaExtratoRazao_ccep_J = TearOff.ContraPartidaExtratoRazao_ccep
				End If
				Return _ContraPartidaExtratoRazao_ccep_J
			End Get
		End Property

		Public ReadOnly Property UtilizarHistContabilCAP_ccep() As JoinCondition
			Get
				If _UtilizarHistContabilCAP_ccep_J Is Nothing Then
					_UtilizarHistContabilCAP_ccep_J = TearOff.UtilizarHistContabilCAP_ccep
				End If
				Return _UtilizarHistContabilCAP_ccep_J
			End Get
		End Property

		Public ReadOnly Property HistContabilComplementarObrigatorio_ccep() As JoinCondition
			Get
				If _HistContabilComplementarObrigatorio_ccep_J Is Nothing Then
					_HistContabilComplementarObrigatorio_ccep_J = TearOff.HistContabilComplementarObrigatorio_ccep
				End If
				Return _HistContabilComplementarObrigatorio_ccep_J
			End Get
		End Property

		Public ReadOnly Property MostrarNominalHistPadrao_ccep() As JoinCondition
			Get
				If _MostrarNominalHistPadrao_ccep_J Is Nothing Then
					_MostrarNominalHistPadrao_ccep_J = TearOff.MostrarNominalHistPadrao_ccep
				End If
				Return _MostrarNominalHistPadrao_ccep_J
			End Get
		End Property

		Public ReadOnly Property ProcessarDescontoAntecipacao_ccep() As JoinCondition
			Get
				If _ProcessarDescontoAntecipacao_ccep_J Is Nothing Then
					_ProcessarDescontoAntecipacao_ccep_J = TearOff.ProcessarDescontoAntecipacao_ccep
				End If
				Return _ProcessarDescontoAntecipacao_ccep_J
			End Get
		End Property

		Public ReadOnly Property JuntarHistPersonCAPHistContabilPadrao_ccep() As JoinCondition
			Get
				If _JuntarHistPersonCAPHistContabilPadrao_ccep_J Is Nothing Then
					_JuntarHistPersonCAPHistContabilPadrao_ccep_J = TearOff.JuntarHistPersonCAPHistContabilPadrao_ccep
				End If
				Return _JuntarHistPersonCAPHistContabilPadrao_ccep_J
			End Get
		End Property

		Public ReadOnly Property ObrigarEscrituracaoECD_ccep() As JoinCondition
			Get
				If _ObrigarEscrituracaoECD_ccep_J Is Nothing Then
					_ObrigarEscrituracaoECD_ccep_J = TearOff.ObrigarEscrituracaoECD_ccep
				End If
				Return _ObrigarEscrituracaoECD_ccep_J
			End Get
		End Property

		Public ReadOnly Property AgruparLancContrapartida_ccep() As JoinCondition
			Get
				If _AgruparLancContrapartida_ccep_J Is Nothing Then
					' Last cached join condition. ClearJoinConditions resets this slot together
					' with the dictionary.
					_AgruparLancContrapartida_ccep_J = TearOff.AgruparLancContrapartida_ccep
				End If
				Return _AgruparLancContrapartida_ccep_J
			End Get
		End Property

			''' <summary>
			''' One cache slot per column, holding the condition last read through the tear-off.
			''' </summary>
			Private _CodGrpEmp_ccep_J As JoinCondition = Nothing
			Private _ContabilizarPrincipalJurosPrice_ccep_J As JoinCondition = Nothing
			Private _ContabilizarFolhaEmpPagamento_ccep_J As JoinCondition = Nothing
			Private _NaoAgruparLancDeposito_ccep_J As JoinCondition = Nothing
			Private _NaoAgruparLancFolha_ccep_J As JoinCondition = Nothing
			Private _ProcessarChequeEletronicos_ccep_J As JoinCondition = Nothing
			Private _ProcessarChequesBorderos_ccep_J As JoinCondition = Nothing
			Private _NaoQuebrarLinhaContabil_ccep_J As JoinCondition = Nothing
			Private _ImprimirUsuarioRodapeContabil_ccep_J As JoinCondition = Nothing
			Private _ContraPartidaExtratoRazao_ccep_J As JoinCondition = Nothing
			Private _UtilizarHistContabilCAP_ccep_J As JoinCondition = Nothing
			Private _HistContabilComplementarObrigatorio_ccep_J As JoinCondition = Nothing
			Private _MostrarNominalHistPadrao_ccep_J As JoinCondition = Nothing
			Private _ProcessarDescontoAntecipacao_ccep_J As JoinCondition = Nothing
			Private _JuntarHistPersonCAPHistContabilPadrao_ccep_J As JoinCondition = Nothing
			Private _ObrigarEscrituracaoECD_ccep_J As JoinCondition = Nothing
			Private _AgruparLancContrapartida_ccep_J As JoinCondition = Nothing

			''' <summary>
			''' The shared join state. The caches above only point into its JoinConditions.
			''' </summary>
			Private _joinparameter As JoinParameter

		''' <summary>
		''' Looks up each condition by key. A read returns the existing condition for the column if
		''' the dictionary has one, otherwise it creates and adds one, so repeated reads never add
		''' duplicates.
		''' </summary>
		<ComVisibleAttribute(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		Public ReadOnly Property CodGrpEmp_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				' The key is the plain column name, which matches what AddJoinCondition builds
				' when no source clause is given.
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodGrpEmp_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.CodGrpEmp_ccep)
				Else
					' A new condition uses the Equal operand and names the table
					' ConfigContabilGrupoDeEmpresa as its last argument.
					where = New JoinCondition(ColumnNames.CodGrpEmp_ccep, Parameters.CodGrpEmp_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ContabilizarPrincipalJurosPrice_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				' Same lookup-or-create step, so reading this property twice gives the same
				' condition.
				If _clause.JoinConditions.ContainsKey(ColumnNames.ContabilizarPrincipalJurosPrice_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.ContabilizarPrincipalJurosPrice_ccep)
				Else
					where = New JoinCondition(ColumnNames.ContabilizarPrincipalJurosPrice_ccep, Parameters.ContabilizarPrincipalJurosPrice_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ContabilizarFolhaEmpPagamento_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.ContabilizarFolhaEmpPagamento_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.ContabilizarFolhaEmpPagamento_ccep)
				Else
					where = New JoinCondition(ColumnNames.ContabilizarFolhaEmpPagamento_ccep, Parameters.ContabilizarFolhaEmpPagamento_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NaoAgruparLancDeposito_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NaoAgruparLancDeposito_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.NaoAgruparLancDeposito_ccep)
				Else
					where = New JoinCondition(ColumnNames.NaoAgruparLancDeposito_ccep, Parameters.NaoAgruparLancDeposito_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NaoAgruparLancFolha_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NaoAgruparLancFolha_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.NaoAgruparLancFolha_ccep)
				Else
					where = New JoinCondition(ColumnNames.NaoAgruparLancFolha_ccep, Parameters.NaoAgruparLancFolha_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ProcessarChequeEletronicos_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.ProcessarChequeEletronicos_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.ProcessarChequeEletronicos_ccep)
				Else
					where = New JoinCondition(ColumnNames.ProcessarChequeEletronicos_ccep, Parameters.ProcessarChequeEletronicos_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ProcessarChequesBorderos_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.ProcessarChequesBorderos_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.ProcessarChequesBorderos_ccep)
				Else
					where = New JoinCondition(ColumnNames.ProcessarChequesBorderos_ccep, Parameters.ProcessarChequesBorderos_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NaoQuebrarLinhaContabil_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NaoQuebrarLinhaContabil_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.NaoQuebrarLinhaContabil_ccep)
				Else
					where = New JoinCondition(ColumnNames.NaoQuebrarLinhaContabil_ccep, Parameters.NaoQuebrarLinhaContabil_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ImprimirUsuarioRodapeContabil_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.ImprimirUsuarioRodapeContabil_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.ImprimirUsuarioRodapeContabil_ccep)
				Else
					where = New JoinCondition(ColumnNames.ImprimirUsuarioRodapeContabil_ccep, Parameters.ImprimirUsuarioRodapeContabil_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ContraPartidaExtratoRazao_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.ContraPartidaExtratoRazao_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.ContraPartidaExtratoRazao_ccep)
				Else
					where = New JoinCondition(ColumnNames.ContraPartidaExtratoRazao_ccep, Parameters.ContraPartidaExtratoRazao_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UtilizarHistContabilCAP_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.UtilizarHistContabilCAP_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.UtilizarHistContabilCAP_ccep)
				Else
					where = New JoinCondition(ColumnNames.UtilizarHistContabilCAP_ccep, Parameters.UtilizarHistContabilCAP_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property HistContabilComplementarObrigatorio_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.HistContabilComplementarObrigatorio_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.HistContabilComplementarObrigatorio_ccep)
				Else
					where = New JoinCondition(ColumnNames.HistContabilComplementarObrigatorio_ccep, Parameters.HistContabilComplementarObrigatorio_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property MostrarNominalHistPadrao_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.MostrarNominalHistPadrao_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.MostrarNominalHistPadrao_ccep)
				Else
					where = New JoinCondition(ColumnNames.MostrarNominalHistPadrao_ccep, Parameters.MostrarNominalHistPadrao_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ProcessarDescontoAntecipacao_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.ProcessarDescontoAntecipacao_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.ProcessarDescontoAntecipacao_ccep)
				Else
					where = New JoinCondition(ColumnNames.ProcessarDescontoAntecipacao_ccep, Parameters.ProcessarDescontoAntecipacao_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property JuntarHistPersonCAPHistContabilPadrao_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.JuntarHistPersonCAPHistContabilPadrao_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.JuntarHistPersonCAPHistContabilPadrao_ccep)
				Else
					where = New JoinCondition(ColumnNames.JuntarHistPersonCAPHistContabilPadrao_ccep, Parameters.JuntarHistPersonCAPHistContabilPadrao_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ObrigarEscrituracaoECD_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.ObrigarEscrituracaoECD_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.ObrigarEscrituracaoECD_ccep)
				Else
					where = New JoinCondition(ColumnNames.ObrigarEscrituracaoECD_ccep, Parameters.ObrigarEscrituracaoECD_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property AgruparLancContrapartida_ccep() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.AgruparLancContrapartida_ccep) Then
					where = _clause.JoinConditions.Item(ColumnNames.AgruparLancContrapartida_ccep)
				Else
					' Last tear-off join property. It is created only when the dictionary lacks
					' the key.
					where = New JoinCondition(ColumnNames.AgruparLancContrapartida_ccep, Parameters.AgruparLancContrapartida_ccep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigContabilGrupoDeEmpresa")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


			''' <summary>
			''' The JoinParameter whose dictionary every property reads and adds to.
			''' </summary>
			Private _clause As JoinParameter
		End Class
		End Class

''' <summary>
''' The join list that the entity's Joins property gives to Query.SetJoins. Joins are found here by
''' alias.
''' </summary>
<ComVisibleAttribute(False)> Public Class JoinsProxy
	Inherits DynamicQuery.ListJoinsParameter

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Wraps the stored JoinParameter in a new JoinClause on every access, so one wrapper's caches
	''' do not carry over to the next, but the conditions do because they live in the JoinParameter.
	''' An alias that is not present returns Nothing, so check the result before using it.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property
End Class
#End Region

#End Region

End Class
