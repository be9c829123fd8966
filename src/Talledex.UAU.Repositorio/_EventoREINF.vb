' Maps the EventoREINF table onto a SqlClientEntity. Each of the 25 columns gets a typed property
' and a string property, and both read and write the current recordset row through a per-entity
' Field slot. The insert, update and delete commands handed to the base class share one parameter
' list from CreateParameters. The order of that list ties together the column list, the positional
' ? markers and the trailing identity read. Where, Aggregate and Joins hand out per-entity
' builders whose column properties register conditions with the shared Query object and cache one
' per column until a reset. The last part works with EventoREINFInfo objects: validation runs
' first, AddNew copies an info object into the loaded rows, Insert, Alter and Delete pass it to
' the base class, and GetInfoData copies the current row back out.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' This is the base entity for the EventoREINF table. It provides typed and string column
''' access, the insert/update/delete commands, and the where/aggregate/join builders.
''' EventoREINF derives from it.
''' </summary>
Public MustInherit Class _EventoREINF
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used by every statement built here, and also the
		' source under which where parameters are registered.
		Me.QuerySource = "EventoREINF"
	End Sub

	''' <summary>
	''' Overridden only to call the base AddNew. The AddNew(info) overload further down calls
	''' MyBase.AddNew directly, not this method, so code placed here would not run on that path.
	''' Anything that must happen for every new row belongs in both places.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	''' <summary>
	''' Loads the whole table in one SELECT and returns whatever LoadFromSql returns. The SQL text
	''' is fixed and carries no WHERE, so no filter built elsewhere in this class is part of it.
	''' </summary>
	Public Function LoadAll() As Boolean

		' The dictionary is left as Nothing because the statement has no ? markers to bind and no
		' declaration text is built for it.
		Dim parameters As ListDictionary = Nothing

		' The table name is not wrapped in brackets here, unlike in LoadByPrimaryKey and the three
		' commands, so the text sent is SELECT * FROM EventoREINF.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

	End Function


	''' <summary>
	''' Returns what LoadFromSql returns. The key is sent as a parameter, not inlined into the
	''' SQL text.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal NumEvento_evtr As Long) As Boolean

		' The dictionary maps each Parameter object to the value to bind. Here it holds a single
		' entry, the key, because the primary key has only one column.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		' CriaDeclaracaoParametros and LoadFromSql both read this same dictionary, so the
		' declaration text and the bound value come from one entry and cannot drift apart.
		parameters.Add(_EventoREINF.Parameters.NumEvento_evtr, NumEvento_evtr)

		' The parameter declaration text goes first, then the SELECT. strWhere is still empty
		' when the SELECT is built. The key predicate from GetWherePrimaryKey is appended
		' afterwards, so the text ends with "WHERE " followed by that predicate.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		strSQL = strSQL & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL + strWhere, parameters)

	End Function

	''' <summary>
	''' Cache for ColumnNamesCOM. It stays Nothing until the first call and is never cleared
	''' afterwards, so every COM caller of one entity shares the same EventoREINFColumnNames
	''' instance.
	''' </summary>
	Private rx As EventoREINFColumnNames

	''' <summary>
	''' Created on first use and reused afterwards. Instance properties are used because COM
	''' callers cannot read the Const fields of ColumnNames, which is also marked
	''' ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As EventoREINFColumnNames
		If rx Is Nothing Then
			rx = New EventoREINFColumnNames()
		End If
		Return Me.rx
	End Function

	''' <summary>
	''' Each typed property passes this entity's Field slot for the column, with the column name, to
	''' GetField, then uses the Get or Set helper for the CLR type. All 25 typed properties follow
	''' this pattern, and the s_ setters and AddNew write through them.
	''' </summary>
	Public Overridable Overloads Property NumEvento_evtr As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(Me.fields.NumEvento_evtr, "NumEvento_evtr"))
		End Get
		Set(ByVal Value As Long)
			' Setting the key only changes the loaded row. GetInsertCommand leaves this column out
			' of the INSERT column list, and the database assigns the value, which comes back
			' through the output parameter.
			MyBase.SetLong(MyBase.GetField(Me.fields.NumEvento_evtr, "NumEvento_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' Short pairs with the SmallInt parameter, so values run from -32,768 to 32,767. AddNew and
	''' GetInfoData copy this column without a null check, as for every required column.
	''' </summary>
	Public Overridable Overloads Property Empresa_evtr As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_evtr, "Empresa_evtr"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_evtr, "Empresa_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' NumLote_evtr is one of the eleven nullable columns in AddNew and GetInfoData. Both methods
	''' check IsColumnNull before copying it, so a null survives the trip in both directions.
	''' </summary>
	Public Overridable Overloads Property NumLote_evtr As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(Me.fields.NumLote_evtr, "NumLote_evtr"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(Me.fields.NumLote_evtr, "NumLote_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' CodEvento_evtr is required by ValidaDadosNotNull, which rejects Nothing. Its parameter is
	''' VarChar 5, so five characters is the longest code the commands can carry.
	''' </summary>
	Public Overridable Overloads Property CodEvento_evtr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodEvento_evtr, "CodEvento_evtr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodEvento_evtr, "CodEvento_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte holds 0 through 255, the same range as TinyInt. A caller converting a larger number,
	''' such as 300, to Byte gets an OverflowException in that conversion before this setter runs.
	''' </summary>
	Public Overridable Overloads Property Situacao_evtr As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Situacao_evtr, "Situacao_evtr"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Situacao_evtr, "Situacao_evtr"), Value)
		End Set
	End Property

	Public Overridable Overloads Property GrupoEvento_evtr As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.GrupoEvento_evtr, "GrupoEvento_evtr"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.GrupoEvento_evtr, "GrupoEvento_evtr"), Value)
		End Set
	End Property

	Public Overridable Overloads Property TipoEnvio_evtr As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoEnvio_evtr, "TipoEnvio_evtr"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoEnvio_evtr, "TipoEnvio_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' ReciboEntrega_evtr may be null. AddNew writes a database null when the info object's column
	''' is null, and GetInfoData leaves the info property unassigned when this column is null.
	''' </summary>
	Public Overridable Overloads Property ReciboEntrega_evtr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ReciboEntrega_evtr, "ReciboEntrega_evtr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ReciboEntrega_evtr, "ReciboEntrega_evtr"), Value)
		End Set
	End Property

	Public Overridable Overloads Property TipoAmbiente_evtr As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoAmbiente_evtr, "TipoAmbiente_evtr"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoAmbiente_evtr, "TipoAmbiente_evtr"), Value)
		End Set
	End Property

	Public Overridable Overloads Property ProcEmissao_evtr As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.ProcEmissao_evtr, "ProcEmissao_evtr"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.ProcEmissao_evtr, "ProcEmissao_evtr"), Value)
		End Set
	End Property

	Public Overridable Overloads Property VerProcEmissao_evtr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.VerProcEmissao_evtr, "VerProcEmissao_evtr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.VerProcEmissao_evtr, "VerProcEmissao_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' CodResProc_evtr is the only Integer column and pairs with the Int parameter. It is nullable
	''' in both AddNew and GetInfoData.
	''' </summary>
	Public Overridable Overloads Property CodResProc_evtr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodResProc_evtr, "CodResProc_evtr"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodResProc_evtr, "CodResProc_evtr"), Value)
		End Set
	End Property

	Public Overridable Overloads Property AcaoEvento_evtr As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.AcaoEvento_evtr, "AcaoEvento_evtr"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.AcaoEvento_evtr, "AcaoEvento_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' IdRegistro_evtr is required by ValidaDadosNotNull and is bound as VarChar 40, the same width
	''' as ReciboEntrega_evtr.
	''' </summary>
	Public Overridable Overloads Property IdRegistro_evtr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.IdRegistro_evtr, "IdRegistro_evtr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.IdRegistro_evtr, "IdRegistro_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' XMLEvento_evtr is the only column whose parameter is NText. Every other text column uses
	''' VarChar. ValidaDadosNotNull requires it to be set, so AddNew copies it without a null check.
	''' </summary>
	Public Overridable Overloads Property XMLEvento_evtr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.XMLEvento_evtr, "XMLEvento_evtr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.XMLEvento_evtr, "XMLEvento_evtr"), Value)
		End Set
	End Property

	Public Overridable Overloads Property VersaoLayout_evtr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.VersaoLayout_evtr, "VersaoLayout_evtr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.VersaoLayout_evtr, "VersaoLayout_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' The five Date properties share GetDateTime and SetDateTime. DataRetorno_evtr,
	''' DataEntrega_evtr, DataInicio_evtr and DataTermino_evtr may be null in AddNew and
	''' GetInfoData. DataCadastro_evtr is required.
	''' </summary>
	Public Overridable Overloads Property DataRetorno_evtr As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataRetorno_evtr, "DataRetorno_evtr"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataRetorno_evtr, "DataRetorno_evtr"), Value)
		End Set
	End Property

	Public Overridable Overloads Property DataEntrega_evtr As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataEntrega_evtr, "DataEntrega_evtr"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataEntrega_evtr, "DataEntrega_evtr"), Value)
		End Set
	End Property

	Public Overridable Overloads Property DataInicio_evtr As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicio_evtr, "DataInicio_evtr"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicio_evtr, "DataInicio_evtr"), Value)
		End Set
	End Property

	Public Overridable Overloads Property DataTermino_evtr As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataTermino_evtr, "DataTermino_evtr"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataTermino_evtr, "DataTermino_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' DataCadastro_evtr is the one date column ValidaDadosNotNull checks. An info object whose
	''' value is still the midnight-only default is rejected before this property is ever set from
	''' it.
	''' </summary>
	Public Overridable Overloads Property DataCadastro_evtr As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCadastro_evtr, "DataCadastro_evtr"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCadastro_evtr, "DataCadastro_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' UsrCad_evtr is required by ValidaDadosNotNull and bound as VarChar 8, the narrowest text
	''' parameter after CodEvento_evtr.
	''' </summary>
	Public Overridable Overloads Property UsrCad_evtr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_evtr, "UsrCad_evtr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_evtr, "UsrCad_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' NumEventoAlterado_evtr is a BigInt like the key. It is nullable in AddNew and GetInfoData,
	''' so a row without this value keeps a real null rather than zero.
	''' </summary>
	Public Overridable Overloads Property NumEventoAlterado_evtr As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(Me.fields.NumEventoAlterado_evtr, "NumEventoAlterado_evtr"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(Me.fields.NumEventoAlterado_evtr, "NumEventoAlterado_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' EmpresaEscr_evtr is copied in AddNew and GetInfoData without any null check, the same as
	''' Empresa_evtr. Both are SmallInt.
	''' </summary>
	Public Overridable Overloads Property EmpresaEscr_evtr As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaEscr_evtr, "EmpresaEscr_evtr"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaEscr_evtr, "EmpresaEscr_evtr"), Value)
		End Set
	End Property

	''' <summary>
	''' IdentificadorSCP_evtr is nullable and bound as VarChar 14. It is the last column in
	''' CreateParameters before the key.
	''' </summary>
	Public Overridable Overloads Property IdentificadorSCP_evtr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.IdentificadorSCP_evtr, "IdentificadorSCP_evtr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.IdentificadorSCP_evtr, "IdentificadorSCP_evtr"), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties map a database null to String.Empty in both directions. Assigning ""
	''' stores null, and any other text is parsed by the matching SetXAsString and stored
	''' through the typed property.
	''' </summary>
	Public Overridable Overloads Property s_NumEvento_evtr As String
		Get
			' The null test uses the ColumnNames constant while the value is read through the
			' Field slot. Both must name the same column, and they do because each constant equals
			' the property name.
			If MyBase.IsColumnNull(ColumnNames.NumEvento_evtr) Then
				Return String.Empty
			End If
			' Formatting is left to GetLongAsString, so the text form of the number is whatever
			' that helper produces. This class adds no formatting of its own.
			Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.NumEvento_evtr, "NumEvento_evtr"))
		End Get
		Set(ByVal value As String)
			' Only an exactly empty string means null. Whitespace is passed on to the parser.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumEvento_evtr)
			Else
				' Writing through the typed property rather than calling SetLong directly means an
				' override of NumEvento_evtr in a derived class also sees values set as text.
				NumEvento_evtr = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_Empresa_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_evtr) Then
				Return String.Empty
			End If
			' As with every s_ getter, reading a null column gives "", and assigning that "" back
			' keeps the column null. The string form therefore round-trips a null without turning
			' it into zero.
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_evtr, "Empresa_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_evtr)
			Else
				' The parsed Short goes through Empresa_evtr, so it lands in the same Field slot
				' the typed getter reads. The string and typed views never hold separate copies.
				Empresa_evtr = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_NumLote_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumLote_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.NumLote_evtr, "NumLote_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumLote_evtr)
			Else
				NumLote_evtr = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_CodEvento_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodEvento_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodEvento_evtr, "CodEvento_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodEvento_evtr)
			Else
				' For text columns the parse step is SetStringAsString. Because "" always means
				' null here, an empty string can be stored in CodEvento_evtr only through the
				' typed property, never through this one.
				CodEvento_evtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_Situacao_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Situacao_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Situacao_evtr, "Situacao_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Situacao_evtr)
			Else
				' The parsed Byte is stored through Situacao_evtr. Any range check for text such
				' as "300" happens inside SetByteAsString or the Byte assignment, not in this
				' setter.
				Situacao_evtr = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_GrupoEvento_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.GrupoEvento_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.GrupoEvento_evtr, "GrupoEvento_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.GrupoEvento_evtr)
			Else
				GrupoEvento_evtr = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_TipoEnvio_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoEnvio_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoEnvio_evtr, "TipoEnvio_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TipoEnvio_evtr)
			Else
				TipoEnvio_evtr = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_ReciboEntrega_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ReciboEntrega_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ReciboEntrega_evtr, "ReciboEntrega_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ReciboEntrega_evtr)
			Else
				ReciboEntrega_evtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_TipoAmbiente_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoAmbiente_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoAmbiente_evtr, "TipoAmbiente_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TipoAmbiente_evtr)
			Else
				TipoAmbiente_evtr = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_ProcEmissao_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ProcEmissao_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ProcEmissao_evtr, "ProcEmissao_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ProcEmissao_evtr)
			Else
				ProcEmissao_evtr = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_VerProcEmissao_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.VerProcEmissao_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.VerProcEmissao_evtr, "VerProcEmissao_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.VerProcEmissao_evtr)
			Else
				VerProcEmissao_evtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_CodResProc_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodResProc_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodResProc_evtr, "CodResProc_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodResProc_evtr)
			Else
				' CodResProc_evtr is the only s_ property that goes through the Integer helpers,
				' GetIntegerAsString and SetIntegerAsString.
				CodResProc_evtr = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_AcaoEvento_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AcaoEvento_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AcaoEvento_evtr, "AcaoEvento_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.AcaoEvento_evtr)
			Else
				AcaoEvento_evtr = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_IdRegistro_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.IdRegistro_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.IdRegistro_evtr, "IdRegistro_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.IdRegistro_evtr)
			Else
				IdRegistro_evtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_XMLEvento_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.XMLEvento_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.XMLEvento_evtr, "XMLEvento_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.XMLEvento_evtr)
			Else
				' XML text is stored through XMLEvento_evtr after SetStringAsString. Only an
				' exactly empty string becomes null, so a document made only of whitespace is
				' stored as it is.
				XMLEvento_evtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_VersaoLayout_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.VersaoLayout_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.VersaoLayout_evtr, "VersaoLayout_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.VersaoLayout_evtr)
			Else
				VersaoLayout_evtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_DataRetorno_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataRetorno_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataRetorno_evtr, "DataRetorno_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataRetorno_evtr)
			Else
				' Date text is parsed by SetDateTimeAsString, so which date formats are accepted,
				' and what happens to text that is not a date, is decided there and not in this
				' class.
				DataRetorno_evtr = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_DataEntrega_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataEntrega_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataEntrega_evtr, "DataEntrega_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataEntrega_evtr)
			Else
				DataEntrega_evtr = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_DataInicio_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataInicio_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicio_evtr, "DataInicio_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataInicio_evtr)
			Else
				DataInicio_evtr = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_DataTermino_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataTermino_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataTermino_evtr, "DataTermino_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataTermino_evtr)
			Else
				DataTermino_evtr = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_DataCadastro_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCadastro_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCadastro_evtr, "DataCadastro_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataCadastro_evtr)
			Else
				' Assigning "" sets DataCadastro_evtr to null here, even though ValidaDadosNotNull
				' treats this column as required. That check runs only on info objects passed to
				' AddNew, Insert and Alter.
				DataCadastro_evtr = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_UsrCad_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_evtr, "UsrCad_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_evtr)
			Else
				UsrCad_evtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_NumEventoAlterado_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumEventoAlterado_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.NumEventoAlterado_evtr, "NumEventoAlterado_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumEventoAlterado_evtr)
			Else
				NumEventoAlterado_evtr = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_EmpresaEscr_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EmpresaEscr_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaEscr_evtr, "EmpresaEscr_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.EmpresaEscr_evtr)
			Else
				EmpresaEscr_evtr = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Overloads Property s_IdentificadorSCP_evtr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.IdentificadorSCP_evtr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.IdentificadorSCP_evtr, "IdentificadorSCP_evtr"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.IdentificadorSCP_evtr)
			Else
				' Last of the 25 s_ properties. A column added to this class needs a typed
				' property, an s_ property, a Field slot, a constant, a parameter and cache lines
				' in each clause to stay in step.
				IdentificadorSCP_evtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created once per entity and bound to it. Conditions added through it accumulate in this
	''' entity's query until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				' The clause keeps this entity so that its tear-off can reach Query and
				' QuerySource when it registers conditions.
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created once per entity. Aggregates added through it accumulate in this entity's query
	''' until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' The clause keeps this entity so that its tear-off can reach
				' Query.AddAggregateParameter.
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim strNamesOfColumns As StringBuilder = New StringBuilder(), strValuesOfColumns As StringBuilder = New StringBuilder()
		' A text command: the SQL below is sent as written, and its ? markers are bound to
		' cmd.Parameters by position.
		cmd.CommandType = CommandTypeEnum.adCmdText


		' After this call the collection holds 25 parameters, with @NumEvento_evtr last. The loop
		' and the final marker below depend on that count and that order.
		Me.CreateParameters(cmd)

		' NumEvento_evtr is skipped because it is the identity column, so the database
		' generates it. The remaining 24 parameters give both the column list and one ? each,
		' in the same order. The "@" is stripped to get the column name, for example
		' "@Empresa_evtr" becomes [Empresa_evtr].
		For Each param As UAUADODB.Parameter In cmd.Parameters
			' Names are compared, not objects. Parameters.NumEvento_evtr builds a separate
			' Parameter, but its Name "@NumEvento_evtr" matches the one in the collection, so the
			' key is still skipped.
			If (param.Name <> _EventoREINF.Parameters.NumEvento_evtr.Name) Then
				' There are always 24 other columns, so both builders are non-empty when
				' ToString(0, Length - 1) drops the trailing comma. For example, a list ending
				' "[IdentificadorSCP_evtr]," ends "[IdentificadorSCP_evtr]".
				Call strNamesOfColumns.Append("[" + param.Name.Replace("@", "") + "],")
				Call strValuesOfColumns.Append("?,")
			End If

		Next

		' The variable is pointed at the key parameter inside the collection on the next line, so
		' the Direction change below affects the parameter the command will actually run with.
		Dim paramTemp As UAUADODB.Parameter = New UAUADODB.Parameter()
		' A lookup by name in the command's collection. It finds the same instance
		' CreateParameters appended last, not a new object from Parameters.
		paramTemp = cmd.Parameters(_EventoREINF.Parameters.NumEvento_evtr.Name)
		' The key parameter is marked as output so that the value of SCOPE_IDENTITY() assigned
		' to the last ? comes back to the caller after the insert.
		paramTemp.Direction = ParameterDirectionEnum.adParamOutput

		' The key parameter is appended last in CreateParameters, so this final ? is the last
		' positional marker and binds to it. ADO binds ? markers by position, not by name.
		' Moving NumEvento_evtr earlier in CreateParameters would shift every value into the
		' wrong column.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strNamesOfColumns.ToString(0, strNamesOfColumns.Length - 1), strValuesOfColumns.ToString(0, strValuesOfColumns.Length - 1), "?")


		' The finished text has 24 markers inside VALUES and one after SELECT, 25 in all. That is
		' one marker for each parameter in cmd.Parameters, in the same order.
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		' A text command like the insert, so binding by position applies to whatever text
		' GetSQLUpdate produces.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Uses the same parameter list and order as the insert, including the key as the last
		' parameter. GetSQLUpdate builds the text from that collection.
		Me.CreateParameters(cmd)

		' GetSQLUpdate receives the whole collection, key included. The order of its markers has
		' to follow the order CreateParameters set, or values would bind to the wrong columns.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSqlWhere As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Unlike the insert and the update, this command carries only the key parameter, added as
		' a new object from Parameters. CriaDeclaracaoParametros reads this one-item collection on
		' the next line.
		cmd.Parameters.Append(_EventoREINF.Parameters.NumEvento_evtr)
		' The command text starts with whatever CriaDeclaracaoParametros builds from the
		' single key parameter. The DELETE and its primary-key predicate are then appended
		' after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The table name is bracketed, and the predicate comes from GetWherePrimaryKey, as in
		' LoadByPrimaryKey. Loading by key and deleting by key therefore use the same key rule.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The order here is binding: it must match the column order the insert builds and the
	''' order GetSQLUpdate reads. The key goes last so the insert can bind it to its trailing
	''' SCOPE_IDENTITY() marker. Each Parameters property returns a new object, so every command
	''' gets its own parameter instances.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' The order matches the typed properties and ColumnNames, except that the key is moved
		' from first to last.
		cmd.Parameters.Append(_EventoREINF.Parameters.Empresa_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.NumLote_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.CodEvento_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.Situacao_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.GrupoEvento_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.TipoEnvio_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.ReciboEntrega_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.TipoAmbiente_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.ProcEmissao_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.VerProcEmissao_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.CodResProc_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.AcaoEvento_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.IdRegistro_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.XMLEvento_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.VersaoLayout_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.DataRetorno_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.DataEntrega_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.DataInicio_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.DataTermino_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.DataCadastro_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.UsrCad_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.NumEventoAlterado_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.EmpresaEscr_evtr)
		cmd.Parameters.Append(_EventoREINF.Parameters.IdentificadorSCP_evtr)
		' This is the only parameter GetInsertCommand switches to output. The other 24 keep the
		' direction CriaADODBAParameter gives them, in the insert and in the update.
		cmd.Parameters.Append(_EventoREINF.Parameters.NumEvento_evtr)

	End Sub

	''' <summary>
	''' The primary key and the identity column are the same single column, so a row's key
	''' exists only after the insert has run.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {
			"NumEvento_evtr"
		}
	End Function

	Protected Overrides Function GetIdentityField() As String
		' The same column as the key. GetInsertCommand finds the key by
		' Parameters.NumEvento_evtr.Name rather than by calling this method, so renaming the
		' identity column means changing both places.
		Return "NumEvento_evtr"
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index.
	''' With RowCount 3, Index 2 stops on the third row. Index 5, or any Index of 3 or more,
	''' steps 2 times and ends on the last row. Index 0 or a negative Index stays on the
	''' first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim i As Integer

		' This branch also covers RowCount 0: Rewind runs and the loop from 0 to -2 does not
		' execute, so no MoveNext is attempted on an empty set.
		If Index >= Me.RowCount Then

			Me.Rewind()

			' The upper bound RowCount - 2 gives RowCount - 1 steps after Rewind, which ends on
			' the last row. With RowCount 1 the loop runs from 0 to -1 and does nothing.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i

		Else
			If Index <= 0 Then
				Me.Rewind()
			Else

				Me.Rewind()

				' The bound Index - 1 gives exactly Index steps after Rewind, so Index 1 moves
				' once and stops on the second row.
				For i = 0 To Index - 1 Step 1
					Me.MoveNext()
				Next i

			End If
		End If
	End Sub

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot together with the
	''' column name to GetField.
	''' </summary>
	Private Class MyFields

		Public Property NumEvento_evtr As UAUADODB.Field
		Public Property Empresa_evtr As UAUADODB.Field
		Public Property NumLote_evtr As UAUADODB.Field
		Public Property CodEvento_evtr As UAUADODB.Field
		Public Property Situacao_evtr As UAUADODB.Field
		Public Property GrupoEvento_evtr As UAUADODB.Field
		Public Property TipoEnvio_evtr As UAUADODB.Field
		Public Property ReciboEntrega_evtr As UAUADODB.Field
		Public Property TipoAmbiente_evtr As UAUADODB.Field
		Public Property ProcEmissao_evtr As UAUADODB.Field
		Public Property VerProcEmissao_evtr As UAUADODB.Field
		Public Property CodResProc_evtr As UAUADODB.Field
		Public Property AcaoEvento_evtr As UAUADODB.Field
		Public Property IdRegistro_evtr As UAUADODB.Field
		Public Property XMLEvento_evtr As UAUADODB.Field
		Public Property VersaoLayout_evtr As UAUADODB.Field
		Public Property DataRetorno_evtr As UAUADODB.Field
		Public Property DataEntrega_evtr As UAUADODB.Field
		Public Property DataInicio_evtr As UAUADODB.Field
		Public Property DataTermino_evtr As UAUADODB.Field
		Public Property DataCadastro_evtr As UAUADODB.Field
		Public Property UsrCad_evtr As UAUADODB.Field
		Public Property NumEventoAlterado_evtr As UAUADODB.Field
		Public Property EmpresaEscr_evtr As UAUADODB.Field
		Public Property IdentificadorSCP_evtr As UAUADODB.Field

	End Class
	''' <summary>
	''' One MyFields per entity instance. Its slots start as Nothing and are shared by the typed
	''' properties and, through them, by the s_ properties and AddNew.
	''' </summary>
	Private fields As MyFields = New MyFields()


	''' <summary>
	''' Const values are copied into each calling assembly at compile time, so a change here reaches
	''' other assemblies only after they are rebuilt.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

		''' <summary>
		''' Each value equals the property name and the parameter name without its "@".
		''' GetInsertCommand and AddJoinCondition get column names by stripping "@", so the two
		''' spellings must stay identical.
		''' </summary>
		Public Const NumEvento_evtr As String = "NumEvento_evtr"
		Public Const Empresa_evtr As String = "Empresa_evtr"
		Public Const NumLote_evtr As String = "NumLote_evtr"
		Public Const CodEvento_evtr As String = "CodEvento_evtr"
		Public Const Situacao_evtr As String = "Situacao_evtr"
		Public Const GrupoEvento_evtr As String = "GrupoEvento_evtr"
		Public Const TipoEnvio_evtr As String = "TipoEnvio_evtr"
		Public Const ReciboEntrega_evtr As String = "ReciboEntrega_evtr"
		Public Const TipoAmbiente_evtr As String = "TipoAmbiente_evtr"
		Public Const ProcEmissao_evtr As String = "ProcEmissao_evtr"
		Public Const VerProcEmissao_evtr As String = "VerProcEmissao_evtr"
		Public Const CodResProc_evtr As String = "CodResProc_evtr"
		Public Const AcaoEvento_evtr As String = "AcaoEvento_evtr"
		Public Const IdRegistro_evtr As String = "IdRegistro_evtr"
		Public Const XMLEvento_evtr As String = "XMLEvento_evtr"
		Public Const VersaoLayout_evtr As String = "VersaoLayout_evtr"
		Public Const DataRetorno_evtr As String = "DataRetorno_evtr"
		Public Const DataEntrega_evtr As String = "DataEntrega_evtr"
		Public Const DataInicio_evtr As String = "DataInicio_evtr"
		Public Const DataTermino_evtr As String = "DataTermino_evtr"
		Public Const DataCadastro_evtr As String = "DataCadastro_evtr"
		Public Const UsrCad_evtr As String = "UsrCad_evtr"
		Public Const NumEventoAlterado_evtr As String = "NumEventoAlterado_evtr"
		Public Const EmpresaEscr_evtr As String = "EmpresaEscr_evtr"
		Public Const IdentificadorSCP_evtr As String = "IdentificadorSCP_evtr"
	End Class

	''' <summary>
	''' Exposes the column names to COM as read-only properties that return the ColumnNames
	''' constants, so both stay in step.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class EventoREINFColumnNames
		''' <summary>
		''' ComClass has the compiler generate the COM interface for these public read-only
		''' properties. COM callers get the instance from ColumnNamesCOM.
		''' </summary>
		Public ReadOnly Property NumEvento_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.NumEvento_evtr
			End Get
		End Property
		Public ReadOnly Property Empresa_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.Empresa_evtr
			End Get
		End Property
		Public ReadOnly Property NumLote_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.NumLote_evtr
			End Get
		End Property
		Public ReadOnly Property CodEvento_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.CodEvento_evtr
			End Get
		End Property
		Public ReadOnly Property Situacao_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.Situacao_evtr
			End Get
		End Property
		Public ReadOnly Property GrupoEvento_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.GrupoEvento_evtr
			End Get
		End Property
		Public ReadOnly Property TipoEnvio_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.TipoEnvio_evtr
			End Get
		End Property
		Public ReadOnly Property ReciboEntrega_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.ReciboEntrega_evtr
			End Get
		End Property
		Public ReadOnly Property TipoAmbiente_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.TipoAmbiente_evtr
			End Get
		End Property
		Public ReadOnly Property ProcEmissao_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.ProcEmissao_evtr
			End Get
		End Property
		Public ReadOnly Property VerProcEmissao_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.VerProcEmissao_evtr
			End Get
		End Property
		Public ReadOnly Property CodResProc_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.CodResProc_evtr
			End Get
		End Property
		Public ReadOnly Property AcaoEvento_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.AcaoEvento_evtr
			End Get
		End Property
		Public ReadOnly Property IdRegistro_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.IdRegistro_evtr
			End Get
		End Property
		Public ReadOnly Property XMLEvento_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.XMLEvento_evtr
			End Get
		End Property
		Public ReadOnly Property VersaoLayout_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.VersaoLayout_evtr
			End Get
		End Property
		Public ReadOnly Property DataRetorno_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.DataRetorno_evtr
			End Get
		End Property
		Public ReadOnly Property DataEntrega_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.DataEntrega_evtr
			End Get
		End Property
		Public ReadOnly Property DataInicio_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.DataInicio_evtr
			End Get
		End Property
		Public ReadOnly Property DataTermino_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.DataTermino_evtr
			End Get
		End Property
		Public ReadOnly Property DataCadastro_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.DataCadastro_evtr
			End Get
		End Property
		Public ReadOnly Property UsrCad_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.UsrCad_evtr
			End Get
		End Property
		Public ReadOnly Property NumEventoAlterado_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.NumEventoAlterado_evtr
			End Get
		End Property
		Public ReadOnly Property EmpresaEscr_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.EmpresaEscr_evtr
			End Get
		End Property
		Public ReadOnly Property IdentificadorSCP_evtr() As String
			Get
				Return _EventoREINF.ColumnNames.IdentificadorSCP_evtr
			End Get
		End Property

	End Class

	''' <summary>
	''' Nothing until Where is first read. WhereClauseReset empties the clause's cache but keeps
	''' this object, so one WhereClause serves the entity for its whole life.
	''' </summary>
	Private _whereClause As WhereClause = Nothing


	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' Only two members of the entity are used: Query, to add and flush conditions, and
		''' QuerySource, as the name conditions are registered under.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Each TearOff property builds a new WhereParameter and registers it with the query on
		''' every read. Reading TearOff.X twice adds two conditions on the same column, for
		''' example a range with two operands.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' One tear-off per clause. It reaches the entity through the clause's private
					' _entity field, which it can read because it is nested inside WhereClause.
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


		''' <summary>
		''' The first read creates the WhereParameter through TearOff and caches it. Later reads
		''' return the same object, so reading Where.X several times adds only one condition for
		''' that column until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property NumEvento_evtr() As WhereParameter
			Get
				' The cache is filled through TearOff, so the first read both creates and
				' registers the condition. Nothing is registered for a column until its property
				' is read.
				If _NumEvento_evtr_W Is Nothing Then
					_NumEvento_evtr_W = TearOff.NumEvento_evtr
				End If
				Return _NumEvento_evtr_W
			End Get
		End Property

		''' <summary>
		''' Reading Where.Empresa_evtr and also TearOff.Empresa_evtr gives separate conditions on
		''' the column: the cached one plus one more for each tear-off read.
		''' </summary>
		Public ReadOnly Property Empresa_evtr() As WhereParameter
			Get
				If _Empresa_evtr_W Is Nothing Then
					_Empresa_evtr_W = TearOff.Empresa_evtr
				End If
				Return _Empresa_evtr_W
			End Get
		End Property

		Public ReadOnly Property NumLote_evtr() As WhereParameter
			Get
				If _NumLote_evtr_W Is Nothing Then
					_NumLote_evtr_W = TearOff.NumLote_evtr
				End If
				Return _NumLote_evtr_W
			End Get
		End Property

		Public ReadOnly Property CodEvento_evtr() As WhereParameter
			Get
				If _CodEvento_evtr_W Is Nothing Then
					_CodEvento_evtr_W = TearOff.CodEvento_evtr
				End If
				Return _CodEvento_evtr_W
			End Get
		End Property

		Public ReadOnly Property Situacao_evtr() As WhereParameter
			Get
				If _Situacao_evtr_W Is Nothing Then
					_Situacao_evtr_W = TearOff.Situacao_evtr
				End If
				Return _Situacao_evtr_W
			End Get
		End Property

		Public ReadOnly Property GrupoEvento_evtr() As WhereParameter
			Get
				If _GrupoEvento_evtr_W Is Nothing Then
					_GrupoEvento_evtr_W = TearOff.GrupoEvento_evtr
				End If
				Return _GrupoEvento_evtr_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_evtr() As WhereParameter
			Get
				If _TipoEnvio_evtr_W Is Nothing Then
					_TipoEnvio_evtr_W = TearOff.TipoEnvio_evtr
				End If
				Return _TipoEnvio_evtr_W
			End Get
		End Property

		Public ReadOnly Property ReciboEntrega_evtr() As WhereParameter
			Get
				If _ReciboEntrega_evtr_W Is Nothing Then
					_ReciboEntrega_evtr_W = TearOff.ReciboEntrega_evtr
				End If
				Return _ReciboEntrega_evtr_W
			End Get
		End Property

		Public ReadOnly Property TipoAmbiente_evtr() As WhereParameter
			Get
				If _TipoAmbiente_evtr_W Is Nothing Then
					_TipoAmbiente_evtr_W = TearOff.TipoAmbiente_evtr
				End If
				Return _TipoAmbiente_evtr_W
			End Get
		End Property

		Public ReadOnly Property ProcEmissao_evtr() As WhereParameter
			Get
				If _ProcEmissao_evtr_W Is Nothing Then
					_ProcEmissao_evtr_W = TearOff.ProcEmissao_evtr
				End If
				Return _ProcEmissao_evtr_W
			End Get
		End Property

		Public ReadOnly Property VerProcEmissao_evtr() As WhereParameter
			Get
				If _VerProcEmissao_evtr_W Is Nothing Then
					_VerProcEmissao_evtr_W = TearOff.VerProcEmissao_evtr
				End If
				Return _VerProcEmissao_evtr_W
			End Get
		End Property

		Public ReadOnly Property CodResProc_evtr() As WhereParameter
			Get
				If _CodResProc_evtr_W Is Nothing Then
					_CodResProc_evtr_W = TearOff.CodResProc_evtr
				End If
				Return _CodResProc_evtr_W
			End Get
		End Property

		Public ReadOnly Property AcaoEvento_evtr() As WhereParameter
			Get
				If _AcaoEvento_evtr_W Is Nothing Then
					_AcaoEvento_evtr_W = TearOff.AcaoEvento_evtr
				End If
				Return _AcaoEvento_evtr_W
			End Get
		End Property

		Public ReadOnly Property IdRegistro_evtr() As WhereParameter
			Get
				If _IdRegistro_evtr_W Is Nothing Then
					_IdRegistro_evtr_W = TearOff.IdRegistro_evtr
				End If
				Return _IdRegistro_evtr_W
			End Get
		End Property

		Public ReadOnly Property XMLEvento_evtr() As WhereParameter
			Get
				If _XMLEvento_evtr_W Is Nothing Then
					_XMLEvento_evtr_W = TearOff.XMLEvento_evtr
				End If
				Return _XMLEvento_evtr_W
			End Get
		End Property

		Public ReadOnly Property VersaoLayout_evtr() As WhereParameter
			Get
				If _VersaoLayout_evtr_W Is Nothing Then
					_VersaoLayout_evtr_W = TearOff.VersaoLayout_evtr
				End If
				Return _VersaoLayout_evtr_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno_evtr() As WhereParameter
			Get
				If _DataRetorno_evtr_W Is Nothing Then
					_DataRetorno_evtr_W = TearOff.DataRetorno_evtr
				End If
				Return _DataRetorno_evtr_W
			End Get
		End Property

		Public ReadOnly Property DataEntrega_evtr() As WhereParameter
			Get
				If _DataEntrega_evtr_W Is Nothing Then
					_DataEntrega_evtr_W = TearOff.DataEntrega_evtr
				End If
				Return _DataEntrega_evtr_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_evtr() As WhereParameter
			Get
				If _DataInicio_evtr_W Is Nothing Then
					_DataInicio_evtr_W = TearOff.DataInicio_evtr
				End If
				Return _DataInicio_evtr_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_evtr() As WhereParameter
			Get
				If _DataTermino_evtr_W Is Nothing Then
					_DataTermino_evtr_W = TearOff.DataTermino_evtr
				End If
				Return _DataTermino_evtr_W
			End Get
		End Property

		Public ReadOnly Property DataCadastro_evtr() As WhereParameter
			Get
				If _DataCadastro_evtr_W Is Nothing Then
					_DataCadastro_evtr_W = TearOff.DataCadastro_evtr
				End If
				Return _DataCadastro_evtr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_evtr() As WhereParameter
			Get
				If _UsrCad_evtr_W Is Nothing Then
					_UsrCad_evtr_W = TearOff.UsrCad_evtr
				End If
				Return _UsrCad_evtr_W
			End Get
		End Property

		Public ReadOnly Property NumEventoAlterado_evtr() As WhereParameter
			Get
				If _NumEventoAlterado_evtr_W Is Nothing Then
					_NumEventoAlterado_evtr_W = TearOff.NumEventoAlterado_evtr
				End If
				Return _NumEventoAlterado_evtr_W
			End Get
		End Property

		Public ReadOnly Property EmpresaEscr_evtr() As WhereParameter
			Get
				If _EmpresaEscr_evtr_W Is Nothing Then
					_EmpresaEscr_evtr_W = TearOff.EmpresaEscr_evtr
				End If
				Return _EmpresaEscr_evtr_W
			End Get
		End Property

		Public ReadOnly Property IdentificadorSCP_evtr() As WhereParameter
			Get
				If _IdentificadorSCP_evtr_W Is Nothing Then
					_IdentificadorSCP_evtr_W = TearOff.IdentificadorSCP_evtr
				End If
				Return _IdentificadorSCP_evtr_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached parameters and flushes the query's where list together. Clearing
		''' only the cache would leave old conditions in the query. Flushing only the query
		''' would make the next Where.X return an object the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			' Every one of the 25 cache fields is cleared here. A column added to the class needs
			' its line here too, or its old condition object would outlive the flush.
			_NumEvento_evtr_W = Nothing
			_Empresa_evtr_W = Nothing
			_NumLote_evtr_W = Nothing
			_CodEvento_evtr_W = Nothing
			_Situacao_evtr_W = Nothing
			_GrupoEvento_evtr_W = Nothing
			_TipoEnvio_evtr_W = Nothing
			_ReciboEntrega_evtr_W = Nothing
			_TipoAmbiente_evtr_W = Nothing
			_ProcEmissao_evtr_W = Nothing
			_VerProcEmissao_evtr_W = Nothing
			_CodResProc_evtr_W = Nothing
			_AcaoEvento_evtr_W = Nothing
			_IdRegistro_evtr_W = Nothing
			_XMLEvento_evtr_W = Nothing
			_VersaoLayout_evtr_W = Nothing
			_DataRetorno_evtr_W = Nothing
			_DataEntrega_evtr_W = Nothing
			_DataInicio_evtr_W = Nothing
			_DataTermino_evtr_W = Nothing
			_DataCadastro_evtr_W = Nothing
			_UsrCad_evtr_W = Nothing
			_NumEventoAlterado_evtr_W = Nothing
			_EmpresaEscr_evtr_W = Nothing
			_IdentificadorSCP_evtr_W = Nothing
			' The flush goes through the same Query object that TearOff registered every condition
			' with, and it runs after the caches are cleared.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Filled on the first read of each Where property and cleared only by WhereClauseReset.
		''' </summary>
		Private _NumEvento_evtr_W As WhereParameter = Nothing
		Private _Empresa_evtr_W As WhereParameter = Nothing
		Private _NumLote_evtr_W As WhereParameter = Nothing
		Private _CodEvento_evtr_W As WhereParameter = Nothing
		Private _Situacao_evtr_W As WhereParameter = Nothing
		Private _GrupoEvento_evtr_W As WhereParameter = Nothing
		Private _TipoEnvio_evtr_W As WhereParameter = Nothing
		Private _ReciboEntrega_evtr_W As WhereParameter = Nothing
		Private _TipoAmbiente_evtr_W As WhereParameter = Nothing
		Private _ProcEmissao_evtr_W As WhereParameter = Nothing
		Private _VerProcEmissao_evtr_W As WhereParameter = Nothing
		Private _CodResProc_evtr_W As WhereParameter = Nothing
		Private _AcaoEvento_evtr_W As WhereParameter = Nothing
		Private _IdRegistro_evtr_W As WhereParameter = Nothing
		Private _XMLEvento_evtr_W As WhereParameter = Nothing
		Private _VersaoLayout_evtr_W As WhereParameter = Nothing
		Private _DataRetorno_evtr_W As WhereParameter = Nothing
		Private _DataEntrega_evtr_W As WhereParameter = Nothing
		Private _DataInicio_evtr_W As WhereParameter = Nothing
		Private _DataTermino_evtr_W As WhereParameter = Nothing
		Private _DataCadastro_evtr_W As WhereParameter = Nothing
		Private _UsrCad_evtr_W As WhereParameter = Nothing
		Private _NumEventoAlterado_evtr_W As WhereParameter = Nothing
		Private _EmpresaEscr_evtr_W As WhereParameter = Nothing
		Private _IdentificadorSCP_evtr_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives the conditions. It is set once, in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		'<sumary>
		' Camada para encapsular o WhereClause dos querys acessados como
		' Propriedades
		'<sumary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				' Stored so each property can reach _clause._entity, and through it Query and
				' QuerySource.
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumEvento_evtr() As WhereParameter
				Get
					' This always starts with Operand.Equal. The caller changes the operand
					' and value on the returned object, which is already registered with the
					' query.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumEvento_evtr, Parameters.NumEvento_evtr, WhereParameter.Operand.Equal)
					' Registration uses QuerySource, "EventoREINF", the same text that LoadAll and
					' the commands use as the table name.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property Empresa_evtr() As WhereParameter
				Get
					' Each tear-off pairs the column constant with a new Parameter from
					' Parameters, so two conditions on one column never share a parameter object.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_evtr, Parameters.Empresa_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property NumLote_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumLote_evtr, Parameters.NumLote_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property CodEvento_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodEvento_evtr, Parameters.CodEvento_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property Situacao_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Situacao_evtr, Parameters.Situacao_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property GrupoEvento_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.GrupoEvento_evtr, Parameters.GrupoEvento_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property TipoEnvio_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoEnvio_evtr, Parameters.TipoEnvio_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property ReciboEntrega_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ReciboEntrega_evtr, Parameters.ReciboEntrega_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property TipoAmbiente_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoAmbiente_evtr, Parameters.TipoAmbiente_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property ProcEmissao_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ProcEmissao_evtr, Parameters.ProcEmissao_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property VerProcEmissao_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.VerProcEmissao_evtr, Parameters.VerProcEmissao_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property CodResProc_evtr() As WhereParameter
				Get
					' CodResProc_evtr conditions bind through an Int parameter, so compared values
					' follow the Integer range of the typed property.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodResProc_evtr, Parameters.CodResProc_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property AcaoEvento_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.AcaoEvento_evtr, Parameters.AcaoEvento_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property IdRegistro_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IdRegistro_evtr, Parameters.IdRegistro_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property XMLEvento_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.XMLEvento_evtr, Parameters.XMLEvento_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property VersaoLayout_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.VersaoLayout_evtr, Parameters.VersaoLayout_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property DataRetorno_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataRetorno_evtr, Parameters.DataRetorno_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property DataEntrega_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataEntrega_evtr, Parameters.DataEntrega_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property DataInicio_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataInicio_evtr, Parameters.DataInicio_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property DataTermino_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataTermino_evtr, Parameters.DataTermino_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property DataCadastro_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCadastro_evtr, Parameters.DataCadastro_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property UsrCad_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_evtr, Parameters.UsrCad_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property NumEventoAlterado_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumEventoAlterado_evtr, Parameters.NumEventoAlterado_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property EmpresaEscr_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.EmpresaEscr_evtr, Parameters.EmpresaEscr_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
			Public ReadOnly Property IdentificadorSCP_evtr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IdentificadorSCP_evtr, Parameters.IdentificadorSCP_evtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Private _clause As WhereClause
		End Class
	End Class

	''' <summary>
	''' Each property builds a new parameter on every read, so appending one to a command never
	''' shares it with another command. The CLR types of the entity properties follow these SQL
	''' types: Long with BigInt, Short with SmallInt, Byte with TinyInt (0 to 255), Integer with
	''' Int. Size 0 is used for the fixed-size types.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property NumEvento_evtr As UAUADODB.Parameter
			Get
				' CriaADODBAParameter receives the name, the SqlDbType and a size. Names keep the
				' "@", which GetInsertCommand and AddJoinCondition strip to get the column name.
				Return UAUADODBUtil.CriaADODBAParameter("@NumEvento_evtr", SqlDbType.BigInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Empresa_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_evtr", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumLote_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumLote_evtr", SqlDbType.BigInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodEvento_evtr As UAUADODB.Parameter
			Get
				' The VarChar sizes here (5, 40, 20, 8, 14) should match the column widths. A
				' property value longer than the size does not fit the parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@CodEvento_evtr", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Situacao_evtr As UAUADODB.Parameter
			Get
				' The TinyInt parameters pair with the six Byte properties: Situacao, GrupoEvento,
				' TipoEnvio, TipoAmbiente, ProcEmissao and AcaoEvento.
				Return UAUADODBUtil.CriaADODBAParameter("@Situacao_evtr", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property GrupoEvento_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@GrupoEvento_evtr", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoEnvio_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoEnvio_evtr", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ReciboEntrega_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ReciboEntrega_evtr", SqlDbType.VarChar, 40)
			End Get
		End Property
		Public Shared ReadOnly Property TipoAmbiente_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoAmbiente_evtr", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ProcEmissao_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProcEmissao_evtr", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property VerProcEmissao_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VerProcEmissao_evtr", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property CodResProc_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodResProc_evtr", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property AcaoEvento_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AcaoEvento_evtr", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IdRegistro_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdRegistro_evtr", SqlDbType.VarChar, 40)
			End Get
		End Property
		Public Shared ReadOnly Property XMLEvento_evtr As UAUADODB.Parameter
			Get
				' 1073741823 is 2^30 - 1, the largest number of characters an NText value can
				' hold.
				Return UAUADODBUtil.CriaADODBAParameter("@XMLEvento_evtr", SqlDbType.NText, 1073741823)
			End Get
		End Property
		Public Shared ReadOnly Property VersaoLayout_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VersaoLayout_evtr", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property DataRetorno_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno_evtr", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataEntrega_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEntrega_evtr", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataInicio_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_evtr", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataTermino_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_evtr", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataCadastro_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCadastro_evtr", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_evtr", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property NumEventoAlterado_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEventoAlterado_evtr", SqlDbType.BigInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EmpresaEscr_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaEscr_evtr", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IdentificadorSCP_evtr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdentificadorSCP_evtr", SqlDbType.VarChar, 14)
			End Get
		End Property

	End Class

	''' <summary>
	''' Nothing until Aggregate is first read. AggregateClauseReset empties the cache but keeps this
	''' object.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			' The entity's Query receives every AggregateParameter created through this clause.
			Me._entity = entity
		End Sub

		''' <summary>
		''' Like the where TearOff, every read of a property here adds another
		''' AggregateParameter to the query. The AggregateClause properties cache the first one.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


		Public ReadOnly Property NumEvento_evtr() As AggregateParameter
			Get
				If _NumEvento_evtr_W Is Nothing Then
					' The first read creates and registers the aggregate through TearOff. Later
					' reads return that same object until AggregateClauseReset.
					_NumEvento_evtr_W = TearOff.NumEvento_evtr
				End If
				Return _NumEvento_evtr_W
			End Get
		End Property

		Public ReadOnly Property Empresa_evtr() As AggregateParameter
			Get
				If _Empresa_evtr_W Is Nothing Then
					_Empresa_evtr_W = TearOff.Empresa_evtr
				End If
				Return _Empresa_evtr_W
			End Get
		End Property

		Public ReadOnly Property NumLote_evtr() As AggregateParameter
			Get
				If _NumLote_evtr_W Is Nothing Then
					_NumLote_evtr_W = TearOff.NumLote_evtr
				End If
				Return _NumLote_evtr_W
			End Get
		End Property

		Public ReadOnly Property CodEvento_evtr() As AggregateParameter
			Get
				If _CodEvento_evtr_W Is Nothing Then
					_CodEvento_evtr_W = TearOff.CodEvento_evtr
				End If
				Return _CodEvento_evtr_W
			End Get
		End Property

		Public ReadOnly Property Situacao_evtr() As AggregateParameter
			Get
				If _Situacao_evtr_W Is Nothing Then
					_Situacao_evtr_W = TearOff.Situacao_evtr
				End If
				Return _Situacao_evtr_W
			End Get
		End Property

		Public ReadOnly Property GrupoEvento_evtr() As AggregateParameter
			Get
				If _GrupoEvento_evtr_W Is Nothing Then
					_GrupoEvento_evtr_W = TearOff.GrupoEvento_evtr
				End If
				Return _GrupoEvento_evtr_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_evtr() As AggregateParameter
			Get
				If _TipoEnvio_evtr_W Is Nothing Then
					_TipoEnvio_evtr_W = TearOff.TipoEnvio_evtr
				End If
				Return _TipoEnvio_evtr_W
			End Get
		End Property

		Public ReadOnly Property ReciboEntrega_evtr() As AggregateParameter
			Get
				If _ReciboEntrega_evtr_W Is Nothing Then
					_ReciboEntrega_evtr_W = TearOff.ReciboEntrega_evtr
				End If
				Return _ReciboEntrega_evtr_W
			End Get
		End Property

		Public ReadOnly Property TipoAmbiente_evtr() As AggregateParameter
			Get
				If _TipoAmbiente_evtr_W Is Nothing Then
					_TipoAmbiente_evtr_W = TearOff.TipoAmbiente_evtr
				End If
				Return _TipoAmbiente_evtr_W
			End Get
		End Property

		Public ReadOnly Property ProcEmissao_evtr() As AggregateParameter
			Get
				If _ProcEmissao_evtr_W Is Nothing Then
					_ProcEmissao_evtr_W = TearOff.ProcEmissao_evtr
				End If
				Return _ProcEmissao_evtr_W
			End Get
		End Property

		Public ReadOnly Property VerProcEmissao_evtr() As AggregateParameter
			Get
				If _VerProcEmissao_evtr_W Is Nothing Then
					_VerProcEmissao_evtr_W = TearOff.VerProcEmissao_evtr
				End If
				Return _VerProcEmissao_evtr_W
			End Get
		End Property

		Public ReadOnly Property CodResProc_evtr() As AggregateParameter
			Get
				If _CodResProc_evtr_W Is Nothing Then
					_CodResProc_evtr_W = TearOff.CodResProc_evtr
				End If
				Return _CodResProc_evtr_W
			End Get
		End Property

		Public ReadOnly Property AcaoEvento_evtr() As AggregateParameter
			Get
				If _AcaoEvento_evtr_W Is Nothing Then
					_AcaoEvento_evtr_W = TearOff.AcaoEvento_evtr
				End If
				Return _AcaoEvento_evtr_W
			End Get
		End Property

		Public ReadOnly Property IdRegistro_evtr() As AggregateParameter
			Get
				If _IdRegistro_evtr_W Is Nothing Then
					_IdRegistro_evtr_W = TearOff.IdRegistro_evtr
				End If
				Return _IdRegistro_evtr_W
			End Get
		End Property

		Public ReadOnly Property XMLEvento_evtr() As AggregateParameter
			Get
				If _XMLEvento_evtr_W Is Nothing Then
					_XMLEvento_evtr_W = TearOff.XMLEvento_evtr
				End If
				Return _XMLEvento_evtr_W
			End Get
		End Property

		Public ReadOnly Property VersaoLayout_evtr() As AggregateParameter
			Get
				If _VersaoLayout_evtr_W Is Nothing Then
					_VersaoLayout_evtr_W = TearOff.VersaoLayout_evtr
				End If
				Return _VersaoLayout_evtr_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno_evtr() As AggregateParameter
			Get
				If _DataRetorno_evtr_W Is Nothing Then
					_DataRetorno_evtr_W = TearOff.DataRetorno_evtr
				End If
				Return _DataRetorno_evtr_W
			End Get
		End Property

		Public ReadOnly Property DataEntrega_evtr() As AggregateParameter
			Get
				If _DataEntrega_evtr_W Is Nothing Then
					_DataEntrega_evtr_W = TearOff.DataEntrega_evtr
				End If
				Return _DataEntrega_evtr_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_evtr() As AggregateParameter
			Get
				If _DataInicio_evtr_W Is Nothing Then
					_DataInicio_evtr_W = TearOff.DataInicio_evtr
				End If
				Return _DataInicio_evtr_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_evtr() As AggregateParameter
			Get
				If _DataTermino_evtr_W Is Nothing Then
					_DataTermino_evtr_W = TearOff.DataTermino_evtr
				End If
				Return _DataTermino_evtr_W
			End Get
		End Property

		Public ReadOnly Property DataCadastro_evtr() As AggregateParameter
			Get
				If _DataCadastro_evtr_W Is Nothing Then
					_DataCadastro_evtr_W = TearOff.DataCadastro_evtr
				End If
				Return _DataCadastro_evtr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_evtr() As AggregateParameter
			Get
				If _UsrCad_evtr_W Is Nothing Then
					_UsrCad_evtr_W = TearOff.UsrCad_evtr
				End If
				Return _UsrCad_evtr_W
			End Get
		End Property

		Public ReadOnly Property NumEventoAlterado_evtr() As AggregateParameter
			Get
				If _NumEventoAlterado_evtr_W Is Nothing Then
					_NumEventoAlterado_evtr_W = TearOff.NumEventoAlterado_evtr
				End If
				Return _NumEventoAlterado_evtr_W
			End Get
		End Property

		Public ReadOnly Property EmpresaEscr_evtr() As AggregateParameter
			Get
				If _EmpresaEscr_evtr_W Is Nothing Then
					_EmpresaEscr_evtr_W = TearOff.EmpresaEscr_evtr
				End If
				Return _EmpresaEscr_evtr_W
			End Get
		End Property

		Public ReadOnly Property IdentificadorSCP_evtr() As AggregateParameter
			Get
				If _IdentificadorSCP_evtr_W Is Nothing Then
					_IdentificadorSCP_evtr_W = TearOff.IdentificadorSCP_evtr
				End If
				Return _IdentificadorSCP_evtr_W
			End Get
		End Property

		''' <summary>
		''' Same as WhereClauseReset, for aggregates: the cache and the query's aggregate list
		''' are cleared together so neither holds stale entries.
		''' </summary>
		Public Sub AggregateClauseReset()

			' All 25 cache fields are cleared, as in WhereClauseReset. A new column needs a line
			' here as well.
			_NumEvento_evtr_W = Nothing
			_Empresa_evtr_W = Nothing
			_NumLote_evtr_W = Nothing
			_CodEvento_evtr_W = Nothing
			_Situacao_evtr_W = Nothing
			_GrupoEvento_evtr_W = Nothing
			_TipoEnvio_evtr_W = Nothing
			_ReciboEntrega_evtr_W = Nothing
			_TipoAmbiente_evtr_W = Nothing
			_ProcEmissao_evtr_W = Nothing
			_VerProcEmissao_evtr_W = Nothing
			_CodResProc_evtr_W = Nothing
			_AcaoEvento_evtr_W = Nothing
			_IdRegistro_evtr_W = Nothing
			_XMLEvento_evtr_W = Nothing
			_VersaoLayout_evtr_W = Nothing
			_DataRetorno_evtr_W = Nothing
			_DataEntrega_evtr_W = Nothing
			_DataInicio_evtr_W = Nothing
			_DataTermino_evtr_W = Nothing
			_DataCadastro_evtr_W = Nothing
			_UsrCad_evtr_W = Nothing
			_NumEventoAlterado_evtr_W = Nothing
			_EmpresaEscr_evtr_W = Nothing
			_IdentificadorSCP_evtr_W = Nothing
			' Flushes the aggregate list of the same Query that TearOff added to, after the caches
			' are cleared.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _NumEvento_evtr_W As AggregateParameter = Nothing
		Private _Empresa_evtr_W As AggregateParameter = Nothing
		Private _NumLote_evtr_W As AggregateParameter = Nothing
		Private _CodEvento_evtr_W As AggregateParameter = Nothing
		Private _Situacao_evtr_W As AggregateParameter = Nothing
		Private _GrupoEvento_evtr_W As AggregateParameter = Nothing
		Private _TipoEnvio_evtr_W As AggregateParameter = Nothing
		Private _ReciboEntrega_evtr_W As AggregateParameter = Nothing
		Private _TipoAmbiente_evtr_W As AggregateParameter = Nothing
		Private _ProcEmissao_evtr_W As AggregateParameter = Nothing
		Private _VerProcEmissao_evtr_W As AggregateParameter = Nothing
		Private _CodResProc_evtr_W As AggregateParameter = Nothing
		Private _AcaoEvento_evtr_W As AggregateParameter = Nothing
		Private _IdRegistro_evtr_W As AggregateParameter = Nothing
		Private _XMLEvento_evtr_W As AggregateParameter = Nothing
		Private _VersaoLayout_evtr_W As AggregateParameter = Nothing
		Private _DataRetorno_evtr_W As AggregateParameter = Nothing
		Private _DataEntrega_evtr_W As AggregateParameter = Nothing
		Private _DataInicio_evtr_W As AggregateParameter = Nothing
		Private _DataTermino_evtr_W As AggregateParameter = Nothing
		Private _DataCadastro_evtr_W As AggregateParameter = Nothing
		Private _UsrCad_evtr_W As AggregateParameter = Nothing
		Private _NumEventoAlterado_evtr_W As AggregateParameter = Nothing
		Private _EmpresaEscr_evtr_W As AggregateParameter = Nothing
		Private _IdentificadorSCP_evtr_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumEvento_evtr() As AggregateParameter
				Get
					' Each read builds a new AggregateParameter with a fresh Parameter object for
					' the column.
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumEvento_evtr, Parameters.NumEvento_evtr)
					' AddAggregateParameter takes no source name, unlike AddWhereParemeter in the
					' where tear-off, so aggregates are not registered under QuerySource.
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property Empresa_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_evtr, Parameters.Empresa_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property NumLote_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumLote_evtr, Parameters.NumLote_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property CodEvento_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodEvento_evtr, Parameters.CodEvento_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property Situacao_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Situacao_evtr, Parameters.Situacao_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property GrupoEvento_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.GrupoEvento_evtr, Parameters.GrupoEvento_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property TipoEnvio_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoEnvio_evtr, Parameters.TipoEnvio_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property ReciboEntrega_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ReciboEntrega_evtr, Parameters.ReciboEntrega_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property TipoAmbiente_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoAmbiente_evtr, Parameters.TipoAmbiente_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property ProcEmissao_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ProcEmissao_evtr, Parameters.ProcEmissao_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property VerProcEmissao_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.VerProcEmissao_evtr, Parameters.VerProcEmissao_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property CodResProc_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodResProc_evtr, Parameters.CodResProc_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property AcaoEvento_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.AcaoEvento_evtr, Parameters.AcaoEvento_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property IdRegistro_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.IdRegistro_evtr, Parameters.IdRegistro_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property XMLEvento_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.XMLEvento_evtr, Parameters.XMLEvento_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property VersaoLayout_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.VersaoLayout_evtr, Parameters.VersaoLayout_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property DataRetorno_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno_evtr, Parameters.DataRetorno_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property DataEntrega_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataEntrega_evtr, Parameters.DataEntrega_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property DataInicio_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_evtr, Parameters.DataInicio_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property DataTermino_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_evtr, Parameters.DataTermino_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property DataCadastro_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCadastro_evtr, Parameters.DataCadastro_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property UsrCad_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_evtr, Parameters.UsrCad_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property NumEventoAlterado_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumEventoAlterado_evtr, Parameters.NumEventoAlterado_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property EmpresaEscr_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaEscr_evtr, Parameters.EmpresaEscr_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
			Public ReadOnly Property IdentificadorSCP_evtr() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.IdentificadorSCP_evtr, Parameters.IdentificadorSCP_evtr)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			' The wrapped JoinParameter belongs to the join list held by JoinsProxy. This wrapper
			' adds only its cached conditions on top of it.
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is built over the JoinParameter itself, so the conditions it
					' creates live in JoinParameter.JoinConditions and outlast this wrapper.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Passes the name through unchanged to the joined table's result columns. No
			' bracketing or alias is added here.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Clears only the result columns. Join conditions stay until ClearJoinConditions runs.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition from the underlying JoinParameter, including those added
		''' through other wrappers for the same alias.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is cleared first and the 25 caches after it, so no cache keeps
			' pointing at a condition the dictionary no longer holds.
			Me._joinparameter.JoinConditions.Clear()
			Me._NumEvento_evtr_J = Nothing
			Me._Empresa_evtr_J = Nothing
			Me._NumLote_evtr_J = Nothing
			Me._CodEvento_evtr_J = Nothing
			Me._Situacao_evtr_J = Nothing
			Me._GrupoEvento_evtr_J = Nothing
			Me._TipoEnvio_evtr_J = Nothing
			Me._ReciboEntrega_evtr_J = Nothing
			Me._TipoAmbiente_evtr_J = Nothing
			Me._ProcEmissao_evtr_J = Nothing
			Me._VerProcEmissao_evtr_J = Nothing
			Me._CodResProc_evtr_J = Nothing
			Me._AcaoEvento_evtr_J = Nothing
			Me._IdRegistro_evtr_J = Nothing
			Me._XMLEvento_evtr_J = Nothing
			Me._VersaoLayout_evtr_J = Nothing
			Me._DataRetorno_evtr_J = Nothing
			Me._DataEntrega_evtr_J = Nothing
			Me._DataInicio_evtr_J = Nothing
			Me._DataTermino_evtr_J = Nothing
			Me._DataCadastro_evtr_J = Nothing
			Me._UsrCad_evtr_J = Nothing
			Me._NumEventoAlterado_evtr_J = Nothing
			Me._EmpresaEscr_evtr_J = Nothing
			Me._IdentificadorSCP_evtr_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition for the column, and adds it only if its key is new. Operand
		''' defaults to Equal.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As _EventoREINF.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim TableColumn As String
			' With no FromJoinClause the key is the bare column name: "@Empresa_evtr" gives
			' "Empresa_evtr". TearOff uses the same key, so both reach one condition.
			If FromJoinClause Is Nothing Then
				TableColumn = ColumnParameter.Name.Replace("@", "")
			Else
				' With a FromJoinClause whose alias is T, the key becomes "[T].[Empresa_evtr]".
				' That differs from the TearOff key, so it adds a separate condition.
				TableColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim condition As JoinCondition
			' An existing key wins. The Operand argument is not applied to a condition already
			' present, so a second call with another operand returns the first condition as it
			' was.
			If Me._joinparameter.JoinConditions.ContainsKey(TableColumn) Then
				condition = Me._joinparameter.JoinConditions(TableColumn)
			Else
				' Compared with TearOff, this passes Nothing instead of "EventoREINF" as the last
				' argument, and it does not fill this wrapper's _X_J caches.
				condition = New JoinCondition(TableColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function


		''' <summary>
		''' The cache lives only as long as this wrapper. JoinsProxy builds a new wrapper on each
		''' lookup, so a later lookup finds the stored condition again through TearOff's dictionary
		''' check, not through this field.
		''' </summary>
		Public ReadOnly Property NumEvento_evtr() As JoinCondition
			Get
				If _NumEvento_evtr_J Is Nothing Then
					_NumEvento_evtr_J = TearOff.NumEvento_evtr
				End If
				Return _NumEvento_evtr_J
			End Get
		End Property

		Public ReadOnly Property Empresa_evtr() As JoinCondition
			Get
				If _Empresa_evtr_J Is Nothing Then
					_Empresa_evtr_J = TearOff.Empresa_evtr
				End If
				Return _Empresa_evtr_J
			End Get
		End Property

		Public ReadOnly Property NumLote_evtr() As JoinCondition
			Get
				If _NumLote_evtr_J Is Nothing Then
					_NumLote_evtr_J = TearOff.NumLote_evtr
				End If
				Return _NumLote_evtr_J
			End Get
		End Property

		Public ReadOnly Property CodEvento_evtr() As JoinCondition
			Get
				If _CodEvento_evtr_J Is Nothing Then
					_CodEvento_evtr_J = TearOff.CodEvento_evtr
				End If
				Return _CodEvento_evtr_J
			End Get
		End Property

		Public ReadOnly Property Situacao_evtr() As JoinCondition
			Get
				If _Situacao_evtr_J Is Nothing Then
					_Situacao_evtr_J = TearOff.Situacao_evtr
				End If
				Return _Situacao_evtr_J
			End Get
		End Property

		Public ReadOnly Property GrupoEvento_evtr() As JoinCondition
			Get
				If _GrupoEvento_evtr_J Is Nothing Then
					_GrupoEvento_evtr_J = TearOff.GrupoEvento_evtr
				End If
				Return _GrupoEvento_evtr_J
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_evtr() As JoinCondition
			Get
				If _TipoEnvio_evtr_J Is Nothing Then
					_TipoEnvio_evtr_J = TearOff.TipoEnvio_evtr
				End If
				Return _TipoEnvio_evtr_J
			End Get
		End Property

		Public ReadOnly Property ReciboEntrega_evtr() As JoinCondition
			Get
				If _ReciboEntrega_evtr_J Is Nothing Then
					_ReciboEntrega_evtr_J = TearOff.ReciboEntrega_evtr
				End If
				Return _ReciboEntrega_evtr_J
			End Get
		End Property

		Public ReadOnly Property TipoAmbiente_evtr() As JoinCondition
			Get
				If _TipoAmbiente_evtr_J Is Nothing Then
					_TipoAmbiente_evtr_J = TearOff.TipoAmbiente_evtr
				End If
				Return _TipoAmbiente_evtr_J
			End Get
		End Property

		Public ReadOnly Property ProcEmissao_evtr() As JoinCondition
			Get
				If _ProcEmissao_evtr_J Is Nothing Then
					_ProcEmissao_evtr_J = TearOff.ProcEmissao_evtr
				End If
				Return _ProcEmissao_evtr_J
			End Get
		End Property

		Public ReadOnly Property VerProcEmissao_evtr() As JoinCondition
			Get
				If _VerProcEmissao_evtr_J Is Nothing Then
					_VerProcEmissao_evtr_J = TearOff.VerProcEmissao_evtr
				End If
				Return _VerProcEmissao_evtr_J
			End Get
		End Property

		Public ReadOnly Property CodResProc_evtr() As JoinCondition
			Get
				If _CodResProc_evtr_J Is Nothing Then
					_CodResProc_evtr_J = TearOff.CodResProc_evtr
				End If
				Return _CodResProc_evtr_J
			End Get
		End Property

		Public ReadOnly Property AcaoEvento_evtr() As JoinCondition
			Get
				If _AcaoEvento_evtr_J Is Nothing Then
					_AcaoEvento_evtr_J = TearOff.AcaoEvento_evtr
				End If
				Return _AcaoEvento_evtr_J
			End Get
		End Property

		Public ReadOnly Property IdRegistro_evtr() As JoinCondition
			Get
				If _IdRegistro_evtr_J Is Nothing Then
					_IdRegistro_evtr_J = TearOff.IdRegistro_evtr
				End If
				Return _IdRegistro_evtr_J
			End Get
		End Property

		Public ReadOnly Property XMLEvento_evtr() As JoinCondition
			Get
				If _XMLEvento_evtr_J Is Nothing Then
					_XMLEvento_evtr_J = TearOff.XMLEvento_evtr
				End If
				Return _XMLEvento_evtr_J
			End Get
		End Property

		Public ReadOnly Property VersaoLayout_evtr() As JoinCondition
			Get
				If _VersaoLayout_evtr_J Is Nothing Then
					_VersaoLayout_evtr_J = TearOff.VersaoLayout_evtr
				End If
				Return _VersaoLayout_evtr_J
			End Get
		End Property

		Public ReadOnly Property DataRetorno_evtr() As JoinCondition
			Get
				If _DataRetorno_evtr_J Is Nothing Then
					_DataRetorno_evtr_J = TearOff.DataRetorno_evtr
				End If
				Return _DataRetorno_evtr_J
			End Get
		End Property

		Public ReadOnly Property DataEntrega_evtr() As JoinCondition
			Get
				If _DataEntrega_evtr_J Is Nothing Then
					_DataEntrega_evtr_J = TearOff.DataEntrega_evtr
				End If
				Return _DataEntrega_evtr_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_evtr() As JoinCondition
			Get
				If _DataInicio_evtr_J Is Nothing Then
					_DataInicio_evtr_J = TearOff.DataInicio_evtr
				End If
				Return _DataInicio_evtr_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_evtr() As JoinCondition
			Get
				If _DataTermino_evtr_J Is Nothing Then
					_DataTermino_evtr_J = TearOff.DataTermino_evtr
				End If
				Return _DataTermino_evtr_J
			End Get
		End Property

		Public ReadOnly Property DataCadastro_evtr() As JoinCondition
			Get
				If _DataCadastro_evtr_J Is Nothing Then
					_DataCadastro_evtr_J = TearOff.DataCadastro_evtr
				End If
				Return _DataCadastro_evtr_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_evtr() As JoinCondition
			Get
				If _UsrCad_evtr_J Is Nothing Then
					_UsrCad_evtr_J = TearOff.UsrCad_evtr
				End If
				Return _UsrCad_evtr_J
			End Get
		End Property

		Public ReadOnly Property NumEventoAlterado_evtr() As JoinCondition
			Get
				If _NumEventoAlterado_evtr_J Is Nothing Then
					_NumEventoAlterado_evtr_J = TearOff.NumEventoAlterado_evtr
				End If
				Return _NumEventoAlterado_evtr_J
			End Get
		End Property

		Public ReadOnly Property EmpresaEscr_evtr() As JoinCondition
			Get
				If _EmpresaEscr_evtr_J Is Nothing Then
					_EmpresaEscr_evtr_J = TearOff.EmpresaEscr_evtr
				End If
				Return _EmpresaEscr_evtr_J
			End Get
		End Property

		Public ReadOnly Property IdentificadorSCP_evtr() As JoinCondition
			Get
				If _IdentificadorSCP_evtr_J Is Nothing Then
					_IdentificadorSCP_evtr_J = TearOff.IdentificadorSCP_evtr
				End If
				Return _IdentificadorSCP_evtr_J
			End Get
		End Property


		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				' Here _clause is the JoinParameter, not a clause object. Every property reads and
				' adds to its JoinConditions.
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumEvento_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					' Conditions are keyed by the plain column name. Asking twice for the same
					' column returns the condition already registered rather than adding a
					' second one.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEvento_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.NumEvento_evtr)
					Else
						' New conditions start as Equal with an empty third argument. The last
						' argument is the literal "EventoREINF", the same text the entity
						' constructor sets as QuerySource.
						condition = New JoinCondition(ColumnNames.NumEvento_evtr, Parameters.NumEvento_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property Empresa_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.Empresa_evtr)
					Else
						condition = New JoinCondition(ColumnNames.Empresa_evtr, Parameters.Empresa_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property NumLote_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumLote_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.NumLote_evtr)
					Else
						condition = New JoinCondition(ColumnNames.NumLote_evtr, Parameters.NumLote_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property CodEvento_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodEvento_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.CodEvento_evtr)
					Else
						condition = New JoinCondition(ColumnNames.CodEvento_evtr, Parameters.CodEvento_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property Situacao_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Situacao_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.Situacao_evtr)
					Else
						condition = New JoinCondition(ColumnNames.Situacao_evtr, Parameters.Situacao_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property GrupoEvento_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.GrupoEvento_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.GrupoEvento_evtr)
					Else
						condition = New JoinCondition(ColumnNames.GrupoEvento_evtr, Parameters.GrupoEvento_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoEnvio_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.TipoEnvio_evtr)
					Else
						condition = New JoinCondition(ColumnNames.TipoEnvio_evtr, Parameters.TipoEnvio_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property ReciboEntrega_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ReciboEntrega_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.ReciboEntrega_evtr)
					Else
						condition = New JoinCondition(ColumnNames.ReciboEntrega_evtr, Parameters.ReciboEntrega_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property TipoAmbiente_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoAmbiente_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.TipoAmbiente_evtr)
					Else
						condition = New JoinCondition(ColumnNames.TipoAmbiente_evtr, Parameters.TipoAmbiente_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property ProcEmissao_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ProcEmissao_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.ProcEmissao_evtr)
					Else
						condition = New JoinCondition(ColumnNames.ProcEmissao_evtr, Parameters.ProcEmissao_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property VerProcEmissao_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.VerProcEmissao_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.VerProcEmissao_evtr)
					Else
						condition = New JoinCondition(ColumnNames.VerProcEmissao_evtr, Parameters.VerProcEmissao_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property CodResProc_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodResProc_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.CodResProc_evtr)
					Else
						condition = New JoinCondition(ColumnNames.CodResProc_evtr, Parameters.CodResProc_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property AcaoEvento_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.AcaoEvento_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.AcaoEvento_evtr)
					Else
						condition = New JoinCondition(ColumnNames.AcaoEvento_evtr, Parameters.AcaoEvento_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property IdRegistro_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IdRegistro_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.IdRegistro_evtr)
					Else
						condition = New JoinCondition(ColumnNames.IdRegistro_evtr, Parameters.IdRegistro_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property XMLEvento_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.XMLEvento_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.XMLEvento_evtr)
					Else
						condition = New JoinCondition(ColumnNames.XMLEvento_evtr, Parameters.XMLEvento_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property VersaoLayout_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.VersaoLayout_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.VersaoLayout_evtr)
					Else
						condition = New JoinCondition(ColumnNames.VersaoLayout_evtr, Parameters.VersaoLayout_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property DataRetorno_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataRetorno_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.DataRetorno_evtr)
					Else
						condition = New JoinCondition(ColumnNames.DataRetorno_evtr, Parameters.DataRetorno_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property DataEntrega_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataEntrega_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.DataEntrega_evtr)
					Else
						condition = New JoinCondition(ColumnNames.DataEntrega_evtr, Parameters.DataEntrega_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property DataInicio_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.DataInicio_evtr)
					Else
						condition = New JoinCondition(ColumnNames.DataInicio_evtr, Parameters.DataInicio_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property DataTermino_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.DataTermino_evtr)
					Else
						condition = New JoinCondition(ColumnNames.DataTermino_evtr, Parameters.DataTermino_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property DataCadastro_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCadastro_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.DataCadastro_evtr)
					Else
						condition = New JoinCondition(ColumnNames.DataCadastro_evtr, Parameters.DataCadastro_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrCad_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.UsrCad_evtr)
					Else
						condition = New JoinCondition(ColumnNames.UsrCad_evtr, Parameters.UsrCad_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property NumEventoAlterado_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEventoAlterado_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.NumEventoAlterado_evtr)
					Else
						condition = New JoinCondition(ColumnNames.NumEventoAlterado_evtr, Parameters.NumEventoAlterado_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property EmpresaEscr_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaEscr_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.EmpresaEscr_evtr)
					Else
						condition = New JoinCondition(ColumnNames.EmpresaEscr_evtr, Parameters.EmpresaEscr_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property IdentificadorSCP_evtr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IdentificadorSCP_evtr) Then
						condition = _clause.JoinConditions(ColumnNames.IdentificadorSCP_evtr)
					Else
						condition = New JoinCondition(ColumnNames.IdentificadorSCP_evtr, Parameters.IdentificadorSCP_evtr, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINF")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

		Private _joinparameter As JoinParameter
		''' <summary>
		''' Created on the first TearOff read and bound to the wrapped JoinParameter for the life of
		''' this wrapper.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		' variável
		Private _NumEvento_evtr_J As JoinCondition = Nothing
		' variável
		Private _Empresa_evtr_J As JoinCondition = Nothing
		' variável
		Private _NumLote_evtr_J As JoinCondition = Nothing
		' variável
		Private _CodEvento_evtr_J As JoinCondition = Nothing
		' variável
		Private _Situacao_evtr_J As JoinCondition = Nothing
		' variável
		Private _GrupoEvento_evtr_J As JoinCondition = Nothing
		' variável
		Private _TipoEnvio_evtr_J As JoinCondition = Nothing
		' variável
		Private _ReciboEntrega_evtr_J As JoinCondition = Nothing
		' variável
		Private _TipoAmbiente_evtr_J As JoinCondition = Nothing
		' variável
		Private _ProcEmissao_evtr_J As JoinCondition = Nothing
		' variável
		Private _VerProcEmissao_evtr_J As JoinCondition = Nothing
		' variável
		Private _CodResProc_evtr_J As JoinCondition = Nothing
		' variável
		Private _AcaoEvento_evtr_J As JoinCondition = Nothing
		' variável
		Private _IdRegistro_evtr_J As JoinCondition = Nothing
		' variável
		Private _XMLEvento_evtr_J As JoinCondition = Nothing
		' variável
		Private _VersaoLayout_evtr_J As JoinCondition = Nothing
		' variável
		Private _DataRetorno_evtr_J As JoinCondition = Nothing
		' variável
		Private _DataEntrega_evtr_J As JoinCondition = Nothing
		' variável
		Private _DataInicio_evtr_J As JoinCondition = Nothing
		' variável
		Private _DataTermino_evtr_J As JoinCondition = Nothing
		' variável
		Private _DataCadastro_evtr_J As JoinCondition = Nothing
		' variável
		Private _UsrCad_evtr_J As JoinCondition = Nothing
		' variável
		Private _NumEventoAlterado_evtr_J As JoinCondition = Nothing
		' variável
		Private _EmpresaEscr_evtr_J As JoinCondition = Nothing
		' variável
		Private _IdentificadorSCP_evtr_J As JoinCondition = Nothing
	End Class

	''' <summary>
	''' Inherits the list of JoinParameters keyed by alias. The Default Item below replaces the
	''' inherited lookup for callers holding a JoinsProxy, so they get JoinClause wrappers.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		''' <summary>
		''' A new JoinClause wrapper is built on every lookup, so the conditions it caches do
		''' not carry over to the next lookup. The JoinParameter they register with is shared.
		''' An unknown alias returns Nothing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	' variável
	Private _joins As JoinsProxy = Nothing

	' cria o proxy
	Public ReadOnly Property Joins As JoinsProxy
		Get
			' The proxy is created once per entity and handed to the query at that moment.
			' Joins added later through this proxy are therefore seen by the query.
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	'==========PARTE 2 DADOS vbs===========
	'FUNCAO VALIDADADOS
	Private Sub ValidaDados(objEventoREINFInfo As EventoREINFInfo)
		' Currently only the not-null rule runs here. Insert, Alter and AddNew all validate
		' through this method before touching data.
		Try
			' Exceptions from ValidaDadosNotNull pass through unchanged. The bare Throw keeps
			' their original stack trace.
			ValidaDadosNotNull(objEventoREINFInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	'FUNCAO VALIDADADOS REGRA DE NEGOCIO DELETE
	Private Sub ValidaDELETE(NumEvento_evtr As Long)
	End Sub
	''' <summary>
	''' Checks only the required reference columns and DataCadastro. It collects every missing
	''' name before throwing, so one exception lists all of them, for example
	''' "CodEvento_evtr,UsrCad_evtr,". The trailing comma is kept.
	''' </summary>
	Private Sub ValidaDadosNotNull(objEventoREINFInfo As EventoREINFInfo)
		' Missing names are appended in a fixed order: CodEvento, IdRegistro, XMLEvento,
		' DataCadastro, UsrCad.
		Dim msgError As String = ""

		Try

			' Only Nothing counts as missing. An empty string passes this check, and AddNew then
			' stores it as text.
			If objEventoREINFInfo.CodEvento_evtr Is Nothing Then
				msgError = msgError & "CodEvento_evtr,"
			End If

			If objEventoREINFInfo.IdRegistro_evtr Is Nothing Then
				msgError = msgError & "IdRegistro_evtr,"
			End If

			If objEventoREINFInfo.XMLEvento_evtr Is Nothing Then
				msgError = msgError & "XMLEvento_evtr,"
			End If

			' Date is a value type and cannot be Nothing. An unset DataCadastro is therefore
			' detected by comparing it with a midnight-only value, which has the default date
			' part.
			If objEventoREINFInfo.DataCadastro_evtr = CDate("#12:00:00 AM#") Then
				msgError = msgError & "DataCadastro_evtr,"
			End If

			If objEventoREINFInfo.UsrCad_evtr Is Nothing Then
				msgError = msgError & "UsrCad_evtr,"
			End If

			If msgError <> "" Then
				' The list goes as the second argument, with "" as the first. Nothing is thrown
				' when all five values are present.
				Throw New ExceptionValoresInvalidos("", msgError)
			End If
		Catch ex As Exception
			' The catch rethrows with Throw, so callers receive the ExceptionValoresInvalidos
			' itself, not a wrapper.
			Throw
		End Try
	End Sub

	'FUNCAO ADDNEW
	Public Overloads Sub AddNew(objEventoREINFInfo As EventoREINFInfo)
		' This method changes only the loaded recordset. No statement in it runs a command.
		Try

			' Validation comes first, so a rejected info object leaves the recordset and its
			' cursor untouched.
			ValidaDados(objEventoREINFInfo)

			' Acts as an upsert in the loaded recordset. If a row with the same key is already
			' loaded, that row is overwritten. Otherwise a new row is added. With no rows
			' loaded, the search is skipped and a row is always added.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objEventoREINFInfo)

				' EOF after the search means no loaded row has the key. The row added next becomes
				' current, so the copies below fill it.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' NumEvento_evtr is not copied because it is the identity column. The insert
			' command leaves it out and reads it back through SCOPE_IDENTITY().
			Me.Empresa_evtr = objEventoREINFInfo.Empresa_evtr
			' Nullable columns are written as a real null when the source column is null,
			' instead of copying its default value. Required columns are copied directly.
			If objEventoREINFInfo.IsColumnNull(objEventoREINFInfo.ColumnNames.NumLote_evtr) = True Then
				' A null in the info object becomes a database null here, rather than the info
				' property's default value.
				MyBase.SetColumnNull(objEventoREINFInfo.ColumnNames.NumLote_evtr)
			Else
				Me.NumLote_evtr = objEventoREINFInfo.NumLote_evtr
			End If

			' Thirteen columns are copied without a null check and eleven with one. With the
			' skipped key, that accounts for all 25.
			Me.CodEvento_evtr = objEventoREINFInfo.CodEvento_evtr
			Me.Situacao_evtr = objEventoREINFInfo.Situacao_evtr
			Me.GrupoEvento_evtr = objEventoREINFInfo.GrupoEvento_evtr
			Me.TipoEnvio_evtr = objEventoREINFInfo.TipoEnvio_evtr
			If objEventoREINFInfo.IsColumnNull(objEventoREINFInfo.ColumnNames.ReciboEntrega_evtr) = True Then
				MyBase.SetColumnNull(objEventoREINFInfo.ColumnNames.ReciboEntrega_evtr)
			Else
				Me.ReciboEntrega_evtr = objEventoREINFInfo.ReciboEntrega_evtr
			End If

			Me.TipoAmbiente_evtr = objEventoREINFInfo.TipoAmbiente_evtr
			Me.ProcEmissao_evtr = objEventoREINFInfo.ProcEmissao_evtr
			If objEventoREINFInfo.IsColumnNull(objEventoREINFInfo.ColumnNames.VerProcEmissao_evtr) = True Then
				MyBase.SetColumnNull(objEventoREINFInfo.ColumnNames.VerProcEmissao_evtr)
			Else
				Me.VerProcEmissao_evtr = objEventoREINFInfo.VerProcEmissao_evtr
			End If

			If objEventoREINFInfo.IsColumnNull(objEventoREINFInfo.ColumnNames.CodResProc_evtr) = True Then
				MyBase.SetColumnNull(objEventoREINFInfo.ColumnNames.CodResProc_evtr)
			Else
				Me.CodResProc_evtr = objEventoREINFInfo.CodResProc_evtr
			End If

			Me.AcaoEvento_evtr = objEventoREINFInfo.AcaoEvento_evtr
			' IdRegistro_evtr and XMLEvento_evtr have passed the Nothing check in ValidaDados, so
			' they are copied directly.
			Me.IdRegistro_evtr = objEventoREINFInfo.IdRegistro_evtr
			Me.XMLEvento_evtr = objEventoREINFInfo.XMLEvento_evtr
			If objEventoREINFInfo.IsColumnNull(objEventoREINFInfo.ColumnNames.VersaoLayout_evtr) = True Then
				MyBase.SetColumnNull(objEventoREINFInfo.ColumnNames.VersaoLayout_evtr)
			Else
				Me.VersaoLayout_evtr = objEventoREINFInfo.VersaoLayout_evtr
			End If

			If objEventoREINFInfo.IsColumnNull(objEventoREINFInfo.ColumnNames.DataRetorno_evtr) = True Then
				MyBase.SetColumnNull(objEventoREINFInfo.ColumnNames.DataRetorno_evtr)
			Else
				Me.DataRetorno_evtr = objEventoREINFInfo.DataRetorno_evtr
			End If

			If objEventoREINFInfo.IsColumnNull(objEventoREINFInfo.ColumnNames.DataEntrega_evtr) = True Then
				MyBase.SetColumnNull(objEventoREINFInfo.ColumnNames.DataEntrega_evtr)
			Else
				Me.DataEntrega_evtr = objEventoREINFInfo.DataEntrega_evtr
			End If

			If objEventoREINFInfo.IsColumnNull(objEventoREINFInfo.ColumnNames.DataInicio_evtr) = True Then
				MyBase.SetColumnNull(objEventoREINFInfo.ColumnNames.DataInicio_evtr)
			Else
				Me.DataInicio_evtr = objEventoREINFInfo.DataInicio_evtr
			End If

			If objEventoREINFInfo.IsColumnNull(objEventoREINFInfo.ColumnNames.DataTermino_evtr) = True Then
				MyBase.SetColumnNull(objEventoREINFInfo.ColumnNames.DataTermino_evtr)
			Else
				Me.DataTermino_evtr = objEventoREINFInfo.DataTermino_evtr
			End If

			' DataCadastro_evtr has already passed ValidaDados, so the midnight-only default never
			' reaches this line.
			Me.DataCadastro_evtr = objEventoREINFInfo.DataCadastro_evtr
			Me.UsrCad_evtr = objEventoREINFInfo.UsrCad_evtr
			If objEventoREINFInfo.IsColumnNull(objEventoREINFInfo.ColumnNames.NumEventoAlterado_evtr) = True Then
				MyBase.SetColumnNull(objEventoREINFInfo.ColumnNames.NumEventoAlterado_evtr)
			Else
				Me.NumEventoAlterado_evtr = objEventoREINFInfo.NumEventoAlterado_evtr
			End If

			Me.EmpresaEscr_evtr = objEventoREINFInfo.EmpresaEscr_evtr
			If objEventoREINFInfo.IsColumnNull(objEventoREINFInfo.ColumnNames.IdentificadorSCP_evtr) = True Then
				MyBase.SetColumnNull(objEventoREINFInfo.ColumnNames.IdentificadorSCP_evtr)
			Else
				Me.IdentificadorSCP_evtr = objEventoREINFInfo.IdentificadorSCP_evtr
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function Insert(objEventoREINFInfo As EventoREINFInfo) As Integer
		Try
			' A validation failure throws before MyBase.Insert, so no command is built or run.
			ValidaDados(objEventoREINFInfo)

			MyBase.Insert(objEventoREINFInfo)
			' The returned number is read from the info object after MyBase.Insert. CInt
			' narrows the Long key, so a key above 2,147,483,647 makes CInt throw
			' OverflowException.
			Return CInt(objEventoREINFInfo.NumEvento_evtr)
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Sub Alter(objEventoREINFInfo As EventoREINFInfo)
		Try
			ValidaDados(objEventoREINFInfo)
			' Runs the same five checks as Insert before handing the object to the base Alter.
			MyBase.Alter(objEventoREINFInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(NumEvento_evtr As Long)
		Try
			' ValidaDELETE runs here and again inside the info overload, so it runs twice on this
			' path.
			ValidaDELETE(NumEvento_evtr)
			' Builds an info object carrying only the key, which is enough for the delete by
			' primary key below.
			Dim objEventoREINFInfo As EventoREINFInfo = New EventoREINFInfo()
			objEventoREINFInfo.NumEvento_evtr = NumEvento_evtr
			' The info overload does both the database delete and the recordset cleanup.
			Delete(objEventoREINFInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(objEventoREINFInfo As EventoREINFInfo)
		Dim objEventoREINF As EventoREINF
		Dim objInfo As EventoREINFInfo

		objEventoREINF = New EventoREINF()

		Try

			ValidaDELETE(objEventoREINFInfo.NumEvento_evtr)
			' The database delete runs first. If it throws, the catch rethrows and the recordset
			' is left as it was.
			MyBase.Delete(objEventoREINFInfo)

			' After the database delete, the same row is also removed from the loaded
			' recordset so the in-memory data stays in step. Position and filter are saved
			' before the search moves the cursor and restored afterwards, so a caller walking
			' the set keeps its place.
			If MyBase.RowCount <> 0 Then

				MyBase.ArmazenarPosicaoEFiltro()

				objInfo = New EventoREINFInfo()
				' A separate info object carrying only the key is used for the search, so the
				' caller's object is not touched.
				objInfo.NumEvento_evtr = objEventoREINFInfo.NumEvento_evtr

				MyBase.FindByPrimaryKey(objInfo)
				' EOF here means the deleted key was not among the loaded rows. In that case
				' only the database delete happened.
				If Not Me.DefaultView.EOF Then

					' Both calls act only on the current row, the one FindByPrimaryKey positioned
					' on.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)

				End If

				' Runs whether or not the row was found, so the saved position and filter are
				' always restored.
				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	'GETINFODATA
	Public Function GetInfoData() As EventoREINFInfo
		Dim objEventoREINFInfo As EventoREINFInfo

		' A new info object is built on every call. Changing it does not touch the recordset.
		objEventoREINFInfo = New EventoREINFInfo()

		' This is false when EOF or BOF is true, that is, when there is no current row. The
		' caller then gets a new, unfilled info object.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' The key is copied here, unlike in AddNew, so an info object taken from a loaded row
			' can be passed to Delete.
			objEventoREINFInfo.NumEvento_evtr = Me.NumEvento_evtr
			objEventoREINFInfo.Empresa_evtr = Me.Empresa_evtr
			' For null columns the info property is left unassigned, so it keeps whatever
			' default EventoREINFInfo gives it.
			If Not Me.IsColumnNull("NumLote_evtr") Then
				objEventoREINFInfo.NumLote_evtr = Me.NumLote_evtr
			End If

			objEventoREINFInfo.CodEvento_evtr = Me.CodEvento_evtr
			objEventoREINFInfo.Situacao_evtr = Me.Situacao_evtr
			objEventoREINFInfo.GrupoEvento_evtr = Me.GrupoEvento_evtr
			objEventoREINFInfo.TipoEnvio_evtr = Me.TipoEnvio_evtr
			' These null checks use literal column names rather than ColumnNames constants, so
			' renaming a column means changing both.
			If Not Me.IsColumnNull("ReciboEntrega_evtr") Then
				objEventoREINFInfo.ReciboEntrega_evtr = Me.ReciboEntrega_evtr
			End If

			objEventoREINFInfo.TipoAmbiente_evtr = Me.TipoAmbiente_evtr
			objEventoREINFInfo.ProcEmissao_evtr = Me.ProcEmissao_evtr
			If Not Me.IsColumnNull("VerProcEmissao_evtr") Then
				objEventoREINFInfo.VerProcEmissao_evtr = Me.VerProcEmissao_evtr
			End If

			If Not Me.IsColumnNull("CodResProc_evtr") Then
				objEventoREINFInfo.CodResProc_evtr = Me.CodResProc_evtr
			End If

			objEventoREINFInfo.AcaoEvento_evtr = Me.AcaoEvento_evtr
			objEventoREINFInfo.IdRegistro_evtr = Me.IdRegistro_evtr
			objEventoREINFInfo.XMLEvento_evtr = Me.XMLEvento_evtr
			If Not Me.IsColumnNull("VersaoLayout_evtr") Then
				objEventoREINFInfo.VersaoLayout_evtr = Me.VersaoLayout_evtr
			End If

			If Not Me.IsColumnNull("DataRetorno_evtr") Then
				objEventoREINFInfo.DataRetorno_evtr = Me.DataRetorno_evtr
			End If

			If Not Me.IsColumnNull("DataEntrega_evtr") Then
				objEventoREINFInfo.DataEntrega_evtr = Me.DataEntrega_evtr
			End If

			If Not Me.IsColumnNull("DataInicio_evtr") Then
				objEventoREINFInfo.DataInicio_evtr = Me.DataInicio_evtr
			End If

			If Not Me.IsColumnNull("DataTermino_evtr") Then
				objEventoREINFInfo.DataTermino_evtr = Me.DataTermino_evtr
			End If

			' DataCadastro_evtr and UsrCad_evtr are copied without a null check, matching the
			' columns ValidaDadosNotNull requires.
			objEventoREINFInfo.DataCadastro_evtr = Me.DataCadastro_evtr
			objEventoREINFInfo.UsrCad_evtr = Me.UsrCad_evtr
			If Not Me.IsColumnNull("NumEventoAlterado_evtr") Then
				objEventoREINFInfo.NumEventoAlterado_evtr = Me.NumEventoAlterado_evtr
			End If

			objEventoREINFInfo.EmpresaEscr_evtr = Me.EmpresaEscr_evtr
			If Not Me.IsColumnNull("IdentificadorSCP_evtr") Then
				objEventoREINFInfo.IdentificadorSCP_evtr = Me.IdentificadorSCP_evtr
			End If

		End If

		' When there was no current row, this is the unfilled object built above.
		Return objEventoREINFInfo

	End Function

	'=========PARTE2 DADOS FINAL===========

End Class
